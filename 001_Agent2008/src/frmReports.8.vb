' Handles the report list controls on frmReports. Save As and New check for a report name, then
' open a modal frmReportPanel placed relative to this form and re-enable cmbQueryName afterwards.
' Clear calls fp_Clear and puts fs_ReportWanted back into lblReport. Browse lets the user pick a
' folder, stores it in gs_ReportDir with a trailing backslash and checks whether it has
' subfolders. It then fills gridFileList with a flat list of .rpt names or a table grouped by
' subfolder, and writes both settings to the registry.
Imports System.IO
Imports System.data.oledb
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Save As checks fs_ReportWanted for a name, while cmdNew checks the text of lblReport.
    ''' </summary>
    Private Sub cmdSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Form_FilePropsDlg As frmReportPanel

        'First make sure if name is not blank.
        If fs_ReportWanted = "" Then
            MessageBox.Show("Report name cannot be left blank." & vbCrLf & _
                            "Please select it from the list.", "BillQuick Agent", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Puts the cursor back to the default before the early exit.
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Try
            Form_FilePropsDlg = New frmReportPanel
            With Form_FilePropsDlg
                .callingForm = "frmReports"
                ' The dialog is set up the same way as in cmdNew, apart from this status string.
                .newStatus = "Save As"
                .errMessage = "Cannot change"
                ' The dialog's top edge goes at this form's vertical middle and the dialog is
                ' centred across it; with Left 50, Width 800 and a dialog width of 300, dialogLeft
                ' is 50 + 400 - 150 = 300.
                .dialogTop = Me.Top + (Me.Height / 2)
                .dialogLeft = Me.Left + (Me.Width / 2) - (Form_FilePropsDlg.Width / 2)
            End With
            ' ShowDialog blocks until the dialog closes, so the combo is only re-enabled after
            ' that.
            Form_FilePropsDlg.ShowDialog(Me)

            'Re-enable the combo if it has rows.
            If cmbQueryName.Rows.Count > 0 Then
                cmbQueryName.Enabled = True
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        Finally
            ' The dialog is disposed in Finally because closing a form opened with ShowDialog does
            ' not dispose it.
            Form_FilePropsDlg.Dispose()
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Form_FilePropsDlg As frmReportPanel

        'Make sure if name is not blank.
        If lblReport.Text.Trim = "" Then
            MessageBox.Show("Report name cannot be left blank." & vbCrLf & _
                            "Please select it from the list.", "BillQuick Agent", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' A blank frequency is set to "Never" before the dialog opens.
        If cmbFreq.Text.Trim.Length = 0 Then
            cmbFreq.Text = "Never"
        End If

        Try
            Form_FilePropsDlg = New frmReportPanel
            With Form_FilePropsDlg
                .callingForm = "frmReports"
                .newStatus = "New"
                .errMessage = "Cannot change"
                .dialogTop = Me.Top + (Me.Height / 2)
                .dialogLeft = Me.Left + (Me.Width / 2) - (Form_FilePropsDlg.Width / 2)
            End With
            Form_FilePropsDlg.ShowDialog(Me)

            'Re-enable the combo if it has rows.
            If cmbQueryName.Rows.Count > 0 Then
                cmbQueryName.Enabled = True
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        Finally
            Form_FilePropsDlg.Dispose()
        End Try
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            fp_Clear()
            ' This runs after fp_Clear, so the label shows fs_ReportWanted even if fp_Clear
            ' changed it.
            lblReport.Text = fs_ReportWanted
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim objBrowseBox As FolderBrowserDialog
        Dim ls_strGetFolder As String

        '****************START******************
        'Changed from checking for R_REPORTS dir as every report path setting should
        'have a separate search list definition.

        Try
            'Show the browse folder box.
            objBrowseBox = New FolderBrowserDialog
            objBrowseBox.Description = "Select the folder to load reports from..."
            objBrowseBox.RootFolder = Environment.SpecialFolder.MyComputer
            objBrowseBox.ShowNewFolderButton = False

            ' SelectedPath is read only when the user presses OK.
            If objBrowseBox.ShowDialog = DialogResult.OK Then
                ls_strGetFolder = objBrowseBox.SelectedPath
            End If
            objBrowseBox.Dispose()

            ls_strGetFolder = MyTrim(ls_strGetFolder)
            If ls_strGetFolder <> "" Then

                If Directory.Exists(ls_strGetFolder) Then
                    ' Adds a trailing backslash to the path, so "C:\Reports" becomes "C:\Reports\"
                    ' and "D:\" stays as it is.
                    If (Microsoft.VisualBasic.Right(ls_strGetFolder, 1) <> "\") Then
                        gs_ReportDir = ls_strGetFolder & "\"
                    Else
                        gs_ReportDir = ls_strGetFolder
                    End If
                End If

                'Set the SubDirectory boolean if we found sub directory
                'else we don't look for sub directory.
                If UBound(Directory.GetDirectories(ls_strGetFolder)) >= 0 Then
                    IsSubDir_Reports = True
                Else
                    IsSubDir_Reports = False
                End If
            End If

            ' This runs even when no folder was chosen, so the previous gs_ReportDir is used to
            ' fill the grid again.
            fs_QueryReportPath = gs_ReportDir

            'Instead of a dataTree, filling a ultraGrid for double clickable list.
            If IsSubDir_Reports Then
                ' One grid event is turned off while the grouped data is bound and turned on again
                ' afterwards, so its handler does not run during the rebind.
                gridFileList.EventManager.SetEnabled(CType(20, GridEventIds), False)
                f_subFillReportGrps(gs_ReportDir)
                gridFileList.EventManager.SetEnabled(CType(20, GridEventIds), True)
            Else
                'Call procedure to search report folder and show them in the grid.
                fp_FillReportList(gs_ReportDir)
            End If

            'Moved here from frmSearchList_RightMouse.Image_Click.
            gp_WritetoReg("software\BRINOMEX\AG90", "ReportsStructured", CStr(IsSubDir_Reports))
            'Save the last used reports directory in the reg settings.
            gp_WritetoReg("software\BRINOMEX\AG90", "Reports", gs_ReportDir)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        Finally
            Cursor.Current = Cursors.Default
        End Try
        '****************STOP******************
    End Sub

    Private Sub fp_FillReportList(ByVal lsPATH As String)
        'Instead of a dataTree, filling a ultraGrid for double clickable list.
        Dim ls_RepFiles() As String
        Dim ls_File As String
        Dim li_Count As Integer

        ' With On Error Resume Next, a statement that fails is skipped instead of raising an
        ' error, and the grid stays cleared.
        On Error Resume Next
        gridFileList.DataSource = Nothing
        li_Count = 0

        For Each ls_File In Directory.GetFiles(lsPATH, "*.rpt")
            ' The array grows by one slot for each file; three files fill indexes 0 to 2. If there
            ' are no files, the array stays Nothing and the grid is bound to Nothing.
            ReDim Preserve ls_RepFiles(li_Count)
            ls_RepFiles(li_Count) = Path.GetFileName(ls_File)
            li_Count += 1
        Next ls_File
        gridFileList.DataSource = ls_RepFiles
    End Sub

    ''' <summary>
    ''' Builds a group table with one row per subfolder and a file table that tags each .rpt name
    ''' with its folder, then links the two tables on their Group column.
    ''' </summary>
    Private Sub f_subFillReportGrps(ByVal strReportDir As String)
        Dim objComparerDs As New DataSet
        Dim objReportGrps As DataTable
        Dim objReportFiles As DataTable
        Dim objReportFilesColumn As DataColumn
        Dim objReportFilesColumnGroup As DataColumn
        Dim objReportGrpsColumn As DataColumn
        Dim objReportGrpRow As DataRow
        Dim objReportFilesRow As DataRow
        Dim i_Count As Integer
        Dim s_Item As String
        Dim s_Items() As String, s_File As String

        Try
            'Create the Grouping Table
            objReportGrps = New Data.DataTable
            objReportGrpsColumn = New DataColumn("Group", Type.GetType("System.String"))
            objReportGrps.Columns.Add(objReportGrpsColumn)

            'Create the FileList Table
            objReportFiles = New Data.DataTable
            objReportFilesColumn = New DataColumn("File", Type.GetType("System.String"))
            objReportFilesColumnGroup = New DataColumn("Group", Type.GetType("System.String"))
            objReportFiles.Columns.Add(objReportFilesColumn)
            objReportFiles.Columns.Add(objReportFilesColumnGroup)

            'Get subDirectories into an array
            s_Items = Directory.GetDirectories(strReportDir)

            'Insert the Group Information Into the Group Table
            For Each s_Item In s_Items
                ' The WordTemplate subfolder gets no group row and its files are not listed.
                If Path.GetFileName(s_Item) = "WordTemplate" Then GoTo Nextitem
                objReportGrpRow = objReportGrps.NewRow
                objReportGrpRow.Item("Group") = Path.GetFileName(s_Item)
                objReportGrps.Rows.Add(objReportGrpRow)

                If System.IO.Directory.Exists(s_Item) Then
                    ' Directory.GetFiles with a pattern only searches the top level, so .rpt files
                    ' in deeper folders are not listed.
                    For Each s_File In Directory.GetFiles(s_Item & "\", "*.rpt")
                        objReportFilesRow = objReportFiles.NewRow
                        objReportFilesRow.Item("File") = Path.GetFileName(s_File)
                        objReportFilesRow.Item("Group") = Path.GetFileName(s_Item)
                        objReportFiles.Rows.Add(objReportFilesRow)
                    Next
                End If
Nextitem:
            Next

            With objComparerDs
                .Tables.Add(objReportGrps)
                .Tables.Add(objReportFiles)
                .Relations.Clear()
                ' The relation lets the grid show each group's files as child rows, even though
                ' only the group table is bound as the data source.
                .Relations.Add("ReportGrps", objReportGrps.Columns("Group"), objReportFiles.Columns("Group"))
            End With

            gridFileList.DataSource = objReportGrps

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try
    End Sub
End Class
