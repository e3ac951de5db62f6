' Handles the agent form's menu-style actions: noting a pending Windows shutdown, switching to
' another database, opening the user-management, reports, alert and wizard dialogs, forcing
' time-card checks, checking the supervisor password, and loading one employee's time-card rules
' into the form. Most actions share global state in GenDeclerations. When a dialog sets
' gb_restart, the action hides the form and calls main() again with gb_settings held True, then
' sets gb_settings back to False. fv_lastQueryTime is saved before a database switch or the wizard
' and restored afterwards. fp_RunAlerts and fp_TimeCardNotify instead move it back so the timer
' logic treats data as due.
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Security.Cryptography.CryptoStream
Imports BQTimeLock90Net
Imports System.Data.OleDb

Partial Public Class frmAgent
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only sets systemShutdown when the session-end query arrives. m.Result is never set here, so
    ''' whether shutdown proceeds is left entirely to the base handler.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        If m.Msg = WM_QUERYENDSESSION Then
            ' For better performance: Flag the system is shutting down.
            ' Add more code here if you want to pop up a message: "Saving Data".
            systemShutdown = True

            ' Add more code to warn user if you have background processing 
            ' You may consider add a global user setting to allow user to
            ' disallow shutdown when background processing is on-going.
        End If

        ' This call is needed to process other messages.
        MyBase.WndProc(m)

    End Sub
    ''' <summary>
    ''' Sets the connection string, product codes, help map and help file path on the
    ''' user-management dialog before showing it modally. Dispose runs only when ShowDialog returns
    ''' normally; an exception skips it and goes to the handler.
    ''' </summary>
    Private Sub ShowLicensingConsole()
        Try
            Dim ofrmUM As New BQUserManagment90.frmUserManagment
            ofrmUM.connectionString = gs_ConnectString
            ofrmUM.gs_prodVersion = "08"
            ofrmUM.gs_ProdCode = "AG"
            ofrmUM.gs_GroupHelpMapID = 6 'Agent
            ofrmUM.gsHelpFilePath = "\Agent9.chm"
            ofrmUM.gsDwData = 5
            ofrmUM.ShowDialog()

            ofrmUM.Dispose()

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")

        End Try
    End Sub
    ''' <summary>
    ''' Shows the database chooser, reloads company info and then requires a login. If either dialog
    ''' set gb_restart, the form is hidden and main() runs again. gb_DBChanged is set afterwards
    ''' even if nothing changed.
    ''' </summary>
    Private Function fp_OpenSQL()
        Try
            Dim dbase As New frmOpenDataBase

            dbase.ShowDialog()
            gp_GetCompanyInfo()
            frmLogin.ShowDialog()
            ' gb_settings is True only while main() reruns from this path and is reset on the next
            ' line, so code inside main() can tell this case from a normal start. gb_restart is
            ' not cleared here.
            If GenDeclerations.gb_restart Then
                GenDeclerations.gb_settings = True
                Application.DoEvents()
                Me.Visible = False
                main()
            End If
            GenDeclerations.gb_settings = False
            gb_DBChanged = True

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")

        Finally
            ' Runs on every exit path, including after an exception, so the global connection call
            ' with True always follows the database dialogs.
            gp_cnGlobal(True, "")
        End Try
    End Function

    ''' <summary>
    ''' Switches to an Access database file picked by the user. The current provider, directory and
    ''' last query time are saved first so an invalid choice can be undone. The report engine
    ''' libraries are released before the login is shown again.
    ''' </summary>
    Private Function fp_OpenAccessFile()
        Dim ls_File As String

        Try
            Dim ls_lastQueryTime
            Dim fs_DataProviderSave, fs_DBDirSave As String
            ls_lastQueryTime = fv_lastQueryTime
            fs_DBDirSave = GenDeclerations.gs_DBDir
            fs_DataProviderSave = GenDeclerations.gs_DataProvider

            ' The provider is forced to JET before the file dialog opens. If the same file as the
            ' current one is picked, it stays JET and no restart is flagged.
            GenDeclerations.gs_DataProvider = "JET"
            'Choose the new database to work with
            GenDeclerations.fs_dbdir = Trim(gf_OpenFile(1, ls_File, "Open BillQuick Agent Database"))
            ' A cancelled dialog returns an empty string, so the old provider is restored and the
            ' method returns before any flag, connection or query time changes.
            If GenDeclerations.fs_dbdir = "" Then GenDeclerations.gs_DataProvider = fs_DataProviderSave : Exit Function
            ' The comparison is trimmed and case-insensitive. "C:\Data\Agent.mdb " and
            ' "c:\data\AGENT.MDB" count as the same file and lead to no switch.
            If GenDeclerations.fs_dbdir.Trim().ToUpper() <> GenDeclerations.gs_DBDir.Trim().ToUpper() Then
                GenDeclerations.gb_restart = True
                gp_cnGlobal(False, "")
                ' The globals and the registry are only committed once the chosen file passes
                ' gf_CheckValidDB. Before that, the global connection is closed with False.
                If (gf_CheckValidDB(GenDeclerations.fs_dbdir, False, "")) Then
                    GenDeclerations.gs_DBDir = GenDeclerations.fs_dbdir
                    GenDeclerations.gs_SecurityOn = fp_isSecurityOn()
                    frmLogin.chkremember.CheckState = CheckState.Unchecked 'clear security Cache as database has changed
                    'reset data in registry,if changed
                    gp_WritetoReg("software\BRINOMEX\AG90", "Database", GenDeclerations.gs_DBDir)
                    gp_WritetoReg("Software\BRINOMEX\AG90", "DataProvider", "JET")
                    gp_WritetoReg("software\BRINOMEX\AG90", "CHKSQLSERVER", "0")
                    ' Close does not end this method. The engine shutdown, login and restart steps
                    ' below still run after it returns.
                    Me.Close()
                Else
                    ' On an invalid file, the password check runs against the previous directory
                    ' and the saved provider and directory come back. gb_restart stays True, so
                    ' main() still runs further down.
                    ff_CheckPassword(GenDeclerations.gs_DBDir)
                    GenDeclerations.gs_DataProvider = fs_DataProviderSave
                    GenDeclerations.gs_DBDir = fs_DBDirSave
                    cnGlobal.Close()
                    Application.DoEvents()

                End If
            End If
            ' Failures in this block are only shown in a message box and do not skip the restart
            ' step that follows. A handle of 0 means the library was not loaded, so FreeLibrary is
            ' not called for it.
            Try
                crwrap.PECloseEngine()
                If hCRPEMod <> 0 Then PrinterDefault.FreeLibrary(hCRPEMod)
                If hCRWRAPMod <> 0 Then PrinterDefault.FreeLibrary(hCRWRAPMod)
                gp_GetCompanyInfo()
                frmLogin.ShowDialog()

            Catch e As Exception
                MsgBox(e.Message)
            End Try
            ' Unlike the SQL and wizard paths, gb_restart is cleared before main() runs, so a
            ' later action does not see a stale restart request.
            If GenDeclerations.gb_restart Then
                GenDeclerations.gb_restart = False
                GenDeclerations.gb_settings = True
                main()
            End If
            GenDeclerations.gb_settings = False
            gb_DBChanged = True
            ' The saved query time is restored only when no exception occurred, because this line
            ' is not in a Finally block.
            fv_lastQueryTime = ls_lastQueryTime
        Catch excep As Exception

            gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")

        End Try
    End Function
    ''' <summary>
    ''' Reuses the splash form's default instance as an information box. The progress bar and label
    ''' are hidden, and the version and close button are shown. Nothing is shown when DefInstance is
    ''' Nothing.
    ''' </summary>
    Private Sub fp_ShowInfo()
        Try
            Dim Warning As frmsplash
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Warning = frmsplash.DefInstance

            If Warning Is Nothing = False Then
                Warning.pbar.Visible = False
                Warning.lblProgress.Visible = False
                Warning.lblVersion.Visible = True
                Warning.cmdClose.Visible = True
                Warning.Visible = True
                Warning.Show()
                Warning.BringToFront()
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch excep As Exception
            gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")

        End Try
    End Sub
    ''' <summary>
    ''' Counts rows in the AGENT table over ConAG, which must already be open. The rule-copy dialog
    ''' opens only when at least one employee's settings exist. This method has no Try, so query
    ''' errors reach the caller.
    ''' </summary>
    Private Sub fp_SaveSettings()
        Dim cmEmp As OleDbCommand
        Dim fv_TotalCount As Object
        Dim fs_tempMSg As String
        Dim fi_TotalCount As Integer
        Dim frmerules As frmEmpRules

        cmEmp = New OleDbCommand("SELECT Count(*) FROM AGENT", ConAG)
        fv_TotalCount = cmEmp.ExecuteScalar
        ' ExecuteScalar returns an Object, which is converted to Integer here.
        fi_TotalCount = fv_TotalCount
        If fi_TotalCount <= 0 Then
            fs_tempMSg = "Please save the setting of atleast one employee"
            fs_tempMSg = fs_tempMSg + vbCrLf + "so that you can copy the employee rules."
            MessageBox.Show(fs_tempMSg, "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        frmerules = New frmEmpRules
        frmerules.ShowDialog()

    End Sub
    ''' <summary>
    ''' Reloads the date filters and then the vacation, sick and billing data. The Finally block
    ''' still resets the cursor after the Exit Sub.
    ''' </summary>
    Private Sub fp_Refresh()
        Try
            fp_FiltersDate()
            fp_GetVacSicBill()
            Exit Sub

        Catch excep As Exception
            ' The message text is matched exactly, so only these two connection messages get the
            ' "Refresh Error..." title. Any other wording, including a translated one, falls to
            ' the general title.
            If excep.Message = "Connection failure" _
                Or excep.Message = "ExecuteReader requires an open and available Connection. The connection's current state is Closed." Then
                gp_ExceptionHandler(excep, False, "Refresh Error...")
            Else
                gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")
            End If

        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' fp_Exit leaves gi_EndApp at 0 when the application should stay open.
    ''' </summary>
    Private Sub fp_Close()
        Try
            fp_Exit()
            If gi_EndApp = 0 Then
                Exit Sub
            End If
            ' Set before Close so the flag already reads True when the form's closing events run.
            fb_OKtoClose = True
            Me.Close()
        Catch excep As Exception
            ' After the error is reported, End terminates the process at once, without the normal
            ' form-closing sequence.
            gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")
            End
        End Try
    End Sub
    ''' <summary>
    ''' Shows the reports form and can open its query dropdown straight away. This form is then
    ''' disabled, so it stays unusable until something re-enables it.
    ''' </summary>
    Private Sub fp_Reports(Optional ByVal showDD As Boolean = False)
        Try
            Me.Cursor = Cursors.WaitCursor
            frmReports.DefInstance.Show()

            If (showDD) Then frmReports.DefInstance.cmbQueryName.ToggleDropdown()
            Me.Cursor = Cursors.Default
            Me.Enabled = False
        Catch excep As Exception
            ' This path passes True to the exception handler, while the other actions here pass
            ' False.
            gp_ExceptionHandler(excep, True, "BillQuick Agent 2008")

        End Try
    End Sub
    ''' <summary>
    ''' The alert tool needs AlertDB.mdb in the application folder. When it is missing, the user
    ''' picks a database, which is moved into that folder under the fixed name. The source file
    ''' therefore disappears from where it was.
    ''' </summary>
    Private Sub fp_Alerts()
        Dim oAlert As AgentAlertDll2008.clsBQAlert
        Dim fs_DBPath, fs_Data As String

        fs_DBPath = regDeclarations.AppPath & "\AlertDB.mdb"
        Try
            If (System.IO.File.Exists(fs_DBPath) = False) Then
                ' Cancelling either the prompt or the file dialog returns without creating the
                ' alert object.
                If MessageBox.Show("The Alert Database could not be located." & vbNewLine & _
                    "Please select the AlertDB for Agent Alert to function.", "BillQuick Agent Alert", _
                    MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                    fs_Data = Trim(gf_OpenFile(2, "", "Open the BillQuick Agent Alert Database"))
                    If fs_Data <> "" Then
                        System.IO.File.Move(fs_Data, regDeclarations.AppPath & "\AlertDB.mdb")
                    Else 'cancel opening
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If


            End If

            ' SMTP values are first cleared, then filled from the registry. Each read defaults to
            ' "", so a missing value leaves that field empty. The SMTP server itself stays "".
            oAlert = New AgentAlertDll2008.clsBQAlert

            oAlert.pDataProvider = gs_DataProvider
            oAlert.pConnectString = gs_ConnectString
            oAlert.pSMTPServer = ""
            oAlert.pSMTPNeedsLogin = False
            oAlert.pSMTPUserID = ""
            oAlert.pSMTPPassword = ""
            oAlert.pSMTPPort = ""

            'Customized Labels
            oAlert.ProjectCustomLabel = gs_Project_CusLabels(0)
            ' Like the project label above, only element 0 of each custom-label array is used.
            oAlert.EmployeeCustomLabel = gs_Employee_CusLabels(0)
            oAlert.ClientCustomLabel = gs_Client_CusLabels(0)

            '//SMTP Server settings
            fs_Data = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "SMTPPort", "") 'Read Port
            oAlert.pSMTPPort = fs_Data

            fs_Data = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "UserName", "") 'Read User ID
            oAlert.pSMTPUserID = fs_Data

            fs_Data = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "UserPassword", "") 'Read User Password
            oAlert.pSMTPPassword = fs_Data

            fs_Data = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "EmailFrom", "")
            oAlert.pSMTPFromEmailAddress = fs_Data

            oAlert.pHelpFilePath = gsHelpFilePath
            ' fs_DBPath always names the file in the application folder, so the alert connection
            ' points there even when the file was just moved in.
            oAlert.pConnectStringAG = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & fs_DBPath & ";Jet OLEDB:Database Password='ALERT_DB_PASSWORD'"
            oAlert.ShowUI()
            oAlert = Nothing

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")

        End Try

    End Sub
    ''' <summary>
    ''' Runs no check directly. It clears the time-only and after-load flags and moves
    ''' fv_lastQueryTime ten days back. OLE dates count in days, so an OADate of 45000.5 becomes
    ''' 44990.5, and the next timer run sees everything since then as new.
    ''' </summary>
    Private Sub fp_RunAlerts()
        Try
            fb_TimeNotificationOnly = False
            gb_AfterLoad = False
            fv_lastQueryTime = DateTime.FromOADate(Now.ToOADate - 10)
        Catch excep As Exception
            gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")

        End Try
    End Sub
    ''' <summary>
    ''' Uses the same ten-day move back but sets fb_TimeNotificationOnly and calls the timer's tick
    ''' handler synchronously, so only the time-card part runs now. If the tick throws, the reset to
    ''' False on the last line is skipped.
    ''' </summary>
    Private Sub fp_TimeCardNotify()
        Try
            fb_TimeNotificationOnly = True
            fv_lastQueryTime = DateTime.FromOADate(Now.ToOADate - 10)
            Cursor.Current = Cursors.WaitCursor
            tmrTC_Tick(tmrTC, New EventArgs)
            Cursor.Current = Cursors.Default
            fb_TimeNotificationOnly = False
        Catch excep As Exception
            gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")

        End Try
    End Sub

    ''' <summary>
    ''' Runs the start-up wizard. fv_lastQueryTime is saved first and restored in Finally, so it
    ''' survives a restart of main() or an exception.
    ''' </summary>
    Private Sub fp_WizardClick()
        Dim ls_lastQueryTime
        ls_lastQueryTime = fv_lastQueryTime

        Try

            Dim frmwizard As New FrmStartUp
            frmwizard.ShowDialog()
            If GenDeclerations.gb_restart Then
                GenDeclerations.gb_settings = True
                Application.DoEvents()
                Me.Visible = False
                main()
                Application.DoEvents()

            End If
            GenDeclerations.gb_settings = False

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")

        Finally
            fv_lastQueryTime = ls_lastQueryTime
            ls_lastQueryTime = Nothing
            gp_cnGlobal(True, "")

        End Try

    End Sub

    ''' <summary>
    ''' Checks the typed password (gs_TempPassword) against the SUPERVISOR entry for module 0. The
    ''' connection is opened here and closed with False on both exit paths. When no such entry
    ''' exists, the licensing console opens with no password check.
    ''' </summary>
    Private Sub fp_CheckIsValidSupervisor()
        Dim fs_SystemPwddecrypted As String
        Dim sSQL As String
        Dim fs_Settings As String
        Dim fs_TempPWdStoredInbackEnd As String
        Dim ls_moduleWiseSecurity As String
        Dim objCmd As OleDbCommand
        Dim ldrUplaodExist As OleDbDataReader
        Dim li_Counter As Integer
        Dim cmd As OleDbCommand

        GenDeclerations.gs_TempUserID = "SUPERVISOR"
        ' The EmployeeID is passed as a positional OleDb parameter. The parameter name is ignored
        ' by the provider, and only the order matters.
        sSQL = "SELECT Settings FROM SecurityTable WHERE ModuleID=" _
              & 0
        sSQL = sSQL + " AND EmployeeID=?"
        gp_cnGlobal(True, "")
        Try

            cmd = New OleDbCommand("SELECT Count(*) FROM SecurityTable WHERE ModuleID=" & 0 & " AND EmployeeID=?", cnGlobal)
            cmd.Parameters.AddWithValue("@EmployeeID", GenDeclerations.gs_TempUserID)
            li_Counter = CInt(cmd.ExecuteScalar)
            cmd.Dispose()

            objCmd = New OleDbCommand(sSQL & ";", cnGlobal)
            objCmd.Parameters.AddWithValue("@EmployeeID", GenDeclerations.gs_TempUserID)
            ' The reader loop runs once per matching row, so duplicate SUPERVISOR rows would
            ' repeat the comparison and could open the console more than once.
            If li_Counter > 0 Then
                Try
                    ldrUplaodExist = objCmd.ExecuteReader()
                    While ldrUplaodExist.Read

                        ls_moduleWiseSecurity = ldrUplaodExist("Settings") & ""
                        ' The stored value is split at the first "|". For "ABC|x;y", Left gives
                        ' "ABC" (the encrypted password) and Mid gives "|x;y", keeping the pipe.
                        ' With no pipe, InStr is 0, Left gets -1 and throws. The empty Catch then
                        ' ends the check silently.
                        fs_SystemPwddecrypted = Microsoft.VisualBasic.Left(ls_moduleWiseSecurity, InStr(1, ls_moduleWiseSecurity, "|", CompareMethod.Binary) - 1)
                        fs_Settings = Mid(ls_moduleWiseSecurity, InStr(1, ls_moduleWiseSecurity, "|", CompareMethod.Binary))

                        fs_SystemPwddecrypted = DoDecrypt(fs_SystemPwddecrypted)
                        ls_moduleWiseSecurity = Trim(fs_SystemPwddecrypted) + Trim(fs_Settings)
                        fs_TempPWdStoredInbackEnd = Trim(fs_SystemPwddecrypted)

                        ' gs_Password is overwritten with the decrypted stored password before the
                        ' case-insensitive comparison.
                        gs_Password = Trim(fs_TempPWdStoredInbackEnd)

                        ' On a mismatch, gs_UserID is set to a marker value that is not a valid
                        ' ID. The next test uses the same comparison and decides between opening
                        ' the console and asking for a supervisor login.
                        If UCase(GenDeclerations.gs_TempPassword) = UCase(GenDeclerations.gs_Password) Then
                            GenDeclerations.gs_UserID = GenDeclerations.gs_TempUserID
                        Else
                            GenDeclerations.gs_UserID = "#Incorrect#Password#"
                        End If
                        If UCase(GenDeclerations.gs_Password) = UCase(GenDeclerations.gs_TempPassword) Then
                            GenDeclerations.gs_UserID = GenDeclerations.gs_TempUserID
                            GenDeclerations.gs_Password = GenDeclerations.gs_TempPassword
                            ShowLicensingConsole()

                        Else
                            MessageBox.Show("Please login as Supervisor!", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        End If

                    End While

                Catch ex As Exception
                Finally
                    ldrUplaodExist.Close()
                    ldrUplaodExist = Nothing
                    objCmd.Dispose()
                End Try
            Else
                GenDeclerations.gs_UserID = GenDeclerations.gs_TempUserID
                GenDeclerations.gs_Password = GenDeclerations.gs_TempPassword
                ShowLicensingConsole()

            End If
            gp_cnGlobal(False, "")

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, "Login Failed!")
            gp_cnGlobal(False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Delegates directly to the supervisor password check.
    ''' </summary>
    Private Sub cmdLogin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        fp_CheckIsValidSupervisor()

    End Sub

    ''' <summary>
    ''' Same as fp_Reports without the dropdown, and with no error handling.
    ''' </summary>
    Private Sub cmdReports_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor
        frmReports.DefInstance.Show()

        Me.Cursor = Cursors.Default
        Me.Enabled = False

    End Sub

    ''' <summary>
    ''' Validates the employee form. Checks run in order (employee ID, frequency, at least one
    ''' weekday), and the first failure shows a message, focuses that control and returns False. An
    ''' exception is reported but leaves the result True, which was set first.
    ''' </summary>
    Private Function ff_CheckData() As Boolean
        Try
            ff_CheckData = True ' returning true if the check is going ok
            Dim fs_EmpID As String
            fs_EmpID = Trim(cmbEmp.Text)
            If Len(Trim(fs_EmpID)) = 0 Then ' Check EmpID is correct or not
                MessageBox.Show("EmployeeID cannot be left blank.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cmbEmp.Focus()
                ff_CheckData = False
                Exit Function
            End If

            If chkDaily.Checked = False And chkWeekly.Checked = False Then
                MessageBox.Show("You have not selected a frequency for Time Card Check!", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
                chkWeekly.Focus()
                ff_CheckData = False
                Exit Function
            End If

            If chkDaySun.CheckState = CheckState.Unchecked And chkDayMon.CheckState = CheckState.Unchecked And _
                     chkDayTue.CheckState = CheckState.Unchecked And chkDayWed.CheckState = CheckState.Unchecked And _
                     chkDayThur.CheckState = CheckState.Unchecked And chkDayFri.CheckState = CheckState.Unchecked And _
                     chkDaySat.CheckState = CheckState.Unchecked Then
                MessageBox.Show("Please select days for Time Card Check!", "Check Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
                chkDaySun.Focus()
                ff_CheckData = False
                Exit Function
            End If


        Catch excep As Exception
            gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")

        End Try
    End Function


    Private Sub cmdusers_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUsers.Click
        Try
            ' A count of 0 means no other users to list, so the users form is not opened.
            If gi_BQUserCount = 0 Then
                MessageBox.Show("No user is currently working on BillQuick.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            bqusers.DefInstance.Show()

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")

        End Try

    End Sub

    ''' <summary>
    ''' Picking a date in either picker turns the date filter on, so the chosen range takes effect
    ''' without a separate click.
    ''' </summary>
    Private Sub datefrom_CloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles datefrom.CloseUp
        chkDateFilter.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub

    Private Sub dateto_CloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dateto.CloseUp
        chkDateFilter.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub

    Private Sub frmAgent_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Try
            ' The time-card timer is enabled once loading has completed (fi_formLoadCompleted =
            ' -1), or when the form was activated from the login menu.
            If (fi_formLoadCompleted = -1 Or gb_ClickedFromLoginMenu = True) Then
                tmrTC.Enabled = True

            End If
            If gb_Logindialogshown = True Then
                Exit Sub
            End If
        Catch excep As Exception
            MessageBox.Show(excep.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads one employee's saved time-card rules into the form, or the defaults when the employee
    ''' has no Agent row. An empty ID does nothing.
    ''' </summary>
    Private Sub fp_AgentDisplay(ByVal ls_EmpIDAP As String)
        Dim cmdAllEmp As OleDbCommand
        Dim fs_warrentEMpID As String
        Dim dtrReader As OleDb.OleDbDataReader
        Dim dcmd As OleDb.OleDbCommand

        Try

            If ls_EmpIDAP = "" Then ' no employee is selected
                Exit Sub
            End If
            cmdAllEmp = New OleDbCommand("SELECT * FROM Agent WHERE EmployeeID = ?", ConAG)
            cmdAllEmp.Parameters.AddWithValue("@EmployeeID", Trim(ls_EmpIDAP))

            ' ExecuteScalar returns only the first column of the first row. With no row it returns
            ' Nothing, which VB treats as equal to "", so the default settings are applied.
            fs_warrentEMpID = cmdAllEmp.ExecuteScalar
            cmdAllEmp = Nothing
            If fs_warrentEMpID <> "" Then
                dcmd = New OleDb.OleDbCommand()
                Try
                    With dcmd
                        .Connection = ConAG
                        .CommandType = CommandType.Text
                        .CommandText = "SELECT * FROM Agent WHERE EmployeeID = ?"
                        .Parameters.AddWithValue("@EmployeeID", Trim(ls_EmpIDAP))

                        dtrReader = .ExecuteReader()
                    End With
                    While dtrReader.Read()
                        ' Frequency "1" means daily only, "2" weekly only and "3" both. Any other
                        ' value leaves both boxes as they were.
                        Select Case UCase(dtrReader("Frequency"))
                            Case "1"
                                chkDaily.Checked = True
                                chkWeekly.Checked = False
                            Case "2"
                                chkWeekly.Checked = True
                                chkDaily.Checked = False
                            Case "3"
                                chkDaily.Checked = True
                                chkWeekly.Checked = True
                        End Select
                        ' A null grace shows as "0"; a null HrsOn column below shows as empty.
                        If IsDBNull(dtrReader("DailyGrace")) Then
                            txtDailyGrace.Text = "0"
                        Else
                            txtDailyGrace.Text = dtrReader("DailyGrace")
                        End If

                        If IsDBNull(dtrReader("WeeklyGrace")) Then
                            txtWeeklyGrace.Text = "0"
                        Else
                            txtWeeklyGrace.Text = dtrReader("WeeklyGrace")
                        End If
                        ' Only a stored 1 checks the box; any other value unchecks it.
                        If dtrReader("chkEmployee") = 1 Then
                            chkEmpID.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chkEmpID.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        ' Weekday columns are assigned straight to CheckState, so 0, 1 and 2 map
                        ' to Unchecked, Checked and Indeterminate.
                        chkDaySun.CheckState = dtrReader("wdSunday")
                        txtSunHrs.Text = dtrReader("HrsOnSun") & ""

                        chkDayMon.CheckState = dtrReader("wdMonday")
                        txtMonHrs.Text = dtrReader("HrsOnMon") & ""

                        chkDayTue.CheckState = dtrReader("wdTuesday")
                        txtTueHrs.Text = dtrReader("HrsOnTue") & ""

                        chkDayWed.CheckState = dtrReader("wdWednesday")
                        txtWedHrs.Text = dtrReader("HrsOnWed") & ""

                        chkDayThur.CheckState = dtrReader("wdThursday")
                        txtThuHrs.Text = dtrReader("HrsOnThu") & ""

                        chkDayFri.CheckState = dtrReader("wdFriday")
                        txtFriHrs.Text = dtrReader("HrsOnFri") & ""

                        chkDaySat.CheckState = dtrReader("wdSaturday")
                        txtSatHrs.Text = dtrReader("HrsOnSat") & ""
                    End While
                Catch ex As Exception
                Finally
                    ' Closing in Finally frees the reader and command even when filling stops
                    ' early. Errors raised while filling are swallowed by the empty Catch above.
                    dtrReader.Close()
                    dtrReader = Nothing
                    dcmd.Dispose()
                    dcmd = Nothing
                End Try
            Else

                fp_SetDefaultSettings()

            End If

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")
            ' The cursor reset under Finish_up is reached only after an exception. A normal run
            ' leaves at Exit Sub before it.
            GoTo Finish_up
        End Try
        Exit Sub
Finish_up:
        Me.Cursor = Cursors.Default
    End Sub
End Class
