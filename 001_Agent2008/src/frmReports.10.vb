' On close, the form resets its open flag and reopens the shared connection with the global
' connect string. It then re-enables the main form, saves window geometry and report choices to
' the registry, and drops its data objects. Picking a query from the combo retrieves it only when
' the file grid has rows. Both handlers send errors to the shared exception handler and restore
' the default cursor.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports BQ.TimeLock
Imports Microsoft.VisualBasic.ControlChars

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
#End Region
    Private Sub frmReports_Closed(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles Me.Closed
        'Reset global variables
        gb_FrmReports = False
        Try
            Dim sCurrentsSetting As String
            ' The connection is closed first because an OleDbConnection throws if its
            ' ConnectionString is changed while it is open.
            If cnGlobal.State = ConnectionState.Open Then
                cnGlobal.Close()
            End If

            cnGlobal.ConnectionString = gs_ConnectString
            cnGlobal.Open()
            ' Reports are pointed back at the same connect string that cnGlobal now uses.
            ls_ConnectStringForReports = gs_ConnectString

            ' Restoring a minimized window first means the Normal branch below runs, so a
            ' minimized form saves its geometry with State "0".
            If Me.WindowState = FormWindowState.Minimized Then
                Me.WindowState = FormWindowState.Normal
            End If

            frmAgent.DefInstance.Enabled = True

            If Me.WindowState = FormWindowState.Normal Then
                gf_SaveRegSetting("AG90", Me.Name, "Top", Me.Top)
                gf_SaveRegSetting("AG90", Me.Name, "Height", Me.Height)
                gf_SaveRegSetting("AG90", Me.Name, "Width", Me.Width)
                gf_SaveRegSetting("AG90", Me.Name, "Left", Me.Left)
                gf_SaveRegSetting("AG90", Me.Name, "State", "0")
            ElseIf Me.WindowState = FormWindowState.Maximized Then
                ' When maximized, only State "2" is written, so the last saved normal size and
                ' position are kept.
                gf_SaveRegSetting("AG90", Me.Name, "State", "2")
            End If
            '**************************************************************
            gp_WritetoReg("software\BRINOMEX\AG90", "Reports", gs_ReportDir)
            gp_WritetoReg("software\BRINOMEX\AG90", "ReportsStructured", CStr(IsSubDir_Reports))
            gp_WritetoReg("software\BRINOMEX\AG90", "UseWinAuth", chkUseWinAuth.CheckState)

            sCurrentsSetting = lblReport.Text & ""
            ' Appending "" turns Nothing into an empty string, and empty text skips the write so
            ' the earlier saved value survives.
            If sCurrentsSetting <> "" Then
                gp_SetRegistryPrefs("FRMREPORTS", "lblReport", sCurrentsSetting)
            End If


            sCurrentsSetting = cmbQueryName.Text & ""
            If sCurrentsSetting <> "" Then
                gp_SetRegistryPrefs("FRMREPORTS", "cmbqueryname", sCurrentsSetting)
            End If

            gp_SetRegistryPrefs("FRMREPORTS", "chkAppend", CStr(chkAppend.CheckState))

            ' Clearing DefInstance drops the form's shared reference.
            frmReports.DefInstance = Nothing
            OleDbDataAdapter1 = Nothing
            OleDbSelectCommand1 = Nothing
            OleDbInsertCommand1 = Nothing
            OleDbUpdateCommand1 = Nothing
            OleDbDeleteCommand1 = Nothing
            dSet = Nothing
            dAdapter = Nothing
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        Finally
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmbQueryName_AfterCloseUp(ByVal sender As Object, ByVal eventArgs As EventArgs) Handles cmbQueryName.AfterCloseUp
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Exit Sub inside Try still runs Finally, so the cursor is reset even when the grid is
            ' empty.
            If gridFileList.Rows.Count = 0 Then Exit Sub

            fp_RetrieveQuery()

            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
