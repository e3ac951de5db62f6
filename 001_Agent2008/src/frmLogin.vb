#Region "Imports Statements"
Imports System
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.OleDb
#End Region

Partial Public Class frmLogin
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by cmdok_Click from fp_CheckUser's result and read in frmLogin_FormClosed, where a False
    ''' value ends the thread's message loop unless the form was opened from the login menu.
    ''' </summary>
    Public gb_success As Boolean

#Region "Private Methods"

#Region "FP_SETDISPLAYVARS"
    ''' <summary>
    ''' Writes the connection choices to the AG90 registry key. With provider "SQL" it stores
    ''' CHKSQLSERVER "1", the provider and the server name. Otherwise it stores the provider and
    ''' CHKSQLSERVER "0" and leaves any earlier SERVERNAME value as it was. The database path is
    ''' written in both cases.
    ''' </summary>
    Private Sub fp_SetDisplayVars()

        Try
            Dim l_strRegPth, l_strRegKey, l_strRegVal As String
            ' The comparison is exact and case sensitive, so a provider of "sql" takes the non-SQL
            ' branch.
            If gs_DataProvider = "SQL" Then
                l_strRegPth = "software\BRINOMEX\AG90"
                l_strRegKey = "CHKSQLSERVER"
                l_strRegVal = "1"
                gp_WritetoReg(l_strRegPth, l_strRegKey, l_strRegVal)
                l_strRegPth = "software\BRINOMEX\AG90"
                l_strRegKey = "DataProvider"
                ' Appending "" turns a Nothing global into an empty string before it reaches the
                ' registry writer.
                l_strRegVal = gs_DataProvider & ""
                gp_WritetoReg(l_strRegPth, l_strRegKey, l_strRegVal)
                l_strRegPth = "software\BRINOMEX\AG90"
                l_strRegKey = "SERVERNAME"
                l_strRegVal = gs_ServerName & ""
                gp_WritetoReg(l_strRegPth, l_strRegKey, l_strRegVal)
            Else
                l_strRegPth = "software\BRINOMEX\AG90"
                l_strRegKey = "DataProvider"
                l_strRegVal = gs_DataProvider & ""
                gp_WritetoReg(l_strRegPth, l_strRegKey, l_strRegVal)
                l_strRegPth = "software\BRINOMEX\AG90"
                l_strRegKey = "CHKSQLSERVER"
                l_strRegVal = "0"
                gp_WritetoReg(l_strRegPth, l_strRegKey, l_strRegVal)
            End If

            l_strRegPth = "software\BRINOMEX\AG90"
            l_strRegKey = "Database"
            l_strRegVal = gs_DBDir & ""
            gp_WritetoReg(l_strRegPth, l_strRegKey, l_strRegVal)

        Catch ex As Exception
            ' Because every write is in one Try, the first write that throws skips all later
            ' writes. The error is passed to the shared handler with False.
            Call gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try
    End Sub
#End Region

    'OK Click
#Region "cmdOK_Click"
    ''' <summary>
    ''' Runs the whole login. It checks the ID and the WebUsers registration, then fp_CheckUser
    ''' checks the password. After that it saves the remember settings, logs the LOGON, loads
    ''' company data and labels, runs the license check and enforces the paid-user count, then
    ''' closes the form. frmLogin_Load and txtPwd_KeyDown also call it with Nothing arguments, which
    ''' works because sender and e are never read.
    ''' </summary>
    Private Sub cmdok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdok.Click
        Try
            Dim l_strMessage As String
            Dim l_strSQL As String
            Dim RecCount As Integer
            Dim iResult As Integer
            'Set cursor state to busy
            Me.Cursor = Cursors.WaitCursor

            'Check login credentials
            txtUserID.Text = MyTrim(txtUserID.Text)
            ' MyTrim's result is written back into the textbox, so every later read of
            ' txtUserID.Text sees the trimmed ID.
            If txtUserID.Text = String.Empty Then
                MessageBox.Show("Please provide UserID!", "Login Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' An ID containing a single quote is refused before any database access.
            If txtUserID.Text.IndexOf("'") <> -1 Then
                MessageBox.Show("Invalid use of character ' in the User ID.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            Try

                Dim lo_cmd As OleDbCommand
                Dim l_obj_Result As Object
                Dim l_strUserCount As String

                ' The ID is trimmed and upper-cased, so "supervisor" or " Supervisor " also skips
                ' the registration count. This lets the supervisor log in even when no WebUsers
                ' rows exist.
                If txtUserID.Text.Trim().ToUpper() <> "SUPERVISOR" Then
                    ' OleDb placeholders are positional. The "?" names passed to AddWithValue are
                    ' not matched, so the parameters must be added in the same order: EmployeeID
                    ' first, then Misc1 compared with gs_ProdCode.
                    l_strSQL = "SELECT COUNT(*) FROM WebUsers WHERE EmployeeID=?"
                    l_strSQL = l_strSQL & " And Misc1=?"
                    ' The shared cnGlobal is opened only when it is closed, and it is left open
                    ' after the query.
                    If cnGlobal.State = ConnectionState.Closed Then
                        cnGlobal.Open()
                    End If
                    lo_cmd = New OleDbCommand(l_strSQL, cnGlobal)
                    lo_cmd.Parameters.AddWithValue("?", txtUserID.Text)
                    lo_cmd.Parameters.AddWithValue("?", gs_ProdCode)
                    l_obj_Result = lo_cmd.ExecuteScalar()
                    ' COUNT(*) always returns one numeric value. Zero means no WebUsers row pairs
                    ' this employee with the current product code.
                    RecCount = CInt(l_obj_Result)
                    If (RecCount = 0) Then
                        MessageBox.Show("Login is denied to this user. Please assign him as Agent user by logging in to Agent using supervisor account. Agent users can be assigned by going to File Menu - License and User Management Screen.", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.Cursor = Cursors.Default
                        ' The flag is set even though login is refused. The form stays open for
                        ' another attempt.
                        gb_Logindialogshown = True
                        Exit Sub
                    End If
                End If

                ' gs_SecurityOn here still holds the value from an earlier fp_CheckUser call,
                ' because fp_CheckUser refreshes it only when it runs.
                If txtUserID.Text.Trim() <> "" OrElse gs_SecurityOn = "False" Then
                    gb_success = fp_CheckUser(txtUserID.Text, txtPwd.Text)
                    Me.Cursor = Cursors.Default 'Set cursor back to default state
                    ' On failure the password box is cleared and focus returns to the user ID, so
                    ' the user can retry without reopening the form.
                    If Not gb_success Then
                        txtPwd.Text = ""
                        txtUserID.Focus()
                    End If
                Else
                    l_strMessage = "You must Log in to BillQuick Agent. Until you Log in, BillQuick Agent will not" & vbNewLine
                    l_strMessage = l_strMessage & "work. To avoid this message in future, check the 'Remember Password'" & vbNewLine
                    l_strMessage = l_strMessage & "check box prior to logging in." & vbNewLine
                    MessageBox.Show(l_strMessage, "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtPwd.Text = ""
                End If

                ' Nothing after this point runs unless gb_success is True.
                If Not gb_success Then Exit Sub

                ' The ID is upper-cased before it is stored. The registry copy and the user log
                ' therefore always get the upper-case form.
                gs_UserID = txtUserID.Text.Trim().ToUpper()


                ' When Remember is checked, the ID, the flag "1" and the DoEncrypt'ed trimmed
                ' password are stored. frmLogin_Load reads them back with DoDecrypt to log in
                ' automatically. Unchecking clears all three values.
                If chkremember.CheckState = CheckState.Checked Then
                    gp_WritetoReg("Software\BRINOMEX\AG90", "UserID", gs_UserID)
                    gp_WritetoReg("Software\BRINOMEX\AG90", "CHKPWD", "1")
                    gp_WritetoReg("Software\BRINOMEX\AG90", "UserPWD", DoEncrypt(txtPwd.Text.Trim))
                Else
                    gp_WritetoReg("Software\BRINOMEX\AG90", "UserID", "")
                    gp_WritetoReg("Software\BRINOMEX\AG90", "CHKPWD", "0")
                    gp_WritetoReg("Software\BRINOMEX\AG90", "UserPWD", "")
                End If

                '// Set cursor state back to default
                Cursor.Current = Cursors.Default
                ''ADDED FUNCTION CALL FOR USERLOG'''
                Dim ReturnVal As Integer

                ' fp_CheckUser has already called gf_UserLog with "LOGON" for this user on its
                ' success path, so a successful login passes through the log function twice. A
                ' zero return here clears the session globals and keeps the form open without
                ' setting gb_Logindialogshown.
                ReturnVal = gf_UserLog(gs_UserID, "LOGON")
                If ReturnVal = 0 Then ''if user log function fails to insert data
                    gs_UserID = ""
                    gs_Password = ""
                    txtUserID.Focus()
                    Exit Sub
                End If
                ''''
                gb_Logindialogshown = True

                ' Company data is loaded before the license check, which is passed gs_CoName.
                gp_GetCompanyInfo()

                'Populate LabelsArray with customizable Labels
                gp_FillCustomLabelsArrays("ALL", "MAIN", True)

                'check time lock dates or copy protection
                iResult = gf_CheckTimeLock(gs_CoName, gs_ProdCode, gs_ProdName, "2008V900")
                ' A positive result of 999 or 1000 switches to enterprise evaluation values. Any
                ' other positive result terminates the process through Application.Exit and End.
                ' Zero or a negative result skips the paid-user validation and only closes the
                ' form.
                If iResult > 0 Then
                    If iResult = 999 Or iResult = 1000 Then
                        ' Evaluation mode allows 5 paid users, and that limit is used in the AG90
                        ' count comparison below.
                        gvi_NumOfPaidUsers = 5
                        gs_ProdFlavor = "ENT"
                        gs_ProdCode = "AG08E"
                        gs_ProdName = "BillQuick Agent Enterprise"
                        gi_EvalCopy = True
                    Else
                        MessageBox.Show("The License Key / Company Name could not be validated!" & Chr(13) & Chr(10) & "Agent will be terminated.", "BillQuick Agent 2008", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Application.Exit()
                        End
                    End If
                    ' The splash form is kept above other windows during the database work that
                    ' follows.
                    objSplash.TopMost = True

                    ' Dir returns only the file name of the first match for gs_DBDir, or an empty
                    ' string when nothing matches. gs_DBName therefore holds the bare file name.
                    gs_DBName = Trim(Dir(gs_DBDir))

                    ' Paired with gp_cnGlobal(False) at the end of this branch. All queries
                    ' between the two calls run on cnGlobal.
                    Call gp_cnGlobal(True)

                    '^^^^^^^VALIDATION FOR PAID USERS^^^^^^^

                    l_strSQL = "Select Count(EmployeeID) From WebUsers Where Left(Misc1,4)='AG90';"
                    lo_cmd = New OleDbCommand(l_strSQL, cnGlobal)
                    ' Counts WebUsers rows whose Misc1 starts with AG90, no matter which full
                    ' product code follows.
                    l_strUserCount = CStr(lo_cmd.ExecuteScalar)

                    ' A String is compared with an Integer here, so Visual Basic converts the
                    ' string to a number first. For example, "7" with a limit of 5 is greater and
                    ' triggers the reset branch.
                    If l_strUserCount > gvi_NumOfPaidUsers Then
                        ' The reset happens only when a license key is present. Without one, the
                        ' extra users are left in place.
                        If gs_Lickey <> "" Then
                            l_strMessage = "Agent has detected that the number of employees marked" & vbLf
                            l_strMessage = l_strMessage & "as users exceeds the authorized user limit. To purchase " & vbLf
                            l_strMessage = l_strMessage & "additional licenses, please call your software vendor." & vbLf
                            l_strMessage = l_strMessage & "Agent will reset all employees as non-users. Please login" & vbLf & "as 'SUPERVISOR'."
                            MessageBox.Show(l_strMessage, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            ' Deletes every AG90 user row. After this, only SUPERVISOR passes the
                            ' registration count until users are assigned again, which is why the
                            ' message tells the user to log in as SUPERVISOR.
                            l_strSQL = "Delete From WebUsers Where Left(Misc1,4)='AG90';"
                            lo_cmd = New OleDbCommand(l_strSQL, cnGlobal)
                            lo_cmd.ExecuteNonQuery()
                            ' The count is set to zero to match the table after the delete.
                            l_strUserCount = CStr(0)
                            lo_cmd.Dispose()
                        End If
                    End If

                    ' The connection is closed before gp_cnGlobal(False) releases it.
                    If cnGlobal.State = ConnectionState.Open Then
                        cnGlobal.Close() 'Close the connection
                    End If
                    Call gp_cnGlobal(False) 'UnLock cnGlobal


                    Me.Cursor = Cursors.Default 'Set cursor back to default state
                    ' Close raises FormClosed while gb_success is True, so that handler does not
                    ' exit the thread. Dispose follows, and then the completion flag is set.
                    Me.Close()

                    Me.Dispose()

                    ' Both license outcomes that keep the application running end by setting this
                    ' flag and closing the form.
                    fi_formLoadCompleted = True 'shd show the menu
                Else
                    Cursor.Current = Cursors.Default
                    txtUserID.Focus()

                    Me.Close()
                    Me.Dispose()
                    fi_formLoadCompleted = True
                End If
            Catch ex As Exception
                ' Catches errors from the database and license steps. The outer handler below only
                ' catches errors from the early input checks.
                Call gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
            End Try

        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try
    End Sub
#End Region

#Region "FP_CHECKUSER"
    'Check user
    Private Function fp_CheckUser(ByVal uID As String, ByVal Pwd As String) As Boolean
        ' Returns True unless a failure branch runs. It stores the trimmed ID and password in the
        ' temporary globals and refreshes gs_SecurityOn. Next it counts WebUsers rows again and
        ' refuses unregistered users who are not SUPERVISOR, except on evaluation copies. When
        ' security is on, it lets ff_getSecuritySettings compare the password. The result depends
        ' on gs_UserID afterwards matching the typed ID.
        Dim stStr As String
        Dim strErrMsg, strResult As String
        Dim intResult As Short

        Try
            Dim l_strMessage As String
            Dim l_int_RecordCount As Integer
            Dim iResult As Short
            Dim l_strSQL As String
            Dim l_lo_Command As System.Data.OleDb.OleDbCommand
            Dim l_lo_Result As Object

            'Initialize varible
            fp_CheckUser = True

            ' The password is trimmed, so leading and trailing spaces are ignored in the later
            ' comparison.
            stStr = Trim(Pwd)
            gs_TempUserID = Trim(uID)
            ' ff_getSecuritySettings compares against gs_TempPassword, not against this function's
            ' parameters.
            gs_TempPassword = stStr

            ' fp_isSecurityOn itself calls ff_getSecuritySettings for SUPERVISOR with GetUpassword
            ' True. That call sets gs_Password and gs_UserID from the supervisor record before
            ' this user's own check below replaces them.
            If fp_isSecurityOn() = True Then
                gs_SecurityOn = "True"
            Else
                gs_SecurityOn = "False"
            End If

            ' A blank ID fails without a message.
            If gs_TempUserID = "" Then
                fp_CheckUser = False
                Exit Function
            End If
            l_strSQL = " SELECT COUNT(*) "
            l_strSQL = l_strSQL & " FROM WebUsers"
            l_strSQL = l_strSQL & " WHERE (((WebUsers.EmployeeID)=?) AND((WebUsers.Misc1)= ?));"

            ' The shared connection is opened with gs_ConnectString and is not released inside
            ' this function.
            Call gp_cnGlobal(True, gs_ConnectString)

            l_lo_Command = New System.Data.OleDb.OleDbCommand(l_strSQL, cnGlobal)
            ' The parameter takes the textbox value rather than uID. From cmdok_Click the two hold
            ' the same text.
            l_lo_Command.Parameters.AddWithValue("?", txtUserID.Text)
            l_lo_Command.Parameters.AddWithValue("?", gs_ProdCode)
            l_lo_Result = l_lo_Command.ExecuteScalar()
            l_int_RecordCount = CInt(l_lo_Result)

            If l_lo_Command IsNot Nothing Then
                l_lo_Command.Dispose()
                l_lo_Command = Nothing
            End If

            If l_lo_Result IsNot Nothing Then
                l_lo_Result = Nothing
            End If

            ' Evaluation copies skip the registration check, so any ID can continue to the
            ' password step.
            If Not (gi_EvalCopy) Then

                If (l_int_RecordCount = 0) And ((UCase(gs_TempUserID) <> "SUPERVISOR")) Then
                    l_strMessage = "User ID '" & UCase(gs_TempUserID) & "' is not a BillQuick Agent User. " & vbCrLf & vbCrLf
                    l_strMessage = l_strMessage & "It seems you may have typed incorrect User ID or you have not authorized any employees" & vbCrLf
                    l_strMessage = l_strMessage & "to use BillQuick Agent. To add BillQuick Agent user, click on the ""Assign Users"" tab and sign in" & vbCrLf
                    l_strMessage = l_strMessage & "with supervisor account. Select and assign the employees that you want to use BillQuick Agent." & vbCrLf

                    MessageBox.Show(l_strMessage, "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    fp_CheckUser = False
                    ' The input controls are re-enabled so the user can correct the ID.
                    Me.txtUserID.Enabled = True
                    Me.txtPwd.Enabled = True
                    Me.cmdok.Enabled = True
                    Me.cmdcancel.Enabled = True
                    Exit Function
                End If
            End If

            If gs_SecurityOn = "True" Then
                ' With GetUpassword True, this call sets gs_UserID to gs_TempUserID when the
                ' case-insensitive password comparison matches. Otherwise it sets gs_UserID to the
                ' "#Incorrect#Password#" marker tested next. The numeric return value is not
                ' examined.
                iResult = ff_getSecuritySettings(0, uID, strResult, strErrMsg, True)
                If UCase(gs_UserID) = "#INCORRECT#PASSWORD#" Then
                    MessageBox.Show("The password does not match the User ID.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.cmdok.Enabled = True

                    fp_CheckUser = False
                    Exit Function
                End If

            End If
            ' Example: the user types "abc" with the right password, so gs_UserID becomes "abc",
            ' the upper-cased values match and the login passes. With security off, the match is
            ' not required.
            If UCase(gs_TempUserID) = UCase(gs_UserID) Or gs_SecurityOn = "False" Then
                Me.cmdcancel.Enabled = True
                intResult = CShort(gf_UserLog(gs_TempUserID, "LOGON"))
                ' Exiting here clears only gs_Password and leaves the return value at its initial
                ' True.
                If intResult = 0 Then
                    gs_Password = ""
                    Exit Function
                End If
            Else
                ' This branch is reached when security is on and gs_UserID is neither the typed ID
                ' nor the incorrect-password marker.
                l_strMessage = "You must log in to gain access to your BillQuick database. To disable" & vbCrLf
                l_strMessage = l_strMessage & "this message in future, you can check the ""Remember"" check box" & vbCrLf
                l_strMessage = l_strMessage & "prior to clicking on the 'Log In' button." & vbCrLf
                MessageBox.Show(l_strMessage, "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtPwd.Text = ""
                Me.cmdok.Enabled = True
                Me.cmdcancel.BringToFront()
                ' Cancel is disabled after it is brought to the front, so only OK stays active for
                ' the retry.
                Me.cmdcancel.Enabled = False
                fp_CheckUser = False
                Exit Function
            End If
        Catch ex As Exception
            ' Any exception counts as a failed login.
            fp_CheckUser = False
            Call gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try
    End Function

#End Region

#Region "FF_GETSECURITYSETTINGS"
    'This function retrieves the user security settings stored
    'in the database and passes back the return using strResult
    ' Any error return a value other than 0, while success
    ' a 0 value is returned
    Private Function ff_getSecuritySettings(ByVal moduleID As Short, ByVal EmpID As String, ByRef strResult As String, ByRef strErrMsg As String, Optional ByRef GetUpassword As Boolean = False) As Short
        ' Reads the settings on its own connection, separate from cnGlobal. For module 0 the
        ' stored value is an encrypted password, a pipe, then flags. The password part is
        ' decrypted and rejoined with the flags. When no row exists, SUPERVISOR gets the "S"
        ' defaults and every other employee gets the "H" defaults.
        Dim StrStSQL As String
        Dim objConnect As System.Data.OleDb.OleDbConnection
        Dim cm As System.Data.OleDb.OleDbCommand
        Dim stUPWD, stUPart As String
        Try
            StrStSQL = "SELECT Settings FROM SecurityTable WHERE ModuleID="
            ' moduleID is numeric and is embedded as text. EmpID goes through the positional
            ' parameter.
            StrStSQL = StrStSQL & CStr(moduleID)
            StrStSQL = StrStSQL & " AND EmployeeID=?;"

            'Running query
            objConnect = New System.Data.OleDb.OleDbConnection
            With objConnect
                .ConnectionString = gs_ConnectString
                .Open()
            End With

            cm = New OleDb.OleDbCommand(StrStSQL, objConnect)
            cm.Parameters.AddWithValue("?", EmpID)
            ' A missing row gives a Nothing result, which the next line turns into an empty string
            ' so that the default branch is taken.
            strResult = CStr(cm.ExecuteScalar)

            'Return result
            If strResult Is Nothing Then strResult = ""
            If strResult <> "" Then
                If moduleID = 0 Then   'Get the Security values from the db
                    If moduleID = 0 Then 'main
                        ' Example: a stored "XYZ|1|0" gives stUPWD "XYZ" and stUPart "|1|0",
                        ' because Remove keeps the pipe. If the value has no pipe, IndexOf returns
                        ' -1, Substring throws, and the function returns 1.
                        stUPWD = strResult.Substring(0, strResult.IndexOf("|"))
                        stUPart = strResult.Remove(0, strResult.IndexOf("|"))

                        stUPWD = DoDecrypt(stUPWD)
                        strResult = stUPWD.Trim & stUPart.Trim
                    End If
                    ' Only callers passing True change the global password and user ID. Both
                    ' callers in this form pass True.
                    If GetUpassword Then
                        gs_Password = Trim(stUPWD)

                        ' Both sides are upper-cased, so the comparison ignores case.
                        If UCase(gs_TempPassword) = UCase(gs_Password) Then
                            gs_UserID = gs_TempUserID
                        Else
                            gs_UserID = "#Incorrect#Password#"
                        End If

                    End If

                End If
            Else
                ' SUPERVISOR without a row gets the "S" defaults and gs_UserID is left unchanged.
                ' Any other employee without a row gets full "H" defaults and gs_UserID is set to
                ' the typed ID, which passes fp_CheckUser's match regardless of password.
                If EmpID.Trim().ToUpper() = "SUPERVISOR" Then
                    strResult = gf_getDefaultSecuritySettings(EmpID, "S", moduleID)
                Else
                    strResult = gf_getDefaultSecuritySettings(EmpID, "H", moduleID)
                    gs_UserID = gs_TempUserID
                End If

            End If
            cm = Nothing
            ' The connection is closed here and again in Finally. Calling Close on an already
            ' closed OleDbConnection has no effect.
            objConnect.Close()
            objConnect = Nothing
            ff_getSecuritySettings = 0
        Catch ex As Exception
            ' The message and stack trace go back through strErrMsg. strResult is emptied so
            ' callers never see partial settings.
            strErrMsg = ex.Message & vbNewLine & "(" & ex.StackTrace & ")" & vbNewLine
            strResult = String.Empty
            ff_getSecuritySettings = 1 'Error
        Finally
            If Not cm Is Nothing Then cm = Nothing
            If Not objConnect Is Nothing Then objConnect.Close()
        End Try
    End Function
#End Region

#Region "FP_ISSECURITYON"
    'Check security
    Private Function fp_isSecurityOn() As Boolean
        ' Reads the supervisor's module-0 settings and treats the character right after the first
        ' pipe as the security switch. Example: "PW|1|..." gives a pipe at position 3, so Mid at
        ' position 4 returns "1" and the result is True. A database without a supervisor row gets
        ' the "S" default, whose first flag is 0, so security is off.
        Dim res As Short
        Dim strResult As String
        Dim uName As String

        Try

            'Get security information
            res = ff_getSecuritySettings(0, "SUPERVISOR", strResult, uName, True)
            If res = 0 Then
                res = CShort(InStr(strResult, "|"))
                If res < 0 Then fp_isSecurityOn = False
                ' A character that CDbl cannot convert throws. After the handler runs, the
                ' function returns False, the Boolean default.
                If CDbl(Mid(strResult, res + 1, 1)) = 1 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try

    End Function
#End Region

#Region "GF_GETDEFAULTSECURITYSETTINGS"
    'Give security settings as an string, according to the input info
    'such: 'empID', security level (SUPERVISOR-S=highest Uncleared-L=lowest), module id
    Public Function gf_getDefaultSecuritySettings(ByVal empID As String, ByVal level As String, ByVal moduleID As Integer) As String
        ' Returns pipe-delimited flag strings for each level and module. Module 0 starts with
        ' empID in the same place where ff_getSecuritySettings puts the decrypted password. level
        ' is trimmed and upper-cased. Levels "M" and "L", unknown levels and unknown module IDs
        ' reach no Return, so the result is Nothing.
        Select Case level.Trim.ToUpper
            Case "S"    'Supervisor
                Select Case moduleID
                    Case 0 'Main
                        ' The first flag after empID is 0, which fp_isSecurityOn reads as security
                        ' turned off.
                        Return empID & "|0|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 1 'Customers
                        Return "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 2 'Vendors
                        Return "1|1|1|1|1|"
                    Case 3 'Employee Info
                        Return "1|1|1|"
                    Case 4 'Transaction
                        Return "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 5 'Reports
                        Return "1|1|1|1|1|1|1|1|"
                    Case 6 'Setup
                        Return "1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 7 'Time clock
                        Return "1|1|"
                    Case 8 'System Utilities
                        Return "1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|" 'back office
                    Case 9 'File
                        Return "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 10 'License
                        Return "1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 11 'CustomFields
                        Return "1|1|1|1|1|1|"
                    Case 12 'CustomFieldReports
                        Return "1|1|1|1|1|1|"
                    Case 13 'CustomLabels
                        Return "1|1|1|1|1|1|1|1|1|"
                    Case 14 'Dropdowns
                        Return "1|1|1|1|1|1|1|"
                    Case 15 'Security
                        Return "1|1|"
                    Case 16 'PerformModule
                        Return "1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 17 'Maintain Tax Rates
                        Return "1|1|1|1|"
                    Case 18 'Maintain Taxing Authority / Tax Combinations
                        Return "1|1|1|1|"
                    Case 19 'GL Codes
                        Return "1|1|1|1|"
                    Case 20 'Currency Exchange Rates
                        Return "1|1|1|1|"
                    Case 21 'Back office
                        Return "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 22 'Reset New Years
                        Return "1|1|1|1|"
                    Case 23 'Reset access level
                        Return "1|1|1|1|1|1|1|"
                    Case 24 'Export employees Data
                        Return "1|"
                    Case 25 'Import employees data
                        Return "1|"
                    Case 26 'Invoice Numbering Option Change
                        Return "1|1|"
                    Case 27 'Information
                        Return "1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 28 'Data Integrity 
                        Return "1|1|1|1|1"
                    Case 29 ' AP Interface
                        Return "1|1|1|1|1|"
                    Case 30 ' Employee Report Setup
                        Return "1|1|"
                    Case 31 ' Transfer Data
                        Return "1|1|1|1|1|"
                End Select
            Case "H"    'Highest, full access
                Select Case moduleID
                    Case 0 'Main
                        ' Unlike the supervisor default, the first flag here is 1.
                        Return empID & "|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 1 'Customers
                        Return "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 2 'Vendors
                        Return "1|1|1|1|1|"
                    Case 3 'Employee info
                        Return "1|1|1|"
                    Case 4 'Transaction
                        Return "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 5 'Reports
                        Return "1|1|1|1|1|1|1|1|"
                    Case 6 'Setup
                        Return "1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 7 'Time clock
                        Return "1|1|"
                    Case 8 'system utilities
                        ' This differs from the supervisor string only in the 14th flag, which is
                        ' 0.
                        Return "1|1|1|1|1|1|1|1|1|1|1|1|1|0|1|1|1|" 'backoffice
                    Case 9 'File
                        Return "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 10 'license
                        ' The 15th flag is 0 here, while the supervisor string has all ones.
                        Return "1|1|1|1|1|1|1|1|1|1|1|1|1|1|0|1|1|"
                    Case 11 'Custom Fields
                        Return "1|1|1|1|1|1|"
                    Case 12 'Custom Field Reports
                        Return "1|1|1|1|1|1|"
                    Case 13 'Custom labels
                        Return "1|1|1|1|1|1|1|1|1|"
                    Case 14 'dropdowns
                        Return "1|1|1|1|1|1|1|"
                    Case 15 'Security
                        Return "1|1|"
                    Case 16 ' Run a Module
                        Return "1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 17 ' Maintain Tax Rates
                        Return "1|1|1|1|"
                    Case 18 ' Maintain Taxing Authority / Tax Combinations
                        Return "1|1|1|1|"
                    Case 19 ' GL Codes
                        Return "1|1|1|1|"
                    Case 20 ' Currency Exchange Rates
                        Return "1|1|1|1|"
                    Case 21 ' Back Office
                        Return "1|1|1|1|1|1|1|1|1|1|1|"
                    Case 22 ' Reset New Years
                        Return "1|1|1|1|"
                    Case 23 ' Reset access level
                        Return "1|1|1|1|1|1|1|"
                    Case 24 'Export employees data
                        Return "1|"
                    Case 25 'Import employees data
                        Return "1|"
                    Case 26 'Invoice Numbering Option Change
                        Return "1|1|"
                    Case 27 'Information
                        Return "1|1|1|1|1|1|1|1|1|1|1|1|1|"
                    Case 28 'Data Integrity
                        ' The first flag is 0 here, while the supervisor string starts with 1.
                        ' Like the supervisor string, this one has no trailing pipe.
                        Return "0|1|1|1|1"
                    Case 29 'AP Interface
                        ' This string ends with a space after the last pipe, so it does not equal
                        ' the supervisor version.
                        Return "1|1|1|1|1| "
                    Case 30 'Employee Report Setup
                        Return "1|1|"
                    Case 31 'Transter Data
                        Return "1|1|1|1|1|"
                End Select
            ' The "M" and "L" branches have empty bodies, so the function returns Nothing for
            ' them.
            Case "M"    'Moderate
                Select Case moduleID
                    Case 0 'Main
                End Select
            Case "L"    'Uncleared
                Select Case moduleID
                    Case 0 'Main
                End Select
        End Select
    End Function
#End Region

#End Region

#Region "Events"

#Region "CMDCANCEL"
    ''' <summary>
    ''' Saves the remember settings through gf_SaveRegSetting under the BQ90 key in a section named
    ''' after the form. This is a different key from the AG90 key that OK and Load use. Unless the
    ''' form was opened from the login menu, it then ends the application.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        If chkremember.CheckState = CheckState.Checked Then
            gf_SaveRegSetting("Software\BRINOMEX\BQ90", Me.Name, "LastUserID", txtUserID.Text.Trim().ToUpper())
            gf_SaveRegSetting("Software\BRINOMEX\BQ90", Me.Name, "chkRemember", "1")
        Else
            gf_SaveRegSetting("Software\BRINOMEX\BQ90", Me.Name, "LastUserID", "")
            gf_SaveRegSetting("Software\BRINOMEX\BQ90", Me.Name, "chkRemember", "0")
        End If

        ' DB Disconnect

        If cnGlobal.State = ConnectionState.Open Then
            ' The shared connection is released only when it is open.
            Call gp_cnGlobal(False)
        End If

        ' When opened from the login menu, Cancel only saves settings and disconnects. The form
        ' stays open and the application keeps running.
        If gb_ClickedFromLoginMenu Then
            Exit Sub
        End If

        'set checkbox as unchecked
        frmAgent.DefInstance.chkSkipWarning.Checked = False

        ' The warning checkbox on the main form is cleared and the database-changed flag is set
        ' before shutdown.
        gb_DBChanged = True
        Me.Dispose()
        Me.Close()
        ' Application.Exit closes the forms and End stops the process right away, so no code after
        ' this runs.
        Application.Exit()
        End
    End Sub
#End Region

#Region "FRMLOGIN_FORMCLOSED"
    ''' <summary>
    ''' A close without a successful login ends this thread's message loop, unless the form came
    ''' from the login menu. This covers closing with the window button at startup.
    ''' </summary>
    Private Sub frmLogin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        gb_Logindialogshown = True
        If gb_ClickedFromLoginMenu Then
            Exit Sub
        End If
        If gb_success = False Then
            Application.ExitThread()
        End If
    End Sub
#End Region

#Region "FRMLOGIN_LOAD"
    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The stored CHKPWD text is converted with CShort, so "1" gives Checked and "0" gives
        ' Unchecked.
        chkremember.CheckState = CShort(gf_GetfromReg("software\BRINOMEX\AG90", "CHKPWD"))
        LblLogin.Text = "Company: " & gs_CoName
        Dim sUser As String

        If chkremember.CheckState = CheckState.Checked Then
            ' The saved ID and the decrypted password are put back into the boxes only when
            ' Remember was checked.
            txtUserID.Text = gf_GetfromReg("software\BRINOMEX\AG90", "UserID").Trim
            Dim sPassword As String = gf_GetfromReg("software\BRINOMEX\AG90", "UserPWD")
            sUser = DoDecrypt(sPassword)
            txtPwd.Text = sUser

            If Not gb_ClickedFromLoginMenu Then
                ' Auto-login runs inside Load. A successful call closes and disposes the form
                ' before it is shown.
                cmdok_Click(Nothing, Nothing)
            End If
        End If
    End Sub
#End Region

#Region "CMDHELP"
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Opens the help topic for logging in, owned by this form.
        Call gp_ShowHelp((GenDeclerations.enm_Help.LogingIn), Me)
    End Sub
#End Region

#Region "TXTPWD"
    Private Sub txtPwd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPwd.KeyDown
        ' Enter in the password box runs the same login as the OK button.
        If e.KeyCode() = Keys.Enter Then
            cmdok_Click(Nothing, Nothing)
        End If
    End Sub
#End Region

#End Region

End Class
