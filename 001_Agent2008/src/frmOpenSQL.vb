''' <summary>
''' A dialog that takes a SQL Server name and database, checks that both can be reached, and on
''' success publishes the connection settings into shared globals and the registry. The OK handler
''' first logs in through SQL-DMO, then opens an OLE DB connection to the chosen catalog, then
''' builds gs_ConnectString and saves the choices for the next opening. gi_ReturnStatus tells the
''' caller how the dialog ended. When the SQL-DMO login fails with one specific error, the handler
''' reads a stored encrypted password from the database's BQSTable, or asks the user for one, and
''' retries the login. The database drop-down is filled on demand by enumerating the server's
''' databases through SQL-DMO, and DefInstance keeps one shared form that is rebuilt after disposal.
''' </summary>
Public Class frmOpenSQL

    ''' <summary>
    ''' Shared instance handed out by DefInstance; the Closed handler sets it to Nothing so the next
    ''' access builds a fresh form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmOpenSQL
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmOpenSQL
        Get
            ' Rebuilds the form when it was never created or is already disposed, so callers get a
            ' usable instance after the dialog has been closed.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmOpenSQL()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmOpenSQL)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' ls_ServerName, ls_DataFile and ls_saPwd are filled by cmdOK_Click and read again on its
    ''' retry path; ls_saID is not assigned in this class, so the login-failed message shows
    ''' whatever it holds.
    ''' </summary>
    Dim ls_ErrorsFound As Boolean
    Dim ls_ServerName As String
    Dim ls_saID As String
    Dim ls_saPwd As String
    Dim ls_DataFile As String
    Dim ls_AllParam As String
    ''' <summary>
    ''' Result codes for gi_ReturnStatus; RET_SUCCESS (-1) is used by name, and the cancel handler
    ''' writes the literal 0, which equals RET_DEFAULT.
    ''' </summary>
    Private Const RET_DEFAULT As Short = 0
    Private Const RET_CANCEL As Short = 1
    Private Const RET_SUCCESS As Short = -1
    Private Const RET_DATAFILENOT_FOUND As Short = 2

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' A status of 0 lets the caller tell a cancel apart from a success (-1).
        gi_ReturnStatus = 0
        Me.Close()
    End Sub

    Private Sub frmOpenSQL_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        DefInstance = Nothing
    End Sub

    ''' <summary>
    ''' Sets gi_ReturnStatus to -1 and closes the form only when the SQL-DMO login and the OLE DB
    ''' open both succeed. Every failure path ends at LoginFailedRet, which re-enables the buttons
    ''' and exits, so the dialog stays open for another try.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim lo_Conn As System.Data.OleDb.OleDbConnection
        Dim lo_AdoConn As System.Data.OleDb.OleDbConnection
        Dim lo_AdoCmd As System.Data.OleDb.OleDbCommand
        Dim li_LoginFailedCount As Short
        Dim li_EncryptTries As Short
        Dim ls_EncryptedPwd As String
        Dim ls_DeCryptedPwd As String
        Dim li_Check As Integer
        Dim loServer As SQLDMO.SQLServer

        On Error GoTo OpenSQL_Err 'On Error Statement - Start Block
        ls_ServerName = Trim(txtServerName.Text)
        ls_DataFile = Trim(cmbDatabaseNames.Text)
        ' Fixed starting password for the SQL-DMO login; the retry path replaces it with a
        ' password read from the database or typed by the user.
        ls_saPwd = "<sql-password>"

        ' Validation runs before the wait cursor is set, so a blank field returns with the cursor
        ' unchanged.
        If ls_ServerName = "" Or ls_DataFile = "" Then
            MessageBox.Show("Server Name, Data file name or Admin ID can not be blank", "BillQuick Agent", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        lblStatus.Text = "Connecting to Server.."
        Application.DoEvents()

        loServer = New SQLDMO.SQLServer
' Retry target: after ls_saPwd is replaced, control jumps back here and the next line re-arms the
' handler, because the retry path runs with Resume Next in effect.
LoginFailedRet_OpenSql:
        On Error GoTo OpenSQL_Err 'On Error Statement - Start Block
        ' The SQL-DMO connection only checks the credentials and is closed at once; a failure
        ' jumps to OpenSQL_Err carrying its error number.
        loServer.Connect((ls_ServerName), ("BillQuickSQL"), (ls_saPwd))
        loServer.Close()
        loServer = Nothing

        lo_Conn = New System.Data.OleDb.OleDbConnection
        ' ---------------------------------------
        ' Open DataFile
        ' ---------------------------------------
        On Error Resume Next 'On Error Statement - Start Block
        ' If using Windows Authentication, setup the connection string differently
        '--------------------------------------------------------------------------
        Dim ls_SQL As String
        ' The Resume Next set above carries on with the next statement. A failed open is checked
        ' after the block and sent to OpenSQL_Err.
        With lo_Conn
            ' The saved UseWinAuth registry value, not the current checkbox, decides the login
            ' mode here; any value other than "0" selects integrated security. The checkbox is
            ' only written to the registry after a successful OK.
            If regDeclarations.gf_GetfromReg("Software\BRINOMEX\AG90", "UseWinAuth") <> "0" Then '"1" = checked
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & (ls_ServerName) & ";" & _
                "Initial Catalog=" & (ls_DataFile) & ";Integrated Security = SSPI;"
            Else
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & (ls_ServerName) & ";" & _
                    "Initial Catalog=" & (ls_DataFile) & ";User ID=BillQuickSQL;Password=<sql-password>"
            End If
            '-------------------------------------------------------------------------------
            .Open()
        End With
        ' Under Resume Next a failed Open does not jump, so this check sends it to the handler.
        If Err.Number <> 0 Then GoTo OpenSQL_Err
        lo_Conn.Close()
        lo_Conn = Nothing

        ' From here the dialog has succeeded, and these globals describe the connection for the
        ' rest of the program.
        gs_DataProvider = "SQL"
        gs_ServerName = Trim(txtServerName.Text)
        gs_InitialCatalog = Trim(cmbDatabaseNames.Text)
        ' ----------------------------------------------
        ' Get the password from the registry 
        ' ----------------------------------------------
        gs_DBpwd = regDeclarations.gf_GetfromReg("Software\BRINOMEX\AG90", "SQLsaPwd")
        ' With nothing stored and the checkbox unchecked, gs_DBPassword is left at its earlier
        ' value.
        If gs_DBpwd = "" Then
            If chkUseWinAuth.CheckState = CheckState.Checked Then
                gs_DBPassword = "<sql-password>" 'If windows authentication is selected, hardcode this one..
            End If
        Else
            ' ----------------------------------------------
            ' Decrypt
            ' ----------------------------------------------
            gs_DBPassword = mdlStandard.DoDecrypt((gs_DBpwd))
        End If
        ' -----------------------------------------------------------------------------------
        ' gs_ConnectString tells BillQuick where to connect (Server and Database name)
        ' -----------------------------------------------------------------------------------
        If regDeclarations.gf_GetfromReg("Software\BRINOMEX\AG90", "UseWinAuth") <> "0" Then '"1" = check
            ' Built with the same mode test as the trial connection, so the published string
            ' matches the one that just opened.
            gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & (gs_ServerName) & ";" & _
                "Initial Catalog=" & (gs_InitialCatalog) & ";Integrated Security = SSPI;"
        Else
            gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & (gs_ServerName) & ";" & _
                "Initial Catalog=" & (gs_InitialCatalog) & ";User ID=BillQuickSQL;Password=<sql-password>"
        End If

        ' ----------------------------------------------
        ' default for next opening
        ' ----------------------------------------------
        regDeclarations.gp_WritetoReg("software\BRINOMEX\AG90", "CHKSQLSERVER", "1")
        ' Appending "" turns a Nothing value into an empty string before it is written.
        regDeclarations.gp_WritetoReg("software\BRINOMEX\AG90", "Database", cmbDatabaseNames.Text & "")
        regDeclarations.gp_WritetoReg("software\BRINOMEX\AG90", "SERVERNAME", txtServerName.Text & "")
        regDeclarations.gp_WritetoReg("software\BRINOMEX\AG90", "SQLsaID", "BillQuickSQL") ' Always it will be BillQuickSQL
        ' Stores gs_DBpwd exactly as it was read, still encrypted, so the stored value is
        ' unchanged.
        regDeclarations.gp_WritetoReg("software\BRINOMEX\AG90", "SQLsaPwd", gs_DBpwd & "")
        ' CheckState is written as its number, 1 for checked and 0 for unchecked, which matches
        ' the <> "0" tests used on the next opening.
        regDeclarations.gp_WritetoReg("Software\BRINOMEX\AG90", "UseWinAuth", chkUseWinAuth.CheckState)

        ls_ConnectStringForReports = gs_ConnectString

        Cursor.Current = Cursors.Default
        cmdOK.Enabled = True
        cmdCancel.Enabled = True
        Application.DoEvents()

        ' Success is signalled only on this path; every exit below leaves gi_ReturnStatus
        ' untouched.
        gi_ReturnStatus = RET_SUCCESS '-1
        Me.Close()
        Exit Sub
        '------------------------------------
OpenSQL_Err:
        '------------------------------------
        Cursor.Current = Cursors.Default
        ' This error number gets its own message, after which control still falls through to the
        ' generic error box further down.
        If Err.Number = -2147165949 Then
            lblStatus.Text = ""
            MessageBox.Show("You must upgrade your SQL Enterprise Manager and SQL-DMO (SQLOLE)" + Chr(13) & Chr(10) & _
                " to SQL Server 2000 (SQLDMO) to connect to this server.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If Err.Number = -2147221504 Then
            MessageBox.Show("BillQuick Agent can not find the specified SQL server" + Chr(13) & Chr(10) & _
                 "Please enter a valid Server name and try again", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' LoginFailedRet ends with Exit Sub, which leaves this dialog open for another try.
            Resume LoginFailedRet
        End If

        ' Recovery for this login error. On the first failure li_LoginFailedCount is 0, so the
        ' prompt is skipped, the count becomes 1 and a stored password is read from BQSTable. A
        ' second failure raises the count to 2 the same way. Only a third failure (count 2 > 1)
        ' asks the user. If no stored value is found, the login-failed message ends the attempt
        ' instead.
        If Err.Number = -2147203048 Then
            ' Resume clears the pending error, so later failures on the retry path reach
            ' OpenSQL_Err again instead of escaping the handler.
            Resume LoginFailedCheck
LoginFailedCheck:
1313:
            If li_LoginFailedCount > 1 Then
                Dim ls_msg As String
                ls_msg = "BillQuick Agent can not open your database " & Chr(10)
                ls_msg = ls_msg & cmbDatabaseNames.Text & Chr(10)
                ls_msg = ls_msg & "because the memorized password is not valid" & Chr(10) & Chr(10)
                ls_msg = ls_msg & "Would you like to provide the correct Password?" & Chr(10) & Chr(10)

                If MessageBox.Show(ls_msg, "BillQuick Agent", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                    ls_saPwd = InputBox("Please Enter your Database password", "Database Password")
                    '--------------------
EncryptPwd:
                    '--------------------
                    ls_EncryptedPwd = gf_crypt("E", "<crypt-key>", ls_saPwd)
                    ' Encrypts the typed password and checks that decrypting it returns the same
                    ' text; on a mismatch it encrypts again, and after more than 100 mismatches it
                    ' gives up with an error.
                    ls_DeCryptedPwd = gf_crypt("D", "<crypt-key>", ls_EncryptedPwd)

                    If ls_DeCryptedPwd <> ls_saPwd Then
                        li_EncryptTries = li_EncryptTries + 1
                        If li_EncryptTries > 100 Then
                            MessageBox.Show("Error encrypting the password", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            GoTo LoginFailed_1
                        End If
                        GoTo EncryptPwd
                    End If

                    ' The encrypted password is written under the BQ90 key, while the OK path
                    ' reads SQLsaPwd from the AG90 key.
                    regDeclarations.gp_WritetoReg("software\BRINOMEX\BQ90", "SQLsaPwd", ls_EncryptedPwd)
                    lo_AdoConn = New System.Data.OleDb.OleDbConnection
                    lo_AdoCmd = New System.Data.OleDb.OleDbCommand
                    With lo_AdoConn
                        If regDeclarations.gf_GetfromReg("Software\BRINOMEX\AG90", "UseWinAuth") <> "0" Then '"1" = check
                            .ConnectionString = "Provider=SQLOLEDB;Data Source=" & (ls_ServerName) & ";" & _
                                "Initial Catalog=" & (ls_DataFile) & ";Integrated Security = SSPI;"
                        Else
                            .ConnectionString = "Provider=SQLOLEDB;Data Source=" & (ls_ServerName) & ";" & _
                                "Initial Catalog=" & (ls_DataFile) & ";User ID=BillQuickSQL;Password=<sql-password>"
                        End If
                        '-------------------------------------------------------------------------------------------
                        .Open()
                    End With

                    ls_SQL = "Select ParamValue from BQSTable WHERE ParamName = 'BQDBPassword'"
                    lo_AdoCmd = New System.Data.OleDb.OleDbCommand(ls_SQL, lo_AdoConn)
                    On Error Resume Next 'On Error Statement - Start Block
                    ' Under Resume Next, a failure in the query or in converting its result to
                    ' Integer is cleared by Err.Clear, and li_Check then picks UPDATE or INSERT.
                    li_Check = lo_AdoCmd.ExecuteScalar()
                    lo_AdoCmd.Cancel()
                    Err.Clear()

                    ' A positive result means a BQDBPassword row is taken to exist and is updated;
                    ' otherwise a new row is inserted.
                    If li_Check > 0 Then
                        ls_SQL = "UPDATE BQSTable SET ParamValue = ?" & _
                            " WHERE ParamName = 'BQDBPassword'"
                    Else
                        ls_SQL = "INSERT INTO BQSTable (ParamName, ParamValue) " & _
                            "VALUES ('BQDBPassword', ?)"
                    End If

                    lo_AdoCmd.CommandText = ls_SQL
                    ' OLE DB binds ? placeholders by position, so the parameter name is ignored
                    ' and only the order of Add calls matters.
                    lo_AdoCmd.Parameters.AddWithValue("@ParamValue", ls_EncryptedPwd)
                    lo_AdoCmd.ExecuteNonQuery()
                    lo_AdoCmd = Nothing
                    lo_AdoConn = Nothing
                    ' Retries the SQL-DMO login with the password just typed.
                    GoTo LoginFailedRet_OpenSql
                Else
                    ' Declining the prompt ends the attempt with the login-failed message.
                    GoTo LoginFailed_1
                End If
            End If
            ' Counts how many times the stored-password lookup below has been tried.
            li_LoginFailedCount = li_LoginFailedCount + 1

            ' Without Windows authentication, this lookup logs in as the guest login, not the
            ' fixed SQL login.
            lo_AdoConn = New System.Data.OleDb.OleDbConnection
            lo_AdoCmd = New System.Data.OleDb.OleDbCommand
            ' ---------------------------------------------------
            ' Try to connect and see if the PWD
            ' is changed in the server.
            ' ----------------------------------------------------
            With lo_AdoConn
                If regDeclarations.gf_GetfromReg("Software\BRINOMEX\AG90", "UseWinAuth") <> "0" Then '"1" = check
                    .ConnectionString = "Provider=SQLOLEDB;Data Source=" & (ls_ServerName) & ";" & _
                        "Initial Catalog=" & (ls_DataFile) & ";Integrated Security = SSPI;"
                Else
                    .ConnectionString = "Provider=SQLOLEDB;Data Source=" & (ls_ServerName) & ";" & _
                        "Initial Catalog=" & (ls_DataFile) & ";User ID=BillQuickGuest;Password=<guest-password>"
                End If
                .Open()
            End With

            ls_SQL = "Select ParamValue from BQSTable WHERE ParamName = 'BQDBPassword'"
            lo_AdoCmd = New System.Data.OleDb.OleDbCommand(ls_SQL, lo_AdoConn)
            On Error Resume Next 'On Error Statement - Start Block
            ' Appending "" turns a DBNull or Nothing result into an empty string, so li_Check is
            ' its length; for example, a 24-character stored value gives 24 and takes the retry
            ' branch, while a missing row gives 0.
            li_Check = Len(lo_AdoCmd.ExecuteScalar() & "")
            lo_AdoCmd.Cancel()
            Err.Clear()

            If li_Check > 0 Then
                ' Runs the query again to get the value itself, since the first call only measured
                ' its length.
                If IsDBNull(lo_AdoCmd.ExecuteScalar()) = False Then
                    ls_saPwd = lo_AdoCmd.ExecuteScalar()
                End If

                ' The stored value is saved still encrypted and then decrypted into ls_saPwd for
                ' the retry.
                regDeclarations.gp_WritetoReg("software\BRINOMEX\BQ90", "SQLsaPwd", ls_saPwd)
                ls_saPwd = mdlStandard.gf_crypt("D", "<crypt-key>", ls_saPwd)
                lo_AdoCmd.Dispose()
                lo_AdoConn.Close()
                lo_AdoConn = Nothing

                GoTo LoginFailedRet_OpenSql
            Else
                lo_AdoCmd.Dispose()
                lo_AdoCmd = Nothing
                lo_AdoConn.Close()
                lo_AdoConn = Nothing

LoginFailed_1:
                ' Shared end of a failed attempt, reached when no stored password exists, when the
                ' user declines the prompt, or when encryption keeps failing.
                MessageBox.Show("Login failed for user '" & ls_saID & "'. Please provide correct userid and password", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GoTo LoginFailedRet
            End If
        End If

        ' Generic report for any error not handled above; it is also shown after the upgrade
        ' message.
        MsgBox(CStr(Err.Number) & Chr(13) & Chr(10) & Err.Description, MsgBoxStyle.Critical, "BillQuick Agent")

        '-----------------------
LoginFailedRet:
1212:
        '-----------------------
        On Error Resume Next 'On Error Statement - Start Block
        ' Cleanup runs under Resume Next because loServer and lo_Conn may already be Nothing
        ' depending on where the failure happened.
        cmdOK.Enabled = True
        cmdCancel.Enabled = True
        On Error Resume Next 'On Error Statement - Start Block
        loServer.Close()
        loServer = Nothing

        ' The connection is closed only when it is still open; with Resume Next, a failure while
        ' testing a Nothing connection just continues to Exit Sub.
        If lo_Conn.State = ConnectionState.Open Then
            lo_Conn.Close()
            lo_Conn = Nothing
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Fills the database list each time it drops down. The whole handler runs under Resume Next,
    ''' so failures do not stop it; the checks on VersionMajor decide what happens instead.
    ''' </summary>
    Private Sub cmbDatabaseNames_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDatabaseNames.DropDown
        On Error Resume Next 'On Error Statement - Start Block
        Dim li_Counter As Short
        Dim li_Counter2 As Short
        Dim li_VersionMinor As Integer
        Dim ls_saPwd As String
        Dim ls_UserName As String
        Dim loServer As SQLDMO.SQLServer
        Dim ls_ServerName As String

        ls_ServerName = Trim(txtServerName.Text)
        ' The global server name is set before the blank check, so it changes even when the list
        ' is not loaded.
        gs_ServerName = ls_ServerName

        ' ----------------------------------------------
        ' Get the password from the registry
        ' ----------------------------------------------
        gs_DBpwd = regDeclarations.gf_GetfromReg("Software\BRINOMEX\AG90", "SQLsaPwd")
        If gs_DBpwd = "" Then
            If chkUseWinAuth.CheckState = CheckState.Checked Then
                ' Same password choice as in cmdOK_Click: the decrypted stored value, or the fixed
                ' one when nothing is stored and the checkbox is checked.
                ls_saPwd = "<sql-password>" 'If windows authentication is selected, hardcode this one..
            End If
        Else
            ' ----------------------------------------------
            ' Decrypt
            ' ----------------------------------------------
            ls_saPwd = mdlStandard.DoDecrypt((gs_DBpwd))
        End If

        If ls_ServerName = "" Then
            MessageBox.Show("Server Name can not be blank", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        loServer = New SQLDMO.SQLServer

        loServer.Connect((ls_ServerName), ("BillQuickSQL"), (ls_saPwd))
        ' li_VersionMinor actually holds VersionMajor; a value of 0 after the first login triggers
        ' a second attempt with the guest login.
        li_VersionMinor = loServer.VersionMajor

        If li_VersionMinor = 0 Then
            loServer.Connect((ls_ServerName), ("BillQuickGuest"), ("<guest-password>"))
            li_VersionMinor = loServer.VersionMajor
        End If

        ' Versions below 7 are rejected; for example, 6 closes the server, shows the message and
        ' empties the list and its text.
        If li_VersionMinor < 7 Then
            Cursor.Current = Cursors.Default
            loServer.Close()
            loServer = Nothing
            MessageBox.Show("You need SQL version 7.0 or better", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
            If cmbDatabaseNames.Items.Count > 0 Then
                cmbDatabaseNames.Items.Clear()
                cmbDatabaseNames.Text = ""
            End If
            Exit Sub
        End If

        ' -------------------------------
        ' Reload the databases list box
        ' -------------------------------
        cmbDatabaseNames.Items.Clear()
        '-------------------------------------
11:
        '-------------------------------------
        For li_Counter = 1 To loServer.Databases.Count
            ' A database is listed only if it has a user named with the fixed SQL login and its
            ' name does not end in "ARK" in any letter case; for example, "SalesArk" is skipped
            ' and "Sales" is added as "SALES".
            If loServer.Databases.Item(li_Counter).Users.Count > 0 Then
                For li_Counter2 = 1 To loServer.Databases.Item(li_Counter).Users.Count
                    If loServer.Databases.Item(li_Counter).Users.Item(li_Counter2).Name = "BillQuickSQL" Then
                        ' ---------------------------------------------
                        ' If database name is not ending in "ARK"?
                        ' ---------------------------------------------
                        If UCase(Strings.Right(loServer.Databases.Item(li_Counter).Name, 3)) <> "ARK" Then
                            cmbDatabaseNames.Items.Add((UCase(loServer.Databases.Item(li_Counter).Name)))
                        End If
                    End If
                Next li_Counter2
            End If
        Next li_Counter
        ' On the normal path the handler ends here, after closing the SQL-DMO connection and
        ' restoring the cursor.
        loServer.Close()
        loServer = Nothing
        Cursor.Current = Cursors.Default
        Exit Sub

        If Err.Number = -2147165949 Then
            MessageBox.Show("You must upgrade your SQL Enterprise Manager and SQL-DMO (SQLOLE)" + Chr(13) & Chr(10) & _
                " to SQL Server 2000 (SQLDMO) to connect to this server.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If Err.Number = -2147221504 Then
            MessageBox.Show("BillQuick Agent can not find the specified SQL server" + Chr(13) & Chr(10) & _
                 "Please enter a valid server name and try again", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If Err.Number = -2147203048 Then
            ' ----------------------------------------------------------------------------------
            ' This error we will see when, sa password is not valid. we will inform the user  
            ' ----------------------------------------------------------------------------------
            MessageBox.Show("SQL Server Login failed for user '" & ls_UserName & "'. Incorrect userid or password.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Err.Number = -2147220588 Then
            Resume 11
        End If
    End Sub
End Class
