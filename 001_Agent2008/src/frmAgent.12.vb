' Emails scheduled reports and handles the main window's tray, menu and settings controls.
' gp_EmailInvoices reads each row of the Tab_Report table and opens that row's print job only long
' enough for ff_FilterString to collect the enabled query filters. It then adds the row's own
' QueryString and sends one email-mode report per address through gp_PrintReportBQ40. Most menu
' handlers click mpoprestore first, so the window is restored before they switch tabs or open a
' feature. The hour and grace text boxes share handlers that keep their text numeric and never
' empty, and the checkbox and option handlers write each change straight to registry settings
' under AG90. Option Strict Off is what allows row items to be compared with True or -1 and
' numbers to be assigned to Text properties without casts.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Globalization
Partial Public Class frmAgent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends every report row in the data set to every address in the comma-separated list, one
    ''' call per row and address. skipEmailFlagCheck is not read here, and Emailbody is placed into
    ''' the message text for each send.
    ''' </summary>
    Public Sub gp_EmailInvoices(ByVal l_dtSet_Report As DataSet, ByVal ls_EmailAddresses As String, ByVal skipEmailFlagCheck As Boolean, ByVal Emailbody As String)
        Try
            Dim li_i As Integer
            Dim lb_AppendFlag As Boolean
            Dim li_PrintJobNum As Short
            Dim ls_File As String
            Dim ls_String As String
            Dim ls_Subs As String
            Dim arrCcEmails(0) As String
            Dim arrBCCEmails(0) As String
            ' Addresses are split on commas only and are not trimmed, so "a@x, b@x" yields " b@x"
            ' with a leading space; empty pieces from ",," or a trailing comma are skipped further
            ' down.
            Dim ls_EmailIDs() As String = Split(ls_EmailAddresses, ",")
            Dim ls_ReportName As String
            Dim ls_TmpSelFormula As String
            Dim ls_QueryName As String
            Dim ls_Encryptpwd As String
            Dim ls_DBPath As String
            Dim ls_DBPwd As String

            Dim OkPress As Boolean = False

            '*****get report name to be printed*******
            Dim myDT As DataTable = l_dtSet_Report.Tables("Tab_Report")

            For li_i = 0 To myDT.Rows.Count - 1


                ls_QueryName = Trim(myDT.Rows(li_i).Item("QueryReportName")) & ""
                ' The path column is joined directly to the query name, so it has to end with a
                ' directory separator already for the full report path to be valid.
                ls_ReportName = Trim(myDT.Rows(li_i).Item("QueryReportPath")) + ls_QueryName
                ls_DBPath = myDT.Rows(li_i).Item("DBName") & ""

                ' A row with its own DBName uses its stored password, which is decrypted when
                ' present and empty when the column is null; a row without a DBName falls back to
                ' the global database directory and password.
                If ls_DBPath <> "" Then
                    If IsDBNull(myDT.Rows(li_i).Item("DBPwd")) = False Then
                        ls_Encryptpwd = myDT.Rows(li_i).Item("DBPwd") & ""
                        ls_DBPwd = mdlStandard.DoDecrypt(ls_Encryptpwd)
                    Else
                        ls_DBPwd = ""
                    End If
                Else
                    ls_DBPath = gs_DBDir
                    ls_DBPwd = gs_DBpwd
                End If

                lb_AppendFlag = False

                'if append flow is on then add the email output to existing email
                If myDT.Rows(li_i).Item("QueryAppend") = -1 Then
                    lb_AppendFlag = True
                End If

                ' The print job is opened only so ff_FilterString can build the filter against it,
                ' and it is closed right after, before any email is sent.
                li_PrintJobNum = crwrap.PEOpenPrintJob(ls_ReportName)

                ls_File = ff_FilterString(li_PrintJobNum, l_dtSet_Report, ls_ReportName)


                crwrap.PEClosePrintJob(li_PrintJobNum)

                ls_TmpSelFormula = myDT.Rows(li_i).Item("QueryString") & ""

                'Add query tokens to report selection formula


                If ls_TmpSelFormula <> "" Then
                    If Len(Trim(ls_File)) > 0 Then

                        Select Case myDT.Rows(li_i).Item("QSand")
                            Case True
                                ls_File = ls_File + " AND (" + ls_TmpSelFormula + ")"
                            Case False
                                ls_File = ls_File + " OR (" + ls_TmpSelFormula + ")"
                        End Select
                    Else
                        ls_File = "(" & ls_TmpSelFormula & ")"
                    End If
                End If

                'Precess all the email I'd stored in database for a particular report
                Dim iTempCounter As Short
                Dim intUbound As Short
                intUbound = UBound(ls_EmailIDs)

                ' UBound of a Split result is one less than the number of pieces, so this loop
                ' visits every piece, including empty ones.
                For iTempCounter = 0 To intUbound
                    ls_String = ""
                    ls_String = ls_EmailIDs(iTempCounter)
                    If ls_String = "" Then Continue For

                    ' The message text begins with the address, two tabs, the query name and a
                    ' tab, then the body. After that comes a starred block giving the report name,
                    ' the current date and time and the final selection formula.
                    ls_Subs = ls_String + "" + vbTab + vbTab
                    ls_Subs = ls_Subs + ls_QueryName + "" + vbTab

                    ls_Subs = ls_Subs + "" + Emailbody + "" + vbCrLf
                    ls_Subs = ls_Subs & "" & "******************************************" & vbCrLf & vbCrLf
                    ls_Subs = ls_Subs + "Report Name:" & ls_QueryName & "" + vbCrLf
                    ls_Subs = ls_Subs & "Date and Time:" & Now() & vbCrLf & vbCrLf
                    ls_Subs = ls_Subs & "Selection Formula:" & vbCrLf & ls_File & vbCrLf & vbCrLf
                    ls_Subs = ls_Subs & "" & "******************************************" & vbCrLf & vbCrLf
                    Cursor.Current = Cursors.WaitCursor
                    ' The CC and BCC arrays each hold one empty element and are not filled before
                    ' this call. The 0 and the append flag are passed through unchanged for each
                    ' address.
                    gp_PrintReportBQ40("Email", ls_ReportName, ls_File, 0, arrCcEmails, arrBCCEmails, ls_Subs, lb_AppendFlag)
                    Cursor.Current = Cursors.Default
                Next iTempCounter

            Next

            myDT = Nothing

            Exit Sub
        Catch exExcep As Exception

            ' Any exception ends the whole run, so the remaining rows and addresses are not
            ' processed after the first failure.
            gp_ExceptionHandler(exExcep, False, "BillQuick Agent 2008")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Builds a filter by asking gf_CheckFilterStringTimer for query slots 1 to 6 on each row where
    ''' that slot's On flag is set. The non-empty parts are joined with single spaces.
    ''' </summary>
    Public Function ff_FilterString(ByVal li_PrintJob As Short, ByVal l_dtSet_Report As DataSet, ByVal ls_ReportFiles As String) As String
        Try
            Dim li_i As Short
            Dim ls_FinalString As String
            Dim ls_String As String
            ff_FilterString = ""
            ls_String = ""
            ls_FinalString = ""
            li_i = 0

            '*****get report name to be printed*******
            Dim myDT As DataTable = l_dtSet_Report.Tables("Tab_Report")

            For iCounter = 0 To myDT.Rows.Count - 1
                ' Q1On is compared with True while the other slots use -1. Under VB conversion
                ' both tests match the same stored True value.
                If myDT.Rows(iCounter).Item("Q1On") = True Then
                    ls_String = gf_CheckFilterStringTimer(l_dtSet_Report, li_PrintJob, 1, li_i)
                    If ls_String <> "" Then
                        If ls_FinalString <> "" Then
                            ls_FinalString = ls_FinalString & " " & ls_String
                        Else
                            ls_FinalString = ls_String
                        End If
                        ' True stored in a Short becomes -1. So the fourth argument is 0 until a
                        ' part has been added and -1 after that.
                        li_i = True
                    End If
                End If
                If myDT.Rows(iCounter).Item("Q2On") = -1 Then
                    ls_String = gf_CheckFilterStringTimer(l_dtSet_Report, li_PrintJob, 2, li_i)
                    If ls_String <> "" Then
                        If ls_FinalString <> "" Then
                            ls_FinalString = ls_FinalString & " " & ls_String
                        Else
                            ls_FinalString = ls_String
                        End If
                        li_i = True
                    End If
                End If
                If myDT.Rows(iCounter).Item("Q3On") = -1 Then
                    ls_String = gf_CheckFilterStringTimer(l_dtSet_Report, li_PrintJob, 3, li_i)
                    If ls_String <> "" Then
                        If ls_FinalString <> "" Then
                            ls_FinalString = ls_FinalString & " " & ls_String
                        Else
                            ls_FinalString = ls_String
                        End If
                        li_i = True
                    End If
                End If
                If myDT.Rows(iCounter).Item("Q4On") = -1 Then
                    ls_String = gf_CheckFilterStringTimer(l_dtSet_Report, li_PrintJob, 4, li_i)
                    If ls_String <> "" Then
                        If ls_FinalString <> "" Then
                            ls_FinalString = ls_FinalString & " " & ls_String
                        Else
                            ls_FinalString = ls_String
                        End If
                        li_i = True
                    End If
                End If
                If myDT.Rows(iCounter).Item("Q5On") = -1 Then
                    ls_String = gf_CheckFilterStringTimer(l_dtSet_Report, li_PrintJob, 5, li_i)
                    If ls_String <> "" Then
                        If ls_FinalString <> "" Then
                            ls_FinalString = ls_FinalString & " " & ls_String
                        Else
                            ls_FinalString = ls_String
                        End If
                        li_i = True
                    End If
                End If
                If myDT.Rows(iCounter).Item("Q6On") = -1 Then
                    ls_String = gf_CheckFilterStringTimer(l_dtSet_Report, li_PrintJob, 6, li_i)
                    If ls_String <> "" Then
                        If ls_FinalString <> "" Then
                            ls_FinalString = ls_FinalString & " " & ls_String
                        Else
                            ls_FinalString = ls_String
                        End If
                        li_i = True
                    End If
                End If
                ' The return value is refreshed after every row, so it holds the parts gathered
                ' across all rows. If an exception interrupts the loop, the function returns what
                ' it had built by the last completed row, or "" if none had completed.
                ff_FilterString = ls_FinalString
            Next

            myDT = Nothing

            Exit Function
        Catch exExcep As Exception

            gp_ExceptionHandler(exExcep, False, "BillQuick Agent 2008")
            Exit Function
        Finally
            ' The cursor is reset here even on failure, because the caller sets the wait cursor
            ' around its sends.
            Cursor.Current = Cursors.Default
        End Try
    End Function

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            gp_ShowHelp(1, Me)
            Exit Sub
        Catch exExcep As Exception

            gp_ExceptionHandler(exExcep, False, "BillQuick Agent 2008")
            Exit Sub
        End Try
    End Sub

    Private Sub lblUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUpdate.Click
        gp_GetUpdates(False)
    End Sub

    ''' <summary>
    ''' Shows the startup wizard modally. If the wizard sets gb_restart, the form is hidden and
    ''' main() runs again with gb_settings True. gb_settings is cleared afterwards.
    ''' </summary>
    Private Sub CmdWizard_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim FrmStartUp As FrmStartUp
            gi_TimerinProgress = True
            FrmStartUp = New FrmStartUp
            FrmStartUp.ShowDialog()

            If gb_restart Then
                gb_settings = True
                System.Windows.Forms.Application.DoEvents()
                Me.Visible = False
                main()
                System.Windows.Forms.Application.DoEvents()
            End If
            gb_settings = False

        Catch exExcep As Exception
            gp_ExceptionHandler(exExcep, False, "BillQuick Agent 2008")
        Finally
            ' The global connection call runs whether the wizard succeeded, restarted or threw.
            gp_cnGlobal(True, "")
        End Try
    End Sub

    Private Sub CmdAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim frmsplash_frm As frmsplash
            Cursor.Current = Cursors.WaitCursor

            ' Reuses the splash form's default instance as an about box, hiding its progress parts
            ' and showing the version label and close button.
            frmsplash_frm = frmsplash.DefInstance
            If frmsplash_frm Is Nothing = False Then
                frmsplash_frm.pbar.Visible = False
                frmsplash_frm.lblProgress.Visible = False
                frmsplash_frm.lblVersion.Visible = True
                frmsplash_frm.cmdClose.Visible = True
                frmsplash_frm.Visible = True
                frmsplash_frm.Show()
                frmsplash_frm.BringToFront()
            End If
            Cursor.Current = Cursors.Default

            Exit Sub
        Catch exExcep As Exception
            gp_ExceptionHandler(exExcep, False, "BillQuick Agent 2008")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The menu handlers below restore the window through mpoprestore before selecting a tab or
    ''' running their feature, so the result is visible.
    ''' </summary>
    Private Sub MnuLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLicense.Click
        mpoprestore.PerformClick()
        fp_CheckIsValidSupervisor()

    End Sub
    Private Sub MnuMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMonitor.Click
        mpoprestore.PerformClick()
        Me.ssTabAP1.SelectedTab = Me.ssTabAP1.Tabs.Item("Time Card Monitoring")
    End Sub
    Private Sub MnuTimeCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTimeCard.Click
        mpoprestore.PerformClick()
        'subroutine to check the timecard entry
        fp_TimeCardNotify()
    End Sub
    Private Sub MNuEmployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNuEmployee.Click
        mpoprestore.PerformClick()
        Me.ssTabAP1.SelectedTab = Me.ssTabAP1.Tabs.Item("Employee Hours")
    End Sub
    Private Sub MnuSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSchedule.Click
        mpoprestore.PerformClick()
        fp_Reports(False)
    End Sub
    Private Sub MnuUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuUpdate.Click
        mpoprestore.PerformClick()
        ' shell out and open brwoser
        Try
            ' Whatever string is held in lblUpdate.Tag is handed to the shell, which opens it with
            ' the associated program.
            Dim sInfo As New ProcessStartInfo(lblUpdate.Tag)
            System.Diagnostics.Process.Start(sInfo)
        Catch exExcep As Exception
            gp_ExceptionHandler(exExcep, False, "BillQuick Agent 2008")
        End Try
    End Sub
    Private Sub MnuRunSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRunSet.Click
        mpoprestore.PerformClick()
        fp_WizardClick()
    End Sub
    Private Sub MnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAbout.Click
        mpoprestore.PerformClick()
        Me.ssTabAP1.SelectedTab = Me.ssTabAP1.Tabs.Item("Application Info")
        fp_ShowInfo()
    End Sub
    Private Sub mnuApplicationInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuApplicationInfo.Click
        mpoprestore.PerformClick()
        Me.ssTabAP1.SelectedTab = Me.ssTabAP1.Tabs.Item("Application Info")
    End Sub
    Private Sub mnuRunAlerts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRunAlerts.Click
        mpoprestore.PerformClick()
        fp_RunAlerts()
    End Sub
    Private Sub mnuViewAlertUI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewAlertUI.Click
        mpoprestore.PerformClick()
        fp_Alerts()
    End Sub
    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        mpoprestore.PerformClick()
        Me.ssTabAP1.SelectedTab = Me.ssTabAP1.Tabs.Item("General")
    End Sub
    ''' <summary>
    ''' Refreshes the tray tooltip on each mouse move with the executable's file version. It reads
    ''' "running" while tmrTC is enabled and "idle" otherwise.
    ''' </summary>
    Private Sub NotifyIcon1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseMove
        Dim myFi As FileVersionInfo

        myFi = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)

        If tmrTC.Enabled = True Then
            NotifyIcon1.Text = "BillQuick Agent 2008 version " & myFi.FileVersion & " is running"
        ElseIf tmrTC.Enabled = False Then
            NotifyIcon1.Text = "BillQuick Agent 2008 version " & myFi.FileVersion & " is idle"
        End If
    End Sub
    ''' <summary>
    ''' Returns lv_endDate as a date with no time, or the day before when the weekday number (1 =
    ''' Sunday to 7 = Saturday) names a day whose wd column is 0. Example: day 1 with wdsunday = 0
    ''' and end date the 14th gives the 13th. Only one test can match, because li_DayofWeek holds a
    ''' single value.
    ''' </summary>
    Private Function fp_CheckDailyDay(ByVal li_DayofWeek As String, ByRef lrd_TCQuery As OleDb.OleDbDataReader, ByVal lv_endDate As DateTime) As Date
        fp_CheckDailyDay = FormatDateTime(lv_endDate.FromOADate(lv_endDate.ToOADate), DateFormat.ShortDate)
        If li_DayofWeek = 1 And lrd_TCQuery.Item("wdsunday") = 0 Then
            fp_CheckDailyDay = FormatDateTime(lv_endDate.FromOADate(lv_endDate.ToOADate - 1), DateFormat.ShortDate)
        End If

        If li_DayofWeek = 2 And lrd_TCQuery.Item("wdmonday") = 0 Then
            fp_CheckDailyDay = FormatDateTime(lv_endDate.FromOADate(lv_endDate.ToOADate - 1), DateFormat.ShortDate)
        End If

        If li_DayofWeek = 3 And lrd_TCQuery.Item("wdtuesday") = 0 Then
            fp_CheckDailyDay = FormatDateTime(lv_endDate.FromOADate(lv_endDate.ToOADate - 1), DateFormat.ShortDate)
        End If

        If li_DayofWeek = 4 And lrd_TCQuery.Item("wdwednesday") = 0 Then
            fp_CheckDailyDay = FormatDateTime(lv_endDate.FromOADate(lv_endDate.ToOADate - 1), DateFormat.ShortDate)
        End If

        If li_DayofWeek = 5 And lrd_TCQuery.Item("wdthursday") = 0 Then
            fp_CheckDailyDay = FormatDateTime(lv_endDate.FromOADate(lv_endDate.ToOADate - 1), DateFormat.ShortDate)
        End If

        If li_DayofWeek = 6 And lrd_TCQuery.Item("wdfriday") = 0 Then
            fp_CheckDailyDay = FormatDateTime(lv_endDate.FromOADate(lv_endDate.ToOADate - 1), DateFormat.ShortDate)
        End If

        If li_DayofWeek = 7 And lrd_TCQuery.Item("wdsaturday") = 0 Then
            fp_CheckDailyDay = FormatDateTime(lv_endDate.FromOADate(lv_endDate.ToOADate - 1), DateFormat.ShortDate)
        End If
    End Function
    ''' <summary>
    ''' Restore is offered only when the window is minimized or maximized, since it has nothing to
    ''' do in the normal state.
    ''' </summary>
    Private Sub MainMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainMenu1.Popup
        If Me.WindowState = FormWindowState.Normal Then
            mpoprestore.Enabled = False
        Else
            mpoprestore.Enabled = True
        End If
    End Sub


    Private Sub txtWeeklyGrace_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWeeklyGrace.Enter
        txtWeeklyGrace.SelectionLength = Len(txtWeeklyGrace.Text)
    End Sub

    Private Sub txtWeeklyGrace_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeeklyGrace.Leave
        If txtWeeklyGrace.Text = "" Then
            ' An emptied box is reset to "0" when focus leaves it, so later numeric reads never
            ' see blank text.
            txtWeeklyGrace.Text = 0
        End If
    End Sub

    Private Sub txtDailyGrace_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDailyGrace.Enter
        txtDailyGrace.SelectionLength = Len(txtDailyGrace.Text)
    End Sub
    ''' <summary>
    ''' Besides digits and backspace (8), only one decimal separator is allowed. It is "." (46)
    ''' normally and "," (44) where the culture's decimal separator is a comma, matching the
    ''' separator Double.Parse expects there.
    ''' </summary>
    Private Sub txtDailyGrace_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDailyGrace.KeyPress, txtTueHrs.KeyPress, txtMonHrs.KeyPress, txtSatHrs.KeyPress, txtFriHrs.KeyPress, txtThuHrs.KeyPress, txtWedHrs.KeyPress, txtSunHrs.KeyPress
        ' Backspace jumps straight to the exit and is always accepted.
        Dim keyascii As Short = Asc(e.KeyChar)
        If keyascii = 8 Then GoTo EventExitSub
        If (Not (IsNumeric(Chr(keyascii)) Or keyascii = 46)) And System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator <> "," Then
            keyascii = 0
            Beep()
        ElseIf (Not (IsNumeric(Chr(keyascii)) Or keyascii = 44)) And System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
            keyascii = 0
            Beep()
        End If
EventExitSub:
        ' Setting Handled suppresses the rejected key, so it never reaches the text box.
        If keyascii = 0 Then
            e.Handled = True
        End If

    End Sub
    Private Sub txtDailyGrace_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDailyGrace.Leave
        If txtDailyGrace.Text = "" Then
            txtDailyGrace.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' Shared by the seven day-hour boxes. An empty box becomes 0, a value over 24 is clamped to 24
    ''' with a warning, and text Double.Parse cannot read becomes 0. Example: "30" becomes 24, and
    ''' "1.2.3" becomes 0.
    ''' </summary>
    Private Sub txtSunHrs_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTueHrs.Leave, txtMonHrs.Leave, txtSatHrs.Leave, txtFriHrs.Leave, txtThuHrs.Leave, txtWedHrs.Leave, txtSunHrs.Leave
        Dim t As System.Windows.Forms.TextBox = sender
        If t.Text = "" Then
            t.Text = 0
        End If
        Try
            ' Double.Parse uses the current culture, which matches the decimal separator that the
            ' KeyPress filter allows.
            If Double.Parse(t.Text) > 24 Then
                MessageBox.Show("Daily Hours cannot exceed 24!", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                t.Text = 24
            End If
        Catch
            t.Text = 0
        End Try
    End Sub
    Private Sub txtSunHrs_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTueHrs.Enter, txtMonHrs.Enter, txtSatHrs.Enter, txtFriHrs.Enter, txtThuHrs.Enter, txtWedHrs.Enter
        Dim t As System.Windows.Forms.TextBox = sender
        t.SelectionLength = Len(t.Text)
    End Sub
    ''' <summary>
    ''' Lets the user pick the auto-update folder, then shows the path in the text box and saves it
    ''' trimmed to the registry.
    ''' </summary>
    Private Sub cmdAutoUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAutoUpdate.Click
        Try
            Dim DirDlg As New FolderBrowserDialog
            ' Cancel on a new dialog leaves SelectedPath empty, so the folder is saved only on OK.
            If DirDlg.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            txtAutoUpdatefolder.Text = DirDlg.SelectedPath
            gf_SaveRegSetting("AG90", "GENERAL", "UPDATE_FOLDER", txtAutoUpdatefolder.Text.Trim)
        Catch exExcep As Exception
            'User may have cancelled so ignore entry of a dir
        End Try
    End Sub
    Private Sub chkStartup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStartup.CheckedChanged
        If chkStartup.CheckState = CheckState.Checked Then
            ' The Windows Run key launches the listed program at logon. Unchecking writes an empty
            ' value under AG90 rather than removing the entry.
            gp_WritetoReg_Local("Software\Microsoft\Windows\CurrentVersion\Run", "AG90", AppPath + "\Agent2007")
        Else
            gp_WritetoReg_Local("Software\Microsoft\Windows\CurrentVersion\Run", "AG90", "")
        End If
    End Sub

    Private Sub chkSkipWarning_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSkipWarning.CheckedChanged
        ' The CheckState is saved as its number: 0 unchecked, 1 checked, 2 indeterminate.
        gf_SaveRegSetting("AG90", "GENERAL", "SkipWarning", chkSkipWarning.CheckState)
    End Sub

    Private Sub chkAutoUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoUpdate.CheckedChanged
        If chkAutoUpdate.Checked = True Then
            gf_SaveRegSetting("AG90", "GENERAL", "Auto_Update", "1")
        Else
            gf_SaveRegSetting("AG90", "GENERAL", "Auto_Update", "0")
        End If
    End Sub

    Private Sub chkAutoUpdateLoc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoUpdateLoc.CheckedChanged
        If chkAutoUpdateLoc.Checked = True Then
            gf_SaveRegSetting("AG90", "GENERAL", "chkAutoUpdateLoc", "1")
        Else
            gf_SaveRegSetting("AG90", "GENERAL", "chkAutoUpdateLoc", "0")
        End If
    End Sub

    Private Sub Label7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label7.Click
        Try
            ' Any failure to launch the support page is ignored silently.
            Dim sInfo7 As New ProcessStartInfo("http://www.vendorsupport.example/Support.asp")
            System.Diagnostics.Process.Start(sInfo7)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Any exception from the settings dialog is swallowed, and the form is closed in every case.
    ''' </summary>
    Private Sub cmdSMTPSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSMTPSettings.Click
        Dim l_frmEmailSettings As New frmEmailSettings
        Try
            l_frmEmailSettings.ShowDialog()
        Catch
        Finally
            l_frmEmailSettings.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The email method is stored as "SMTP" or "MAPI". The SMTP settings button is enabled only
    ''' while SMTP is chosen.
    ''' </summary>
    Private Sub optUseSMTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUseSMTP.Click
        If optUseSMTP.Checked = True Then
            gf_SaveRegSetting("AG90", "GENERAL", "EmailUsing", "SMTP")
            cmdSMTPSettings.Enabled = True
        End If
    End Sub
    Private Sub optUseMAPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUseMAPI.Click
        If optUseMAPI.Checked = True Then
            gf_SaveRegSetting("AG90", "GENERAL", "EmailUsing", "MAPI")
            cmdSMTPSettings.Enabled = False
        End If
    End Sub

End Class
