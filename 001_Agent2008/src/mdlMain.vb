Option Strict Off
Option Explicit On
Imports System.Text
Imports System.IO
Imports System.Security.Cryptography
Imports System.Data.oledb
Imports System.net
Imports ADODB
Imports ADOX


Module mdlMain
    Public gb_Logindialogshown As Boolean = False
    Public gb_ClickedFromLoginMenu As Boolean = False

    Public gb_AfterLoad As Boolean = True
    Public gb_DBChanged As Boolean = False
    Public gb_UserAssigned As Boolean = False
    ''' <summary>
    ''' Folder used by gp_GetUpdates and gf_GetWebDoc as a local update source and download target.
    ''' main fills it from UPDATE_FOLDER only when chkAutoUpdateLoc is 1 and leaves it empty
    ''' otherwise; empty makes both methods use the web and AppPath.
    ''' </summary>
    Public gs_AutoUpdateFolder As String
    ''' <summary>
    ''' Polled by the download loop in gf_GetWebDoc after each chunk. The loop sets it to False
    ''' before starting and again after acting on a True value, so one press stops only one
    ''' download.
    ''' </summary>
    Public gb_CancelPressed As Boolean
    Public fi_formLoadCompleted As Short
    ''' <summary>
    ''' Returns True when more than one process shares this executable's process name. On the
    ''' Win32Windows platform with minor version 0, 10 or 90 it decides from the process count
    ''' alone. Elsewhere it counts only when GetSystemMetrics(4096) is 0 and returns False
    ''' otherwise. Exceptions are swallowed, leaving the default False so startup continues.
    ''' </summary>
    Public Function PrevInstance() As Boolean
        Dim OSInfo As OperatingSystem
        Try
            OSInfo = Environment.OSVersion
            Select Case (OSInfo.Platform)
                Case PlatformID.Win32Windows
                    'Win 98/95/Me 
                    Select Case (OSInfo.Version.Minor)
                        Case 0, 10, 90 ' Win '95 Win '98 Win 'ME 
                            ' The current process is itself in this list, so a length of 2 or more
                            ' means another copy is already running.
                            If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
                                PrevInstance = True
                            Else
                                PrevInstance = False
                            End If
                            Exit Function
                    End Select
            End Select
            'Now Determine if x86 or ALPHA platforms.
            'GetSystemMetrics(4096) = 0 for I386
            'GetSystemMetrics(4096) <> 0 for ALPHA 
            If GetSystemMetrics(4096) = 0 Then  'Test for x86 or Alpha machine
                'It's an x86 machine
                If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
                    PrevInstance = True
                Else
                    PrevInstance = False
                End If
            Else
                PrevInstance = False
            End If
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Startup entry point, and its steps depend on each other in order. It checks for another
    ''' instance and the screen size, then finds the main database from the AG90 keys, falling back
    ''' to BQ90, and validates it. It then finds, converts or creates the Agent database, builds
    ''' both connection strings and runs a one-time Report table upgrade. Last it checks for updates
    ''' and runs the main form.
    ''' </summary>
    <STAThread()> _
    Public Sub main()

        Application.EnableVisualStyles()
        Dim li_length As Short
        Dim objFrmStartup As FrmStartUp
        Try
            Cursor.Current = Cursors.WaitCursor
            ' A second copy stops here, before any registry value or database is touched.
            If PrevInstance() = True Then
                MessageBox.Show("Instance of BillQuick Agent is already running", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If

            AppPath = Path.GetDirectoryName(Application.ExecutablePath)
            ' Uses the right and bottom edges of the primary screen. A 1024x768 screen passes both
            ' tests; an 800x480 screen fails on the bottom test.
            If Screen.PrimaryScreen.Bounds.Right < 800 Or Screen.PrimaryScreen.Bounds.Bottom < 600 Then
                MessageBox.Show("Agent 2008 needs minimum 800 x 600 resolution to run.")
                Exit Sub
            End If

            AppPath = Path.GetDirectoryName(Application.ExecutablePath)

            gsHelpFilePath = AppPath & "\Agent9.chm"

            ' Global connection state is reset before the registry is read: no connection string
            ' yet, Jet assumed as the provider, and the same default password for both the main
            ' database and the Agent database.
            gs_ProgfilesCommonPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles)
            gs_SecurityOn = "False"
            gs_ConnectString = ""
            ls_ConnectStringForReports = ""
            gs_DataProvider = "JET"
            gs_DBpwd = "<DEFAULT_DB_PASSWORD>" 'default database password
            gs_DBAPpwd = "<DEFAULT_DB_PASSWORD>" 'default database password
            ' The startup wizard runs only when gb_settings is False and Load_Wizard is still "0".
            ' Application.Run blocks until the wizard form closes, and the rest of startup follows
            ' it.
            If Not gb_settings And gf_GetRegSetting("AG90", "GENERAL", "Load_Wizard", "0") = "0" Then
                objFrmStartup = New FrmStartUp()
                Application.Run(objFrmStartup)
                objFrmStartup.Close()
            End If
            ' When gb_AgentLoad is set, the default instance of the main form is closed before the
            ' load sequence below runs again.
            If gb_AgentLoad Then
                frmAgent.DefInstance.Close()
            End If
            ' Later progress updates call objSplash whether or not it was shown here; the bar
            ' values 10 to 100 mark how far startup has got.
            If Not gb_settings Then
                'Display Splash Screen
                objSplash.TopMost = True
                objSplash.Show()
                objSplash.Refresh()
                objSplash.pbar.Value = 10
            End If

            ' A CHKSQLSERVER value of "1" selects SQL Server. The Database value then holds a
            ' catalog name rather than a file path, so it also becomes gs_InitialCatalog.
            If gf_GetfromReg("Software\BRINOMEX\AG90", "CHKSQLSERVER") = "1" Then
                gs_DBDir = gf_GetfromReg("Software\BRINOMEX\AG90", "Database")
                gs_InitialCatalog = gs_DBDir
                gs_ServerName = gf_GetfromReg("Software\BRINOMEX\AG90", "SERVERNAME")
                gs_DBUserid = gf_GetfromReg("Software\BRINOMEX\AG90", "SQLsaID")
                gs_DataProvider = "SQL"
            Else
                gs_DBDir = gf_GetfromReg("Software\BRINOMEX\AG90", "Database")
                gs_DataProvider = "JET"
            End If
            objSplash.Refresh()
            objSplash.pbar.Value = 20

            ' An empty Database value under AG90 falls back to the BQ90 keys. The provider,
            ' server, catalog and credentials are read from there and a connection string is built
            ' at once.
            If gs_DBDir = "" Then
                gs_DBDir = Trim(gf_GetfromReg("Software\BRINOMEX\BQ90\", "Database"))
                gs_DataProvider = Trim(gf_GetfromReg("software\BRINOMEX\BQ90", "DataProvider"))

                Select Case UCase(gs_DataProvider)
                    Case "SQL"
                        gs_ServerName = gf_GetfromReg("software\BRINOMEX\BQ90", "DataSource")
                        gs_InitialCatalog = gf_GetfromReg("software\BRINOMEX\BQ90", "InitialCatalog")
                        gs_DBDir = gs_InitialCatalog
                        gs_DBUserid = gf_GetfromReg("Software\BRINOMEX\BQ90", "SQLsaID")
                        gs_DBPassword = gf_GetfromReg("software\BRINOMEX\BQ90", "SQLsaPwd")
                        ' The registry keeps the SQL password encrypted; DoDecrypt gives back the
                        ' plain value that goes into the connection string.
                        gs_DBPassword = DoDecrypt(gs_DBPassword)
                        ' Any UseWinAuth value other than "0", including a missing (empty) one,
                        ' selects integrated Windows security instead of a user name and password.
                        If gf_GetfromReg("Software\BRINOMEX\BQ90", "UseWinAuth") <> "0" Then
                            gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";Integrated Security = SSPI;"
                        Else
                            gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";User ID=" & gs_DBUserid & ";Password=" & gs_DBPassword
                        End If
                    Case Else
                        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=" & gs_DBpwd
                End Select

            End If
            objSplash.Refresh()
            objSplash.pbar.Value = 30
            ' Still no database: the user may locate one or exit. Every branch ends the process
            ' with End on cancel or on an invalid choice. On success the choice is saved under
            ' AG90, so the next start skips this prompt.
            If gs_DBDir = "" Then
                If MessageBox.Show("BillQuick database not found. Click Yes to" & vbCrLf & "locate the database or No to exit BillQuick Agent.", _
                "Locate Existing BillQuick Database?", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    Select Case UCase(gs_DataProvider)
                        Case "SQL"
                            frmOpenSQL.DefInstance.ShowDialog()
                            ' Only a gi_ReturnStatus of -1 after the SQL dialog counts as success;
                            ' gs_InitialCatalog then supplies the catalog to validate. Any other
                            ' value ends the process.
                            If gi_ReturnStatus = -1 Then
                                gs_DBDir = gs_InitialCatalog
                                If Not gf_CheckValidDB(gs_DBDir) Then
                                    End
                                End If
                                gp_WritetoReg("software\BRINOMEX\AG90", "Database", gs_DBDir)
                                gp_WritetoReg("software\BRINOMEX\AG90", "DataProvider", gs_DataProvider)
                            Else
                                End
                            End If
                        Case Else
                            ' An empty trimmed path from the file dialog ends the process before
                            ' validation is tried.
                            gs_DBDir = Trim(gf_OpenFile(1, "", "Open BillQuick Agent Database"))
                            If gs_DBDir = "" Then
                                End
                            End If
                            If Not gf_CheckValidDB(gs_DBDir) Then
                                End
                            End If
                            gp_WritetoReg("software\BRINOMEX\AG90", "Database", gs_DBDir)
                            gp_WritetoReg("software\BRINOMEX\AG90", "DataProvider", gs_DataProvider)
                    End Select
                Else
                    End
                End If
            Else
                ' A stored database that fails validation is cleared from the registry before the
                ' process ends, so the next start asks for a database again.
                If Not gf_CheckValidDB(gs_DBDir) Then
                    MessageBox.Show("The database could not be loaded. BillQuick Agent will be terminated!", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

                    gp_WritetoReg("software\BRINOMEX\AG90", "Database", "")
                    End

                End If

            End If
            objSplash.Refresh()
            objSplash.pbar.Value = 70

            ' The Agent database is searched in this order: the AG90 key, then an AG07 path that
            ' is converted to the new layout, then Agent.mdb beside the executable. Whichever is
            ' found is written back under AG90.
            gs_AgentDir = Trim(gf_GetfromReg("Software\BRINOMEX\AG90\", "AgentDatabase"))
            If gs_AgentDir = "" Then
                gs_AgentDir = Trim(gf_GetfromReg("Software\BRINOMEX\AG07\", "AgentDatabase"))
                If gs_AgentDir <> "" Then
                    Dim convertreturn As Boolean
                    ' ConvertAgentDBTo2008 takes the path ByRef and on success repoints it at the
                    ' converted copy in AppPath. On failure the path is cleared so the Agent.mdb
                    ' fallback below can still apply.
                    convertreturn = ConvertAgentDBTo2008(gs_AgentDir)
                    If Not convertreturn Then
                        gs_AgentDir = ""
                    End If
                End If
                If gs_AgentDir <> "" Then
                    gp_WritetoReg("software\BRINOMEX\AG90", "AgentDatabase", gs_AgentDir)
                ElseIf File.Exists(AppPath & "\Agent.mdb") Then
                    gs_AgentDir = AppPath & "\Agent.mdb"
                    gp_WritetoReg("software\BRINOMEX\AG90", "AgentDatabase", gs_AgentDir)
                End If
            End If

            ' No Agent database found anywhere. Yes creates a new one and seeds a default row
            ' through gp_SaveData; No lets the user pick an existing file. A failed create or a
            ' cancelled pick ends the process.
            If gs_AgentDir = "" Then
                Dim ls_Message As String

                ls_Message = "BillQuick Agent database not found. Click Yes to create a new " & vbCrLf
                ls_Message = ls_Message & "database or click No to locate an existing database." & vbCrLf
                If MessageBox.Show(ls_Message, _
                "Locate BillQuick Agent database?", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    If gf_CreateNewFile() = False Then
                        End
                    Else
                        gp_SaveData()
                    End If
                Else
                    gs_AgentDir = Trim(gf_OpenFile(2, "", "Open BillQuick Agent Database"))
                    If gs_AgentDir <> "" Then
                        gp_WritetoReg("software\BRINOMEX\AG90", "AgentDatabase", gs_AgentDir)
                    Else
                        End
                    End If
                End If
            End If
            objSplash.Refresh()
            objSplash.pbar.Value = 80

            ' The main connection string is rebuilt after validation, because gf_CheckValidDB may
            ' have changed the password globals. The non-Windows SQL login here uses a fixed user
            ' name with gs_DBPassword, and UseWinAuth is read from AG90 even when BQ90 supplied
            ' the database.
            If UCase(gs_DataProvider) = "SQL" Then
                If gf_GetfromReg("Software\BRINOMEX\AG90", "UseWinAuth") <> "0" Then
                    gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";Integrated Security = SSPI;"
                Else
                    gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";User ID=BillQuickSQL;Password=" & gs_DBPassword
                End If
            Else
                gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=" & gs_DBpwd
            End If
            ' Reports use this same connection until gf_CheckValidDB is called with ForReportOnly,
            ' which overwrites ls_ConnectStringForReports.
            ls_ConnectStringForReports = gs_ConnectString

            gs_ConnectAgent = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_AgentDir & ";Jet OLEDB:Database Password=" & gs_DBAPpwd
            Dim lb_AgentDBOk As Boolean
            ' A failed check clears the stored Agent path so the next start searches again.
            ' Startup then returns without running the main form.
            lb_AgentDBOk = CheckAgentDB(gs_ConnectAgent)
            If Not lb_AgentDBOk Then
                gp_WritetoReg("software\BRINOMEX\AG90", "AgentDatabase", "")
                Exit Sub
            End If
            Dim dtAgent As DataSet
            Dim SQLAgentCommand As String
            Dim li_command As OleDbCommand
            Dim dta_Agent As OleDbDataAdapter
            Dim DBNameCB As OleDbCommandBuilder


            objSplash.Refresh()
            objSplash.pbar.Value = 90


            ' One-time schema upgrade, gated on the Version registry value. Once it has run, "5.1"
            ' is written, so later starts skip the whole block.
            If Trim(gf_GetfromReg("Software\BRINOMEX\AG90\", "Version")) <> "5.1" Then

                li_command = New OleDb.OleDbCommand()
                If ConAG.State = ConnectionState.Open Then ConAG.Close()
                With ConAG
                    .ConnectionString = gs_ConnectAgent
                    .Open()
                End With
                'get the length of the DBName field in Report table

                dtAgent = New DataSet()

                ' Selecting DBName fails when the column does not exist. The Catch below treats
                ' any failure from this block that way and adds the DBName, ISBQDB and DBPwd
                ' columns.
                SQLAgentCommand = "SELECT DBName FROM Report;"

                dta_Agent = New OleDbDataAdapter(SQLAgentCommand, ConAG)
                DBNameCB = New OleDbCommandBuilder(dta_Agent)
                Try
                dta_Agent.Fill(dtAgent, "Report")

                ' FillSchema with SchemaType.Source is what puts the column's MaxLength into the
                ' table; a plain Fill leaves it unset.
                dta_Agent.FillSchema(dtAgent, SchemaType.Source, "Report")
                dta_Agent.MissingSchemaAction = MissingSchemaAction.AddWithKey
                li_length = CShort(dtAgent.Tables("Report").Columns("DBName").MaxLength)
                dta_Agent.Dispose()
                dta_Agent = Nothing
                dtAgent.Dispose()
                dtAgent = Nothing
                Catch
                ' If one of the ALTER statements throws, the exception leaves this Catch and
                ' reaches the outer handler, which reports it and ends the process.
                If Err().Number <> 0 Then
                    'field in Agent does not exist. Need to redefine the field size
                    With li_command
                        .Connection = ConAG
                        .CommandType = CommandType.Text
                        .CommandText = "ALTER TABLE Report ADD DBName VARCHAR(195) NULL;"
                        .ExecuteNonQuery()
                    End With
                    With li_command
                        .Connection = ConAG
                        .CommandType = CommandType.Text
                        .CommandText = "ALTER TABLE Report ADD ISBQDB SMALLINT NULL;"
                        .ExecuteNonQuery()
                    End With
                    With li_command
                        .Connection = ConAG
                        .CommandType = CommandType.Text
                        .CommandText = "ALTER TABLE Report ADD DBPwd VARCHAR(95) NULL;"
                        .ExecuteNonQuery()
                    End With
                End If
                End Try

                ' Disposal, closing ConAG and writing the Version value happen whether or not the
                ' columns had to be added.
                li_command.Dispose()
                li_command = Nothing
                ConAG.Close()
                gp_WritetoReg("software\BRINOMEX\AG90", "Version", "5.1")
            End If
            objSplash.Refresh()
            objSplash.pbar.Value = 95


            objSplash.pbar.Value = 100
            objSplash.Close()

            ' Startup passes MessageOnly True, so gp_GetUpdates can only show the update form here
            ' and never fetches the installer during startup.
            If gf_GetRegSetting("AG90", "GENERAL", "Auto_Update", "0") = "1" Then
                ' Under Option Strict Off the stored string is compared with the number 1, so a
                ' value of "1" matches.
                If gf_GetRegSetting("AG90", "GENERAL", "chkAutoUpdateLoc", "0") = 1 Then
                    gs_AutoUpdateFolder = gf_GetRegSetting("AG90", "GENERAL", "UPDATE_FOLDER", "")

                Else
                    gs_AutoUpdateFolder = ""
                End If
                gp_GetUpdates(True)
            End If
            ' In settings mode the main form does not become the message loop; its Load handler is
            ' called directly on the default instance instead.
            If gb_settings = False Then
                Application.Run(frmAgent.DefInstance)
            Else
                frmAgent.DefInstance.Close()
                frmAgent.DefInstance.frmAgent_Load(frmAgent.DefInstance, New EventArgs)

            End If

            ' Runs after the main form has closed. A RunUpdate flag left by a completed download
            ' is offered here. Accepting launches AgentUpdate.exe and clears the flag; declining
            ' leaves it set for the next exit.
            If gf_GetRegSetting("AG90", "GENERAL", "RunUpdate", "0") = "1" Then
                If MessageBox.Show("Would you like to install the recently downloaded update?", "Agent Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Shell(AppPath & "\AgentUpdate.exe", AppWinStyle.MinimizedFocus)
                    gf_SaveRegSetting("AG90", "GENERAL", "RunUpdate", "0")
                End If
            End If

        Catch ex As Exception
            ' Any startup failure not handled above is reported, and the process then ends.
            gp_ExceptionHandler(ex, False, "Application Error!")
            End

        End Try
    End Sub
    '----------------------------------------------
    'check for valid BillQuick Data file
    '----------------------------------------------
    Public Function gf_CheckValidDB(ByVal ls_DBDir As String, Optional ByVal ForReportOnly As Boolean = False, _
                Optional ByVal ls_DBPwd As String = "") As Boolean

        ' Validates the main database and leaves the connection globals ready for use. An empty
        ' path exits with the default False. The result comes from gf_checkversion4 or
        ' gf_CheckVersion4SQL, whose Short results are -1 for version "9.00" and 0 otherwise; the
        ' conversion to Boolean makes -1 True and 0 False.
        objSplash.Refresh()
        objSplash.pbar.Value = 42

        'check if the BillQuick Data file exists
        If ls_DBDir = "" Then
            Exit Function
        Else
            ' The trimmed path is kept in the module-level ls_TempDBDir, which ff_CheckPassword
            ' also reads when it rebuilds the connection string.
            ls_TempDBDir = MyTrim(ls_DBDir)
            ' Report-only mode checks a separate file with the caller's password. It sets only
            ' ls_ConnectStringForReports and leaves gs_ConnectString alone.
            If ForReportOnly Then
                ls_ConnectStringForReports = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_TempDBDir & ";Jet OLEDB:Database Password=" & ls_DBPwd
                gf_CheckValidDB = gf_checkversion4(ls_TempDBDir, ls_ConnectStringForReports, ForReportOnly, ls_DBPwd)
            Else
                Dim ls_Password As String
                Dim ls_SubKey As String

                If UCase(gs_DataProvider) = "SQL" Then
                    ls_SubKey = "Software\BRINOMEX\AG90"
                    ' A missing stored SQL password falls back to the default password; a stored
                    ' one is decrypted. Either way the value lands in gs_DBPassword for the
                    ' connection string.
                    ls_Password = gf_GetfromReg(ls_SubKey, "SQLsaPwd")
                    If ls_Password = "" Then
                        ls_Password = "<DEFAULT_DB_PASSWORD>"
                    Else
                        ls_Password = DoDecrypt(ls_Password)
                    End If
                    gs_DBPassword = ls_Password

                    ls_SubKey = "Software\BRINOMEX\AG90"
                    Dim ls_Value As String

                    ls_Value = "UseWinAuth"
                    If gf_GetfromReg(ls_SubKey, ls_Value) <> "0" Then

                        gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";Integrated Security = SSPI;"
                    Else
                        gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";User ID=BillQuickSQL;Password=" & gs_DBPassword
                    End If
                    ' The splash is hidden while gf_CheckVersion4SQL may show its connection
                    ' status form, and shown again afterwards.
                    If Not gb_settings Then
                        objSplash.Visible = False
                    End If
                    ' gf_CheckVersion4SQL connects with the global gs_ConnectString, which is why
                    ' that string is built just above.
                    gf_CheckValidDB = gf_CheckVersion4SQL(ls_TempDBDir, gs_ConnectString, gs_DBpwd)
                    If Not gb_settings Then
                        objSplash.Visible = True
                    End If

                    If Not gf_CheckValidDB Then

                        MessageBox.Show("The BillQuick Database file could not be loaded!" & vbCrLf & _
                                            "If the SQL Server is running, then the database file" & vbCrLf & "may be of incorrect version or corrupted.", _
                        "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        ' A gi_ReturnStatus of -1 from the SQL dialog retries with the catalog in
                        ' gs_InitialCatalog and saves it under AG90. Otherwise CHKSQLSERVER is
                        ' cleared so the next start takes the Jet path.
                        If gi_ReturnStatus = -1 Then

                            gs_DBDir = gs_InitialCatalog
                            gp_WritetoReg("software\BRINOMEX\AG90", "Database", gs_DBDir)
                            gf_CheckValidDB = gf_CheckVersion4SQL(gs_DBDir, gs_ConnectString, gs_DBpwd)
                        Else
                            gf_CheckValidDB = False
                            gp_WritetoReg("software\BRINOMEX\AG90", "CHKSQLSERVER", "0")
                        End If

                    End If
                    objSplash.Refresh()
                    objSplash.pbar.Value = 45
                Else
                    objSplash.Refresh()
                    objSplash.pbar.Value = 50
                    ' The Jet password comes from gf_GetPwd for this path. ff_CheckPassword then
                    ' probes the connection and may ask for another password, rewriting
                    ' gs_ConnectString before the version check reads it.
                    gs_DBpwd = gf_GetPwd(ls_DBDir)
                    gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_TempDBDir & ";Jet OLEDB:Database Password=" & gs_DBpwd
                    ff_CheckPassword(ls_TempDBDir)
                    gf_CheckValidDB = gf_checkversion4(ls_TempDBDir, gs_ConnectString, ForReportOnly, gs_DBpwd)
                    ' On failure the user may pick another file, and an empty choice returns
                    ' False. Otherwise the new path's password and connection string are set, the
                    ' path is saved under AG90, and the version check runs again on it.
                    If Not gf_CheckValidDB Then
                        gs_DBDir = Trim(gf_OpenFile(1, "", "Open BillQuick Agent Database"))
                        If gs_DBDir = "" Then
                            gf_CheckValidDB = False
                        Else
                            gs_DBpwd = gf_GetPwd(gs_DBDir)
                            ff_CheckPassword(ls_TempDBDir)
                            gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=" & gs_DBpwd
                            gp_WritetoReg("software\BRINOMEX\AG90", "Database", gs_DBDir & "")
                            gf_CheckValidDB = gf_checkversion4(gs_DBDir, gs_ConnectString, ForReportOnly, gs_DBpwd)
                        End If
                        objSplash.Refresh()
                        objSplash.pbar.Value = 55

                    End If
                End If
                objSplash.Refresh()
                objSplash.pbar.Value = 60
            End If
        End If
    End Function
    '----------------------------------------------------------------
    'function to check connection of the database with password
    '----------------------------------------------------------------
    Public Function ff_CheckPassword(ByRef filetocheck As String)

        'Check on connection of the database
        Dim cn As New OleDb.OleDbConnection
        Dim pass_word As String
        Dim encryptedpass As String

        ' Probes gs_ConnectString by opening and closing a connection. On success, execution still
        ' falls through to the ErrorHandler label, but Err is 0 there, so nothing else happens. On
        ' error 5, when the file named by gs_DBDir exists, the user is asked to retype the
        ' password.
        On Error GoTo ErrorHandler

        With cn
            .ConnectionString = gs_ConnectString
            .Open()
        End With

        cn.Close()
ErrorHandler:
        If Err().Number = 5 Then
            If Not File.Exists(gs_DBDir) Then
                Exit Function
            End If
            Dim ls_PwdFile As String
            Dim tr As StreamWriter

            ' The last three characters of the path are replaced with "PWD", so Books.mdb becomes
            ' Books.PWD in the same folder.
            ls_PwdFile = Left(filetocheck, Len(filetocheck) - 3)

            ls_PwdFile = ls_PwdFile & "PWD"

            Dim frmPrompt As New frmPrompt

            frmPrompt.TopMost = True
            frmPrompt.Text = "Invalid Password!"
            frmPrompt.Label1.Text = "Please retype your database password:"
            frmPrompt.ShowDialog()
            pass_word = frmPrompt.TextBox1.Text.Trim()
            frmPrompt.Dispose()
            encryptedpass = DoEncrypt(pass_word)
            ' An empty encrypted result returns without writing the file or changing the
            ' connection string.
            If encryptedpass = "" Then
                Exit Function
            End If

            ' Append is False, so any existing password file is overwritten with the single
            ' encrypted line. The same value is stored as the AG90 PWD setting, and the plain
            ' password goes into gs_ConnectString.
            tr = New StreamWriter(ls_PwdFile, False, System.Text.Encoding.Default)
            tr.WriteLine(encryptedpass)
            tr.Close()
            gf_SaveRegSetting("AG90", "GENERAL", "PWD", encryptedpass)
            gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_TempDBDir & ";Jet OLEDB:Database Password=" & pass_word
        End If
        cn.Close()
    End Function

    ''' <summary>
    ''' Opens the shared cnGlobal with the given connection string and reads VersionNum from
    ''' Miscellaneous. Returns -1 only when the value read trims to "9.00", otherwise 0. On a
    ''' password error it asks for a new password, stores it and rebuilds the connection strings,
    ''' but that path still returns 0, so the caller has to check again.
    ''' </summary>
    Public Function gf_checkversion4(ByVal filetocheck As String, _
            ByVal ls_ConnectStringForReports As String, ByVal ForReportOnly As Boolean, ByVal ls_DBPwd As String) As Short

        Dim li_Destver As String
        Dim ls_Passcomp As String
        Dim ls_Passnew As String
        Dim li_Counter As Short
        Dim li_Msg As Short


        'Check that filetocheck exists
        On Error GoTo ErrorHandler

        ' An empty path returns the default 0 without touching cnGlobal.
        If filetocheck = "" Then
            Exit Function
        End If


        Dim cmd As New OleDb.OleDbCommand

        Dim dr As OleDb.OleDbDataReader
        Dim ls_Msg As String
        Dim LS_new_pass As String
        Dim ls_PwdFile As String
        Dim tr As StreamReader
        Dim tw As StreamWriter

        ' cnGlobal is shared module state. It is closed and reopened on the new string, and after
        ' a successful check it stays open for later callers.
        If cnGlobal.State = ConnectionState.Open Then
            cnGlobal.Close()
        End If
        With cnGlobal
            .ConnectionString = ls_ConnectStringForReports
            .Open()
        End With
        With cmd
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandText = "SELECT Miscellaneous.VersionNum From Miscellaneous"
            dr = .ExecuteReader

        End With
        ' When several rows exist, the last one read wins, and it sets both the local version and
        ' the global gs_versionNum.
        Do While dr.Read
            li_Destver = CStr(dr("versionNum"))
            gs_versionNum = CStr(dr("versionNum"))
        Loop


        dr.Close()
        dr = Nothing
        cmd.Dispose()
        cmd = Nothing

        ' Only the exact trimmed text "9.00" is accepted: "9.0" or "9.01" fall through to the
        ' mismatch message, which is skipped in report-only mode.
        If Trim(li_Destver) = "9.00" Then
            gf_checkversion4 = -1
            Exit Function
        End If
        If Not ForReportOnly Then
            ls_Msg = "BillQuick Agent found your BillQuick database has version number: "
            ls_Msg = ls_Msg & li_Destver.Trim & vbCrLf
            ls_Msg = ls_Msg & "BillQuick Agent cannot work with this version of BillQuick " _
                    & "database." & vbCrLf & "Make sure you are using BillQuick 2008" & _
                    " datafile."
            MessageBox.Show(ls_Msg, "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        gf_checkversion4 = 0
        Exit Function
ErrorHandler:
        If Err().Number = -2147217843 Then 'if password is requested but not provided earlier

            ls_Msg = "BillQuick Agent can not open your data file " & vbLf


            ls_Msg = ls_Msg & filetocheck & vbLf
            ls_Msg = ls_Msg & "because the memorized password is not valid" & vbLf & vbLf

            ls_Msg = ls_Msg & "Would you like to provide the correct Password?" & vbLf & vbLf

            ' MsgBox returns a MsgBoxResult, which is stored in the Short and compared with
            ' MsgBoxResult.Yes.
            li_Msg = MsgBox(ls_Msg, MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "BillQuick Agent")

            If li_Msg = MsgBoxResult.Yes Then
                ls_Passnew = InputBox("Please enter your database password", "Database Password")

                ' Checks that the new password survives an encrypt and decrypt round trip, giving
                ' up with a warning after 100 failed tries. Report-only mode skips this and jumps
                ' to putting the plain password into the reports form.
                While True
                    If Not ForReportOnly Then
                        ls_Passcomp = DoEncrypt(ls_Passnew)
                        LS_new_pass = DoDecrypt(ls_Passcomp)
                        If LS_new_pass <> ls_Passnew Then
                            li_Counter = li_Counter + 1
                            If li_Counter > 100 Then
                                MessageBox.Show("Error encrypting the password", "Error", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit While
                            End If  'if the password doesn't encrypt or decrypt properly
                        Else
                            Exit While
                        End If
                    Else
                        GoTo OnlyReportException
                    End If
                End While
                ' The encrypted password is stored under BQ90, not AG90.
                gf_SaveRegSetting("BQ90", "GENERAL", "PWD", ls_Passcomp)
                GoTo WritePwdFile
OnlyReportException:
                frmReports.DefInstance.txtPwd.Text = ls_Passnew
WritePwdFile:
                ls_PwdFile = Left(filetocheck, Len(filetocheck) - 3)

                ls_PwdFile = ls_PwdFile & "PWD"

                ' Errors from here on are ignored. A missing .PWD file makes the StreamReader fail
                ' harmlessly, and the StreamWriter still creates the file.
                On Error Resume Next
                tr = New StreamReader(ls_PwdFile, System.Text.Encoding.Default)
                tr.Close()
                tw = New StreamWriter(ls_PwdFile, False, System.Text.Encoding.Default)
                tw.WriteLine(ls_Passcomp)
                tw.Close()
                ' The old password text inside the connection string is replaced with the new one:
                ' with old "abc" and new "xyz", "...Password=abc" becomes "...Password=xyz". An
                ' empty old password makes Replace return the string unchanged.
                ls_ConnectStringForReports = Replace(ls_ConnectStringForReports, ls_DBPwd, ls_Passnew)
                ls_DBPwd = ls_Passnew
                gs_ConnectString = ls_ConnectStringForReports
                If Not ForReportOnly Then
                    gs_DBpwd = ls_Passnew
                    gs_ConnectString = ls_ConnectStringForReports
                End If
            Else
                Resume ExitFunction
            End If

        End If
        gf_checkversion4 = 0
        ' The remaining error numbers each select a message, which is skipped in report-only mode,
        ' and then resume at ExitFunction with the result already set to 0.
        If Err().Number = 3356 Then
            If Not ForReportOnly Then
                ls_Msg = " An error was detected while trying to open the data file." & vbLf
                ls_Msg = ls_Msg & " Seems like the data file is open Exclusively by another user" & vbLf
                ls_Msg = ls_Msg & " Error reported by Data Engine is:" & vbLf
                ls_Msg = ls_Msg & ErrorToString(Err().Number)

                MessageBox.Show(ls_Msg, "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
            Resume ExitFunction
        End If
        If Err().Number = -2147467259 Then
            If Not ForReportOnly Then
                ls_Msg = "BillQuick Agent can not locate your data file.." & vbLf
                ls_Msg = ls_Msg & "File Name: " & filetocheck & vbLf

                MessageBox.Show(ls_Msg, "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
            Resume ExitFunction
        End If
        If Err().Number = -2147217865 Then
            If Not ForReportOnly Then
                ls_Msg = "BillQuick Agent found your BillQuick datafile has missing table."
                ls_Msg = ls_Msg & vbCrLf & "It seems you have selected incorrect BillQuick "
                ls_Msg = ls_Msg & vbCrLf & "Data file or it is corrupted." & vbLf
                ls_Msg = ls_Msg & "File Name: " & filetocheck & vbLf & "Application terminated."

                MessageBox.Show(ls_Msg, "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
            Resume ExitFunction
        End If

        ' Any other number except 3356 and 3024 gets the generic message, which includes the
        ' engine's error text from ErrorToString.
        If (Err().Number <> 3356) And (Err().Number <> 3024) Then
            If Not ForReportOnly Then
                ls_Msg = "BillQuick Agent can not open your BillQuick data file.." & vbLf
                ls_Msg = ls_Msg & " File Name: " & filetocheck & vbLf
                ls_Msg = ls_Msg & " Error reported by Data Engine is:" & vbLf
                ls_Msg = ls_Msg & ErrorToString(Err().Number) & vbLf


                MessageBox.Show(ls_Msg, "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
            Resume ExitFunction
        End If

' Errors are ignored during cleanup, so the IsClosed check does no harm when dr was never
' assigned.
ExitFunction:
        On Error Resume Next
        If Not dr.IsClosed Then
            dr.Close()
        End If


    End Function

    ''' <summary>
    ''' SQL Server counterpart of gf_checkversion4. It connects cnGlobal with the global
    ''' gs_ConnectString, reads VersionNum and returns -1 only for "9.00". On a login error it reads
    ''' the stored password through a guest login or asks the user, saves it encrypted, rebuilds the
    ''' login and jumps back to GetFromSQL to try again.
    ''' </summary>
    Public Function gf_CheckVersion4SQL(ByVal filetocheck As String, _
            ByVal ls_ConnectStringForReports As String, ByVal ls_DBPwd As String) As Short


        'Check that filetocheck exists
        On Error GoTo ErrorHandler
        ' The status form is shown only once per process, guarded by gbSQLConnectStatusDispalyed;
        ' later calls skip it.
        If gbSQLConnectStatusDispalyed = False Then
            frmSQLConnStatus.DefInstance.Show()
            frmSQLConnStatus.DefInstance.lblStatus.Text = "Connecting to SQL Server please wait..."
            frmSQLConnStatus.DefInstance.lblStatus.Refresh()
            frmSQLConnStatus.DefInstance.Refresh()
            gbSQLConnectStatusDispalyed = True
        End If
GetFromSQL:


        Dim sqlconn As OleDbConnection
        Dim li_retrycount As Short
        Dim li_Destver As String
        Dim ls_Msg As String
        Dim cmd As New OleDbCommand
        Dim cmd1 As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim ls_Password As String
        Dim ls_encryptednewpass As String
        If cnGlobal.State = ConnectionState.Open Then
            cnGlobal.Close()
        End If
        cnGlobal.ConnectionString = gs_ConnectString
        ' A failed Open jumps to ErrorHandler with the status form still showing; a successful one
        ' closes the form before the query runs.
        cnGlobal.Open()
        frmSQLConnStatus.DefInstance.Close()
        With cmd1
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandText = "SELECT Miscellaneous.VersionNum From Miscellaneous"
            dr = .ExecuteReader

        End With
        Do While dr.Read
            li_Destver = CStr(dr("versionNum"))
            gs_versionNum = CStr(dr("versionNum"))
        Loop

        dr.Close()
        dr = Nothing
        cmd1.Dispose()
        cmd1 = Nothing
        ls_Msg = "BillQuick Agent has detected that the data file: " & vbLf & vbLf
        ls_Msg = ls_Msg & filetocheck & vbLf & vbLf
        ls_Msg = ls_Msg & "needs to be updated to the current version. BillQuick Agent " & vbLf
        ls_Msg = ls_Msg & "can not open this file unless the file is updated. " & vbLf
        ls_Msg = ls_Msg & vbLf
        ls_Msg = ls_Msg & "CAUTION: Archived data will NOT be updated unless it is  " & vbLf
        ls_Msg = ls_Msg & "restored prior to conversion." & vbLf & vbLf
        ls_Msg = ls_Msg & "Would you like to update your data file? " & vbLf
        ls_Msg = ls_Msg & vbLf & vbLf
        ' An empty version is shown as "Unknown" in the message below instead of a blank.
        If Trim(li_Destver) = "" Then
            li_Destver = "Unknown"
        End If
        If Trim(li_Destver) = "9.00" Then
            gf_CheckVersion4SQL = -1
            Exit Function
        End If

        gf_CheckVersion4SQL = 0
        MessageBox.Show("Database indicates version number: " & li_Destver.Trim & vbCrLf & _
                          "You need to convert your Database file to Ver 9.0. Please contact your Software vendor", _
                          "Unknown Version", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        GoTo canceledfromsql

ErrorHandler:
        ' Errors -2147217843 and 5 take the password recovery path. li_retrycount is local and is
        ' not reset by the jump back, so the first four errors raise it to 1..4, and the fifth
        ' sees 4 > 3 and returns the default 0.
        If (Err().Number = -2147217843) Or (Err().Number = 5) Then 'if password is requested but not provided earlier
            'errors that may occur if the password has been changed
            'can also be solved if wrong SQLSAPWD parameter has been stored in registry

            frmSQLConnStatus.DefInstance.Close()
            If li_retrycount > 3 Then
                Exit Function
            Else
                li_retrycount = li_retrycount + 1
                ' Resume clears the active error and continues at label 222 on the next line, so
                ' errors raised after it reach ErrorHandler again.
                Resume 222
222:
                If gf_GetfromReg("Software\BRINOMEX\AG90", "UseWinAuth") <> "0" Then
                    gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";Integrated Security = SSPI;"
                Else
                    ' The password table is read with Windows security or a separate guest login
                    ' rather than the credentials that just failed.
                    gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";User ID=BillQuickGuest;Password=<GUEST_PASSWORD>"
                End If
                sqlconn = New OleDbConnection(gs_ConnectString)

                sqlconn.Open()

                With cmd
                    .Connection = sqlconn
                    .CommandType = CommandType.Text
                    .CommandText = "Select ParamValue from BQSTable where ParamName = 'BQDBPassword';"
                    ls_Password = .ExecuteScalar
                End With
                cmd.Dispose()
                cmd = Nothing
                ' A stored password is decrypted and then encrypted again for the registry; if it
                ' decrypts to empty, the user is asked for it. Either way the encrypted form goes
                ' to SQLsaPwd, the login is rebuilt, and control returns to GetFromSQL.
                If ls_Password <> "" Then
                    gs_DBPassword = Trim(ls_Password)
                    gs_DBPassword = DoDecrypt(gs_DBPassword)
                    ls_encryptednewpass = DoEncrypt(gs_DBPassword)
                    If gs_DBPassword = "" Then

                        gs_DBPassword = InputBox("Please enter password for BillQuickSQL User", "User Password")
                        ls_encryptednewpass = DoEncrypt(gs_DBPassword)
                        gs_DBPassword = DoDecrypt(ls_encryptednewpass)
                    End If

                    Err().Clear()
                    gp_WritetoReg("Software\BRINOMEX\AG90", "SQLsaPwd", ls_encryptednewpass)
                    If gf_GetfromReg("Software\BRINOMEX\AG90", "UseWinAuth") <> "0" Then
                        gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";Integrated Security = SSPI;"
                    Else
                        gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";User ID=BillQuickSQL;Password=" & gs_DBPassword
                    End If

                    GoTo GetFromSQL
                Else
                    ' With no stored password the user is asked, the value is saved and the login
                    ' rebuilt. The function then returns -1 without a version check, which
                    ' gf_CheckValidDB reads as True.
                    gs_DBPassword = InputBox("Please enter password for BillQuickSQL User", "User Password")

                    ls_encryptednewpass = DoEncrypt(gs_DBPassword)
                    gs_DBPassword = DoDecrypt(ls_encryptednewpass)
                    gp_WritetoReg("Software\BRINOMEX\AG90", "SQLsaPwd", ls_encryptednewpass)
                    If gf_GetfromReg("Software\BRINOMEX\AG90", "UseWinAuth") <> "0" Then
                        gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";Integrated Security = SSPI;"
                    Else
                        gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";User ID=BillQuickSQL;Password=" & gs_DBPassword
                    End If

                    Err().Clear()
                    If sqlconn.State = ConnectionState.Open Then sqlconn.Close()
                    frmSQLConnStatus.DefInstance.Close()

                    gf_CheckVersion4SQL = -1 'redispay the SQLwindow
                    Exit Function
                End If
            End If


        End If
        ' Any other error returns 0 after closing the status form. Errors 3356 and -2147467259
        ' show specific messages, -2147217865 closes quietly, and every other number except 3024
        ' shows the generic engine message.
        gf_CheckVersion4SQL = 0
        If Err().Number = 3356 Then
            frmSQLConnStatus.DefInstance.Close()
            ls_Msg = "An error was detected while trying to open the data file." & vbLf
            ls_Msg = ls_Msg & " Seems like the data file is open Exclusively by another user" & vbLf
            ls_Msg = ls_Msg & " Error reported by Data Engine is:" & vbLf
            ls_Msg = ls_Msg & ErrorToString(Err().Number)

            MessageBox.Show(ls_Msg, "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Resume canceledfromsql

        End If
        If Err().Number = -2147467259 Then

            frmSQLConnStatus.DefInstance.Close()
            ls_Msg = "BillQuick Agent can not locate your database on [" & gs_ServerName & "] SQL Server.." & vbLf


            ls_Msg = ls_Msg & "Database Name : " & filetocheck & vbLf

            MessageBox.Show(ls_Msg, "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

            Resume canceledfromsql
        End If
        If Err().Number = -2147217865 Then

            frmSQLConnStatus.DefInstance.Close()
            Resume canceledfromsql
        End If
        If (Err().Number <> 3356) And (Err().Number <> 3024) Then
            frmSQLConnStatus.DefInstance.Close()
            ls_Msg = "BillQuick Agent can not open your database.." & vbLf
            ls_Msg = ls_Msg & " Database Name: " & filetocheck & vbLf
            ls_Msg = ls_Msg & " Error reported by Data Engine is:" & vbLf
            ls_Msg = ls_Msg & ErrorToString(Err().Number) & vbLf
            MessageBox.Show(ls_Msg, "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

            Resume canceledfromsql
        End If
canceledfromsql:
        On Error Resume Next
        frmSQLConnStatus.DefInstance.Close()
        ' Errors are ignored here, so cleanup runs even when dr was never opened.
        If Not dr.IsClosed Then
            dr.Close()
        End If

    End Function

    ''' <summary>
    ''' Key filter for numeric text boxes. Control characters below 32, such as backspace, pass, and
    ''' so do digits 48 to 57; anything else is swallowed by setting Handled. "7" (55) passes, while
    ''' "." (46) and "-" (45) are blocked.
    ''' </summary>
    Public Sub gp_DoNumKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim li_keyascii As Integer
        li_keyascii = AscW(e.KeyChar)

        If li_keyascii < 32 Then
            Exit Sub 'allow control characters
        End If
        If (li_keyascii >= 48 And li_keyascii <= 57) Then ' US
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Seeds the Agent table with a default schedule for the web user whose Misc1 starts with the
    ''' first four characters of gs_ProdCode. Monday to Friday are checked with 8 hours each and
    ''' Sunday and Saturday unchecked, with weekly grace 24 and frequency 2. Errors are reported
    ''' through gp_ExceptionHandler, not thrown.
    ''' </summary>
    Public Sub gp_SaveData()
        Dim cb As OleDbCommandBuilder
        Dim dataR As DataRow
        Dim APUserDS As New DataSet
        Dim ls_SQLAgent As String
        Dim da_APUSer As OleDbDataAdapter
        Dim ls_EmpID As String
        Try
            ls_SQLAgent = " SELECT EmployeeID From WebUsers WHERE Left(Misc1,4)= ?;"
            Dim li_cmd As OleDbCommand
            ' Called before cnGlobal runs the lookup below.
            gp_cnGlobal(True)

            li_cmd = New OleDbCommand(ls_SQLAgent, cnGlobal)
            ' Substring(0, 4) throws when gs_ProdCode has fewer than four characters, and the
            ' Catch reports that.
            li_cmd.Parameters.AddWithValue("@ProdCode", gs_ProdCode.Substring(0, 4))
            Dim count As Object = li_cmd.ExecuteScalar()

            ' Only the first matching EmployeeID is used. With no match, ExecuteScalar gives
            ' Nothing and ToString throws into the Catch, so no row is added.
            ls_EmpID = count.ToString()

            If li_cmd IsNot Nothing Then
                li_cmd.Dispose()
                li_cmd = Nothing

            End If

            If count IsNot Nothing Then
                count = Nothing
            End If

            ' ConAG is reopened only when it is closed. When gs_AgentDir is empty, the adapter
            ' uses ConAG in whatever state it already has.
            If gs_AgentDir <> "" Then

                gs_ConnectAgent = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_AgentDir & ";Jet OLEDB:Database Password=" & gs_DBAPpwd

                If ConAG.State = ConnectionState.Closed Then
                    With ConAG
                        .ConnectionString = gs_ConnectAgent
                        .Open()
                    End With
                End If
            End If

            ' Filling by EmployeeID gives the command builder the table's columns to generate an
            ' INSERT from; the new row is then appended and written by Update.
            ls_SQLAgent = "SELECT * FROM Agent WHERE EmployeeID = ?"

            da_APUSer = New OleDbDataAdapter(ls_SQLAgent, ConAG)
            da_APUSer.SelectCommand.Parameters.AddWithValue("@EmployeeID", ls_EmpID)
            cb = New OleDbCommandBuilder(da_APUSer)
            da_APUSer.Fill(APUserDS, "APUser")


            dataR = APUserDS.Tables("APUser").NewRow()

            dataR("EmployeeID") = ls_EmpID
            dataR("DailyGrace") = CStr(0)
            dataR("WeeklyGrace") = CStr(24)
            dataR("Frequency") = 2
            dataR("chkEmployee") = CheckState.Checked
            dataR("wdSunday") = CheckState.Unchecked
            dataR("HrsOnSun") = CStr(0)
            dataR("wdMonday") = CheckState.Checked
            dataR("HrsOnMon") = CStr(8)
            dataR("wdTuesday") = CheckState.Checked
            dataR("HrsOnTue") = CStr(8)
            dataR("wdWednesday") = CheckState.Checked
            dataR("HrsOnWed") = CStr(8)
            dataR("wdThursday") = CheckState.Checked
            dataR("HrsOnThu") = CStr(8)
            dataR("wdFriday") = CheckState.Checked
            dataR("HrsOnFri") = CStr(8)
            dataR("wdSaturday") = CheckState.Unchecked
            dataR("HrsOnSat") = CStr(8)

            APUserDS.Tables("APUser").Rows.Add(dataR)

            dataR = Nothing
            da_APUSer.Update(APUserDS.Tables("APUser"))

        Catch ex As Exception

            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        Finally
            APUserDS.Dispose()
            APUserDS = Nothing
            cb.Dispose()
            cb = Nothing
            da_APUSer.Dispose()
            da_APUSer = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Probes an Agent database by opening ConAG and counting DailyGrace in the Agent table,
    ''' returning True when both succeed. Failures are matched by message text: a missing file or a
    ''' missing Agent table gets a short message, and anything else goes to gp_ExceptionHandler.
    ''' ConAG is closed on every exit, so callers reopen it themselves.
    ''' </summary>
    Public Function CheckAgentDB(ByVal ls_ConnectAgent As String, Optional ByVal Wizard As Boolean = False) As Boolean

        'Check on connection of the database'
        Dim lo_Cmd As OleDbCommand
        lo_Cmd = New OleDbCommand
        Try
            If ConAG.State = ConnectionState.Open Then
                ConAG.Close()
            End If
            With ConAG
                .ConnectionString = ls_ConnectAgent
                .Open()
            End With


            With lo_Cmd
                .Connection = ConAG
                .CommandType = CommandType.Text
                ' ConvertAgentDBTo2008 relies on this query failing for an Agent table without
                ' DailyGrace to decide that a copied database needs converting.
                .CommandText = "SELECT COUNT(DailyGrace) FROM Agent"
                .ExecuteScalar()

            End With
            CheckAgentDB = True
        Catch ex As Exception
            Dim ls_TerminateNote As String
            ls_TerminateNote = "Application will be terminated!"
            ' In wizard mode the termination note is left out of the messages, since the process
            ' is not ended from there.
            If Wizard = True Then
                ls_TerminateNote = ""

            End If

            ' The comparison uses the exact engine wording for a missing file; different wording
            ' goes to the generic handler branch.
            If ex.Message = "Could not find file '" & gs_AgentDir & "'." Then
                MessageBox.Show("BillQuick Agent could not locate '" & gs_AgentDir & "'." & vbCrLf & ls_TerminateNote, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckAgentDB = False
                Return CheckAgentDB

            ElseIf InStr(ex.Message, "The Microsoft Jet database engine cannot find the input table or query 'Agent'.") Then
                MessageBox.Show("Incorrect Database selected!" & vbCrLf & gs_AgentDir & vbCrLf & ls_TerminateNote, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckAgentDB = False
                Return CheckAgentDB
            Else
                gp_ExceptionHandler(ex, True, "BillQuick Agent 2008")
                CheckAgentDB = False
                Return CheckAgentDB
            End If


        Finally
            If ConAG.State = ConnectionState.Open Then
                ConAG.Close()
            End If
            lo_Cmd.Dispose()
            lo_Cmd = Nothing


        End Try

    End Function
    ''' <summary>
    ''' Fills pobjList1 with included employees (WebUsers rows whose Misc1 starts with the product
    ''' code prefix) and pobjList2 with active employees not already included. The first list is
    ''' then capped at gvi_NumOfPaidUsers. Returns -1 on success, -2 when the first list ends up
    ''' empty, and 0 if the second stage fails. A missing WebUsers table is created empty.
    ''' </summary>
    Public Function gf_CheckWebUserTable(ByRef pobjList1 As ListBox, ByRef pobjList2 As ListBox) As Short
        Dim li_check As Short = 0
        Dim ls_query As String
        Dim li_cmd As OleDbCommand
        Dim li_cntr, li_cntr2 As Short
        Dim li_count As Integer
        Dim LI_errcreate As Boolean
        Dim dr As OleDbDataReader
        Dim ls_Err As String


        Dim ls_empid As String

        'Check if the WebUser Table exists in BillQuick database
        'If Not, create the WebUser Table


        ls_query = "SELECT * FROM WebUsers WHERE Left(Misc1,4)  = ?;"

        ' cnGlobal is opened here only if closed; its connection string must already be set by a
        ' caller such as gf_checkversion4.
        If cnGlobal.State = ConnectionState.Closed Then
            cnGlobal.Open()
        End If
        li_cmd = New OleDbCommand(ls_query, cnGlobal)
        li_cmd.Parameters.AddWithValue("@ProdCode", gs_ProdCode.Substring(0, 4))
        LI_errcreate = False
        Try
            ' ExecuteNonQuery only probes whether the table exists. Error code -2147217865 from it
            ' leads to the table being created.
            li_cmd.ExecuteNonQuery()

        Catch ex As OleDbException


            If ex.ErrorCode = -2147217865 Then
                ls_Err = "CREATE TABLE WebUsers ("
                ls_Err = ls_Err & " EmployeeID VARCHAR(15) NOT NULL,"
                ls_Err = ls_Err & " Misc1 VARCHAR(50) NULL,"
                ls_Err = ls_Err & " Misc2 VARCHAR(50) NULL"
                ls_Err = ls_Err & " );"

                ' The same command object is reused for the CREATE TABLE after its product-code
                ' parameter is removed.
                li_cmd.Parameters.Clear()
                li_cmd.CommandText = ls_Err
                li_cmd.ExecuteNonQuery()

                LI_errcreate = True
            End If


        End Try

        If LI_errcreate = False Then
            Try

                pobjList1.Items.Clear()  'lstIncUsers to clean the list

                ' The probe returned no rows, so the query runs again as a reader to collect the
                ' EmployeeIDs.
                dr = li_cmd.ExecuteReader(CommandBehavior.Default)

                While dr.Read()
                    pobjList1.Items.Add(dr("EmployeeID"))
                End While

                If Not (dr Is Nothing) Then
                    If Not dr.IsClosed Then
                        dr.Close()
                    End If
                    dr = Nothing
                End If

            Catch ex As Exception
                gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
            End Try
        End If
        Try
            pobjList2.Items.Clear() 'lstExUser

            ' The parameter is cleared because the employee query has no placeholders.
            li_cmd.Parameters.Clear()
            li_cmd.CommandText = "SELECT Employee.EmployeeID FROM Employee WHERE (Status='Active' or Status is null) " _
                    & " ORDER BY EmployeeID;"
            Dim li_trial As Object
            li_trial = li_cmd.ExecuteScalar
            If ((li_trial IsNot Nothing) Or (IsDBNull(li_trial) = True)) Then

                dr = li_cmd.ExecuteReader(CommandBehavior.Default)

                While dr.Read()

                    pobjList2.Items.Add(dr("EmployeeID"))

                End While
                If pobjList2.Items.Count > 0 Then
                    ' The first available employee is preselected so a later action has a target.
                    pobjList2.SetSelected(0, True)
                End If

            End If
            If Not (dr Is Nothing) Then
                If Not dr.IsClosed Then
                    dr.Close()
                End If
                dr = Nothing
            End If

            li_cmd.Dispose()

            'Check whether the users in lstincUsers are available in lstexuser list
            'This is in case the users in the WebUser table are made inactive in BillQuick

            For li_cntr = 0 To pobjList1.Items.Count - 1
                ' Each included user is removed from the available list so an employee appears in
                ' only one list; li_count is lowered to follow the shrinking list.
                ls_empid = CStr(pobjList1.Items.Item(li_cntr))
                li_count = pobjList2.Items.Count


                For li_cntr2 = 0 To li_count - 1
                    If li_cntr2 = li_count Then Exit For
                    If CStr(pobjList2.Items(li_cntr2)) = ls_empid Then
                        pobjList2.Items.RemoveAt(li_cntr2)
                        li_count = li_count - 1
                    End If
                Next

            Next

            ' The last entries move out until the paid limit is met: 7 included with 5 paid users
            ' moves the last 2 into the available list.
            While pobjList1.Items.Count > gvi_NumOfPaidUsers
                pobjList2.Items.Add(CStr(pobjList1.Items.Item(pobjList1.Items.Count - 1)))
                pobjList1.Items.RemoveAt(pobjList1.Items.Count - 1)
            End While

            li_check = -1   'ovewrite li_check value

            If pobjList1.Items.Count = 0 Then
                li_check = -2
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try

        Return li_check
    End Function
    ''' <summary>
    ''' Validates a license key against the company name. It reads CoName from Company, calls
    ''' gf_ValidateLicenseKey on the open cnGlobal, and on success updates or inserts the BQLicense
    ''' row for gs_ProdCode with gs_Lickey and gvi_NumOfPaidUsers. An empty key only shows a
    ''' warning.
    ''' </summary>
    Public Sub gf_ValidateLicKey(ByVal pobjStrLicensekey As String)

        Dim ls_comp As String
        Dim ls_query As String

        Dim cmd As OleDb.OleDbCommand
        Dim li_update As Short
        Dim ls_cm As String
        Dim objdatareader As OleDb.OleDbDataReader
        'Compare the validation key with the license table
        ls_comp = Trim(pobjStrLicensekey)

        If ls_comp = "" Then
            MessageBox.Show("Please Enter a Valid License Key.", "BillQuick Agent Licensing", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub

        End If
        ls_query = "SELECT CoName FROM Company;"

        cmd = New OleDb.OleDbCommand(ls_query, cnGlobal)

        Dim count As Object = cmd.ExecuteScalar()
        If ((count IsNot Nothing) Or (IsDBNull(count) = True)) Then

            Try

                ' The reader reads every Company row and keeps the last CoName; appending "" turns
                ' a null into an empty string.
                objdatareader = cmd.ExecuteReader
                While (objdatareader.Read())

                    gs_CoName = CStr(objdatareader("CoName") & "") & ""
                End While
            Catch ex As Exception
                gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
                gs_CoName = ""

            Finally
                If Not objdatareader.IsClosed Then
                    objdatareader.Close()
                    objdatareader = Nothing

                End If

            End Try

        Else
            ' A missing company row only warns; validation still runs with whatever gs_CoName held
            ' before.
            MessageBox.Show("Company Name is blank! Can not validate license key.", "BillQuick Agent Licensing", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If

        li_update = gf_ValidateLicenseKey(cnGlobal, gs_CoName, "AG08", "BillQuick Agent", "2008V900", ls_comp)

        ' li_update is a Short compared with True, which converts to -1, so only -1 counts as
        ' success; 1 would not.
        If li_update = True Then
            'update the license table
            If gl_NumofEmp > gvi_NumOfPaidUsers Then
            End If

            Dim ls_Prod As String
            Dim count1 As Long = 0
            ls_Prod = gs_ProdCode

            ls_query = "SELECT Count(ProductCode) FROM BQLicense WHERE ProductCode = ?;"
            cmd = New OleDb.OleDbCommand(ls_query, cnGlobal)
            cmd.Parameters.AddWithValue("@ProductCode", ls_Prod)
            ' The count decides between update and insert, and the same command is reused with its
            ' parameters cleared.
            count1 = CLng(cmd.ExecuteScalar())
            cmd.Cancel()
            cmd.Parameters.Clear()
            If count1 > 0 Then
                ' OleDb parameters are positional, so they are added in the order of the ? marks,
                ' not matched by name.
                ls_cm = "UPDATE BQLicense SET LicKey = ?, NumofUsers = ?  WHERE ProductCode = ?;"
                cmd.Parameters.AddWithValue("@LicKey", gs_Lickey)
                cmd.Parameters.AddWithValue("@NumofUsers", CStr(gvi_NumOfPaidUsers))
                cmd.Parameters.AddWithValue("@ProductCode", gs_ProdCode)

            ElseIf gs_DataProvider = "JET" Then
                ls_cm = "INSERT INTO BQlicense(ProductCode,lickey,NumofUsers,LastUpdated)" & _
                    " VALUES(?, ?, ?, ?);"
                cmd.Parameters.AddWithValue("@ProductCode", gs_ProdCode)
                cmd.Parameters.AddWithValue("@LicKey", gs_Lickey)
                cmd.Parameters.AddWithValue("@NumofUsers", CInt(gvi_NumOfPaidUsers))
                cmd.Parameters.Add("@LastUpdated", OleDbType.Date).Value = Now

            Else
                ls_cm = "INSERT INTO BQlicense(ProductCode,lickey,NumofUsers,LastUpdated)" & _
                       " VALUES(?, ?, ?, ?);"
                cmd.Parameters.AddWithValue("@ProductCode", gs_ProdCode)
                cmd.Parameters.AddWithValue("@LicKey", gs_Lickey)
                cmd.Parameters.AddWithValue("@NumofUsers", CInt(gvi_NumOfPaidUsers))
                cmd.Parameters.Add("@LastUpdated", OleDbType.Date).Value = Now

            End If

            ' CommandText is set only after the parameters, since the reused command still holds
            ' the count query until here.
            cmd.CommandText = ls_cm
            cmd.ExecuteNonQuery()
            cmd = Nothing

            MessageBox.Show("License Key validated successfully!", "BillQuick Agent Licensing", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("License Key is Invalid!", "BillQuick Agent Licensing", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub

        End If
    End Sub


    ''' <summary>
    ''' Compares the running file version with the one listed in an update text file. Depending on
    ''' the result and MessageOnly, it tells the user, offers the update through frmUpdate, or
    ''' fetches the installer. The list is read from gs_AutoUpdateFolder when AgentUpdate.exe is
    ''' there, otherwise from the web. On Error Resume Next lets every failure continue silently.
    ''' </summary>
    Public Sub gp_GetUpdates(Optional ByVal MessageOnly As Boolean = False)

        On Error Resume Next

        Dim objdatareader As System.IO.StreamReader
        Dim ls_versions() As String
        Dim ls_major, ls_minor, ls_Build As String
        Dim ls_WebTextDoc, ls_WebMajor, ls_WebDownloadLocation, ls_WebMinor As String
        Dim ls_WebBuild, ls_WebDateTime, ls_WhatsNew1, ls_WhatsNew2, ls_WhatsNew3 As String
        Dim ls_WhatsChanged As String
        Dim ls_LogLocation As String
        Dim ls_CurrentVersion As String
        Dim ls_UpgradeVersion As String
        Dim res1 As Int64

        Dim bGetLocal As Boolean = False
        ls_WebTextDoc = ""
        Dim ls_Message As String = ""
        'determine location of update text file
        bGetLocal = False
        If gs_AutoUpdateFolder <> "" Then
            If File.Exists(gs_AutoUpdateFolder & "\AgentUpdate.exe") Then
                objdatareader = New StreamReader(gs_AutoUpdateFolder & "\Agent2008Updates.txt")
                ls_WebTextDoc = objdatareader.ReadToEnd
                objdatareader.Close()
                bGetLocal = True
            Else
                ' The folder has no installer, so the list comes from the web and a copy is saved
                ' in the folder.
                ls_WebTextDoc = gf_GetWebDoc("http://updates.example/UserService/Agent2008Updates.txt")
                ' Create a file to write to.
                Dim sw As StreamWriter = New StreamWriter(gs_AutoUpdateFolder & "\Agent2008Updates.txt")

                sw.Write(ls_WebTextDoc)
                sw.Close()

            End If
        Else
            ls_WebTextDoc = gf_GetWebDoc("http://updates.example/UserService/Agent2008Updates.txt")
            bGetLocal = False
        End If

FunctionReturn:
        ' Line feeds are dropped and the text is split on carriage returns. Only the odd indexes 1
        ' to 23 are read: index 1 is the major version, 3 the minor, 5 the build and 7 the
        ' download location.
        ls_WebTextDoc = ls_WebTextDoc.Replace(vbLf, "")
        ls_versions = ls_WebTextDoc.Split(vbCr)
        If UBound(ls_versions) > 0 Then
            ls_WebMajor = ls_versions(1)
            ls_WebMinor = ls_versions(3)
            ls_WebBuild = ls_versions(5)
            ls_WebDownloadLocation = ls_versions(7)
            ls_WhatsChanged = ls_versions(9)
            ls_UpgradeVersion = ls_versions(11)
            ls_CurrentVersion = ls_versions(13)
            ls_WebDateTime = ls_versions(15)
            ls_LogLocation = ls_versions(17)
            ls_WhatsNew1 = ls_versions(19)
            ls_WhatsNew2 = ls_versions(21)
            ls_WhatsNew3 = ls_versions(23)
        End If

        ' The running version comes from the file version of the executing assembly, read in three
        ' parts.
        ls_major = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMajorPart
        ls_minor = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMinorPart
        ls_Build = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileBuildPart

        ' Versions compare by major, then minor, then build as numbers: 9.0.12 on the list is
        ' newer than a running 9.0.9 because 12 > 9.
        If New Version(CInt(ls_WebMajor), CInt(ls_WebMinor), CInt(ls_WebBuild)) > New Version(CInt(ls_major), CInt(ls_minor), CInt(ls_Build)) Then
            ' A value of "1" at index 9 suppresses the offer even when the listed version is
            ' newer.
            If ls_WhatsChanged <> "1" Then
                ls_WebTextDoc = ""
                ' Without MessageOnly, a local folder copy is installed as AgentUpdate.exe beside
                ' the executable, and RunUpdate is set for main to offer at exit. Otherwise
                ' gf_GetWebDoc downloads the installer with progress.
                If Not MessageOnly Then
                    'Download the program from the website or 
                    'if already downloaded, copy it to the executable folder and restart the program

                    If bGetLocal Then
                        Dim ls_FileSource As String
                        Dim ls_FileDest As String

                        ls_FileSource = gs_AutoUpdateFolder & "\AgentUpdate.exe"
                        ls_FileDest = My.Application.Info.DirectoryPath & "\AgentUpdate.exe"

                        res1 = CopyFile(ls_FileSource, ls_FileDest, 0)
                        ' When the update folder is the application directory the copy is onto
                        ' itself, so success is forced to 1.
                        If gs_AutoUpdateFolder.Equals(My.Application.Info.DirectoryPath) Then
                            res1 = 1
                        End If
                        If res1 Then
                            gf_SaveRegSetting("AG90", "GENERAL", "RunUpdate", "1")
                            MessageBox.Show("Download from Network completed successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        End If
                        Exit Sub
                    Else
                        ls_WebTextDoc = gf_GetWebDoc(ls_WebDownloadLocation, False, "", 0, "", "", "", True)
                        Exit Sub
                    End If

                End If

                ' MessageOnly path: builds an RTF message with both versions and the three
                ' what's-new lines, shows it in a non-modal frmUpdate, and keeps the log location
                ' in the link's Tag.
                ls_UpgradeVersion = ls_WebMajor & "." & ls_WebMinor & "." & ls_WebBuild
                ls_CurrentVersion = ls_major & "." & ls_minor & "." & ls_Build
                ls_Message = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Microsoft Sans Serif;}{\f1\fnil Microsoft Sans Serif;}}"
                ls_Message = ls_Message & "\viewkind4\uc1\pard\b\fs24 There is a free Agent Update available. \b0\fs20 We recommend " & _
                        "that you download it now. Updates are provided to you via Internet by BRINOMEX Software Inc., " & _
                        "based on the most requested features and known problems.\par"
                ls_Message = ls_Message & "\par"
                ls_Message = ls_Message & "Your Current Version is\b\fs24  \fs20 " & ls_CurrentVersion & "\par"
                ls_Message = ls_Message & "\fs24 Upgrade Version available = " & ls_UpgradeVersion & "\b0\i\f1\par"
                ls_Message = ls_Message & "\b\i0\f0\par"
                ls_Message = ls_Message & "\ul Whats New is this Version?\par"
                ls_Message = ls_Message & "\ulnone\b0\fs20 " & ls_WhatsNew1 & "\par"
                ls_Message = ls_Message & "\par"
                ls_Message = ls_Message & "\ulnone\b0\fs20 " & ls_WhatsNew2 & "\par"
                ls_Message = ls_Message & "\par"
                ls_Message = ls_Message & "\ulnone\b0\fs20 " & ls_WhatsNew3 & "\par"
                ls_Message = ls_Message & "\par"
                ls_Message = ls_Message & "\b For detailed list of changes, click on the log file click below.\par"

                ls_Message = ls_Message & "\par"
                ls_Message = ls_Message & "}"
                Dim objUpdate As New frmUpdate
                With objUpdate
                    .txtMessage.Rtf = ls_Message

                    .lblLink.Tag = ls_LogLocation

                    ' Show the form.
                    .Show()
                    .BringToFront()
                End With
            End If
        Else
            ' A local list that is not newer is checked once more against the web list. bGetLocal
            ' is cleared first, so this jump back happens at most once.
            If bGetLocal Then
                ls_WebTextDoc = gf_GetWebDoc("http://updates.example/UserService/Agent2008Updates.txt")
                bGetLocal = False
                GoTo FunctionReturn
            End If
            If Not MessageOnly Then
                MessageBox.Show("You are using the latest version of Agent 2008.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Fetches a URL with a 5-second timeout and an optional proxy, returning the body as text.
    ''' With ShowProgress it streams the body into AgentUpdate.exe and returns "Done". Any exception
    ''' is swallowed and the function returns Nothing.
    ''' </summary>
    Public Function gf_GetWebDoc(ByVal URL As String, Optional ByVal UseProxy As Boolean = False, _
                              Optional ByVal ProxyAddress As String = "", Optional ByVal ProxyPort As Integer = 0, _
                              Optional ByVal UserName As String = "", Optional ByVal PassWord As String = "", _
                              Optional ByVal Domain As String = "", Optional ByVal ShowProgress As Boolean = False) As String

        Dim res As [String]
        Dim rcvBuffer(999) As [Byte]
        Dim BytesRead As Integer
        Try

            'Create a WebRequest object

            Dim myHttpWebRequest As WebRequest = WebRequest.Create(URL)
            ' Create a new WebProxy object.

            Dim myWebProxy As System.Net.WebProxy
            If UseProxy Then
                myWebProxy = New WebProxy(ProxyAddress, ProxyPort)
                ' The proxy credentials include a domain only when one is given.
                If Domain <> "" Then
                    myWebProxy.Credentials = New System.Net.NetworkCredential(UserName, PassWord, Domain)
                    myHttpWebRequest.Proxy = myWebProxy
                Else
                    myWebProxy.Credentials = New System.Net.NetworkCredential(UserName, PassWord)
                    myHttpWebRequest.Proxy = myWebProxy
                End If

            End If
            myHttpWebRequest.Method = "GET"
            myHttpWebRequest.Timeout = 5000


            'Retreive the stream for the requested webite
            Dim myHttpWebresponse As WebResponse = myHttpWebRequest.GetResponse()
            If ShowProgress Then
                ' RunUpdate is cleared before downloading, so an unfinished file is never offered.
                ' It is set again only after the loop completes.
                gf_SaveRegSetting("AG90", "GENERAL", "RunUpdate", "0")
                Dim outStream As FileStream
                ' The file goes to the update folder when that is set and exists, and to AppPath
                ' otherwise.
                If gs_AutoUpdateFolder <> "" Then
                    If IO.Directory.Exists(gs_AutoUpdateFolder) Then
                        outStream = New FileStream(gs_AutoUpdateFolder & "\AgentUpdate.exe", FileMode.Create)
                    Else
                        outStream = New FileStream(AppPath & "\AgentUpdate.exe", FileMode.Create)
                    End If

                Else
                    outStream = New FileStream(AppPath & "\AgentUpdate.exe", FileMode.Create)
                End If
                Dim pagestream As Stream = myHttpWebresponse.GetResponseStream()


                Dim frmMsg As New msgForm
                With frmMsg
                    .cmdCancel.Visible = True
                    .Text2.Text = "Downloading Update:"
                    .Show()
                    .pbProg.Maximum = CInt(myHttpWebresponse.ContentLength)
                    gb_CancelPressed = False
                    Do
                        ' Each pass reads up to 1000 bytes into the 1000-byte buffer; a read of 0
                        ' writes nothing and ends the loop.
                        BytesRead = pagestream.Read(rcvBuffer, 0, 1000)
                        outStream.Write(rcvBuffer, 0, BytesRead)
                        ' Progress is clamped to Maximum. The kb text uses CInt rounding, so 1536
                        ' bytes (1.5 kb) shows as 2kb.
                        If (.pbProg.Value + BytesRead) <= .pbProg.Maximum Then
                            .pbProg.Value = .pbProg.Value + BytesRead
                        Else
                            .pbProg.Value = .pbProg.Maximum
                        End If
                        .txtProg.Text = "Downloading " & CInt(.pbProg.Value / 1024) & "kb of " & CInt(myHttpWebresponse.ContentLength / 1024) & "kb"
                        ' DoEvents keeps the progress form responsive, so gb_CancelPressed can
                        ' change between chunks.
                        Application.DoEvents()
                        If gb_CancelPressed Then
                            gb_CancelPressed = False
                            ' Cancel skips the completion flag and message, but both streams and
                            ' the form are still closed.
                            GoTo CloseDownload

                        End If
                    Loop While BytesRead <> 0
                    .pbProg.Value = .pbProg.Maximum
                    ' With an update folder, the finished file is copied beside the executable,
                    ' and RunUpdate is set only if that copy succeeds.
                    If gs_AutoUpdateFolder <> "" Then
                        If File.Exists(gs_AutoUpdateFolder & "\AgentUpdate.exe") Then
                            Dim ls_FileSource As String
                            Dim ls_FileDest As String
                            Dim ll_Copied As Int64
                            ls_FileSource = gs_AutoUpdateFolder & "\AgentUpdate.exe"
                            ls_FileDest = AppPath & "\AgentUpdate.exe"
                            ll_Copied = CopyFile(ls_FileSource, ls_FileDest, 0)
                            If ll_Copied Then
                                gf_SaveRegSetting("AG90", "GENERAL", "RunUpdate", "1")
                            End If
                        End If
                    Else
                        gf_SaveRegSetting("AG90", "GENERAL", "RunUpdate", "1")
                    End If
                    MsgBox("Download completed successfully!", MsgBoxStyle.Information, "Message")
                End With

CloseDownload:
                pagestream.Close()
                outStream.Close()
                frmMsg.Close()

                frmMsg = Nothing
                res = "Done"
            Else
                ' The body is decoded as UTF-7, so plain ASCII text without "+" characters reads
                ' unchanged.
                Dim myStreamReader As New StreamReader(myHttpWebresponse.GetResponseStream, System.Text.Encoding.UTF7)

                'Read the stream from the current position to the end of the stream
                res = myStreamReader.ReadToEnd()
                myStreamReader.Close()
            End If
            Return res
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Builds an Agent database in the new layout at AppPath\Agent.mdb from an older one. An
    ''' existing Agent.mdb is first renamed aside with a timestamp and the old file copied in; a
    ''' copy that already passes CheckAgentDB is used as it is. Otherwise its Agent table is
    ''' dropped, recreated by gp_NTAgentEmployeeSQL and refilled row by row from the old file. On
    ''' success the ByRef path points at the new file.
    ''' </summary>
    Public Function ConvertAgentDBTo2008(ByRef gs_AgentDir As String) As Boolean

        'Only need to convert field type in Agent table and ADDing a field
        Dim ls_ConnectString, ls_ConvertAgentDir As String
        Dim tempAgent2007dir As String
        tempAgent2007dir = gs_AgentDir
        ls_ConvertAgentDir = AppPath & "\Agent.mdb"

        Try


            If File.Exists(ls_ConvertAgentDir) Then
                Dim fileobj As New FileInfo(ls_ConvertAgentDir)
                Dim newname As String
                ' Month, day, year, hour and minute are joined without separators or padding to
                ' name the set-aside file.
                newname = AppPath & "\Agent" & DateAndTime.Now.Date.Month & DateAndTime.Now.Date.Day & DateAndTime.Now.Date.Year _
                & DateAndTime.Now.TimeOfDay.Hours & DateAndTime.Now.TimeOfDay.Minutes & ".mdb"
                fileobj.MoveTo(newname)
                fileobj = Nothing
                newname = Nothing
            End If
            ' The copy is made only when nothing occupies the target path, which after the rename
            ' above is the usual case.
            If Not File.Exists(ls_ConvertAgentDir) Then File.Copy(tempAgent2007dir, ls_ConvertAgentDir)

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "Error Creating Agent 2008 Database!")

            ConvertAgentDBTo2008 = False
            Exit Function

        Finally
        End Try

        ls_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_ConvertAgentDir & ";Jet OLEDB:Database Password=" & gs_DBAPpwd
        ' When this probe fails, CheckAgentDB shows its own message before the conversion below
        ' goes on.
        If CheckAgentDB(ls_ConnectString) Then
            gs_AgentDir = ls_ConvertAgentDir
            ConvertAgentDBTo2008 = True

            Exit Function
        End If

        Try

            Dim Converter As New ADOX.Catalog
            Dim Command As New ADODB.Command
            Converter.ActiveConnection = ls_ConnectString
            Command.ActiveConnection = Converter.ActiveConnection
            Command.CommandText = "DROP TABLE Agent"
            Command.Execute()
            Command.ActiveConnection = Nothing
            Command = Nothing
            Converter = Nothing

        Catch ex As Exception

            gp_ExceptionHandler(ex, False, "Error Deleting Copied Agent Table!")
            ConvertAgentDBTo2008 = False
            Exit Function
        End Try
        Try

            Dim Converter As New ADOX.Catalog

            Converter.ActiveConnection = ls_ConnectString


            gp_NTAgentEmployeeSQL(Converter)
            Converter = Nothing


        Catch ex As Exception

            gp_ExceptionHandler(ex, False, "Error Creating New Agent Table!")
            ConvertAgentDBTo2008 = False

            Exit Function
        End Try
        Try

            Dim ls_AgentconnectstringOLD As String
            Dim Oldadpagent As OleDbConnection
            Dim AgentData As DataTable
            Dim li_cntr As Integer
            Dim NewAgentAdp As OleDbConnection
            Dim ls_nme2, ls_Freq, ls_Id, ls_DGrace, ls_SQLAgentCom As String, ls_WGrace As String
            Dim ls_wkdSun, ls_wkdMon, ls_wkdTue, ls_wkdWed, ls_wkdThu, ls_wkdFri, ls_wkdSat As String
            Dim ls_SunHr, ls_MonHr, ls_TueHr, ls_WedHr, ls_ThuHr, ls_FriHr, ls_SatHr As String
            Dim ls_MinHr As String
            Dim Agentcmd As OleDbCommand

            ' Rows are read from the original older file, not from the copy whose Agent table was
            ' just replaced.
            ls_AgentconnectstringOLD = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & tempAgent2007dir & ";Jet OLEDB:Database Password=" & gs_DBAPpwd


            Oldadpagent = New OleDbConnection
            With Oldadpagent
                .ConnectionString = ls_AgentconnectstringOLD
                .Open()
            End With
            ' gf_GetDataTable returns Nothing on error; the new empty table is then kept and the
            ' conversion still counts as successful.
            AgentData = gf_GetDataTable("SELECT * FROM Agent", Oldadpagent)
            If AgentData Is Nothing Then
                gs_AgentDir = ls_ConvertAgentDir
                ConvertAgentDBTo2008 = True
                Exit Function
            End If

            NewAgentAdp = New OleDbConnection
            With NewAgentAdp
                .ConnectionString = ls_ConnectString
                .Open()
            End With
            For li_cntr = 0 To AgentData.Rows.Count - 1
                ls_DGrace = "0"
                ls_WGrace = "0"
                ls_SunHr = "0"
                ls_MonHr = "0"
                ls_TueHr = "0"
                ls_WedHr = "0"
                ls_ThuHr = "0"
                ls_FriHr = "0"
                ls_SatHr = "0"

                ls_Id = AgentData.Rows(li_cntr).Item("EmployeeID") & ""
                ls_wkdSun = AgentData.Rows(li_cntr).Item("wdSunday") & ""
                ls_wkdMon = AgentData.Rows(li_cntr).Item("wdMonday") & ""
                ls_wkdTue = AgentData.Rows(li_cntr).Item("wdTuesday") & ""
                ls_wkdWed = AgentData.Rows(li_cntr).Item("wdWednesday") & ""
                ls_wkdThu = AgentData.Rows(li_cntr).Item("wdThursday") & ""
                ls_wkdFri = AgentData.Rows(li_cntr).Item("wdFriday") & ""
                ls_wkdSat = AgentData.Rows(li_cntr).Item("wdSaturday") & ""
                ls_MinHr = AgentData.Rows(li_cntr).Item("MinHrs") & ""
                ls_Freq = AgentData.Rows(li_cntr).Item("Frequency") & ""


                ' Frequency 1 puts the old GracePeriod into DailyGrace. Any other frequency puts
                ' it into WeeklyGrace and spreads MinHrs evenly over the checked days: MinHrs 40
                ' with five days checked gives 8 per checked day.
                If ls_Freq = "1" Then
                    ls_DGrace = AgentData.Rows(li_cntr).Item("GracePeriod") & ""

                Else
                    ls_WGrace = AgentData.Rows(li_cntr).Item("GracePeriod") & ""
                    Dim ls_TempDay As Short
                    ls_TempDay = 0
                    If ls_wkdSun = "1" Then
                        ls_TempDay = ls_TempDay + 1
                    End If

                    If ls_wkdMon = "1" Then
                        ls_TempDay = ls_TempDay + 1
                    End If
                    If ls_wkdTue = "1" Then
                        ls_TempDay = ls_TempDay + 1
                    End If
                    If ls_wkdWed = "1" Then
                        ls_TempDay = ls_TempDay + 1
                    End If
                    If ls_wkdThu = "1" Then
                        ls_TempDay = ls_TempDay + 1
                    End If
                    If ls_wkdFri = "1" Then
                        ls_TempDay = ls_TempDay + 1
                    End If
                    If ls_wkdSat = "1" Then
                        ls_TempDay = ls_TempDay + 1
                    End If
                    Dim ls_labor As Double = Double.Parse(ls_MinHr) / ls_TempDay
                    ls_MinHr = ls_labor.ToString
                End If

                ' Only checked days receive the hours; unchecked days keep the "0" set at the top
                ' of the loop.
                If ls_wkdSun = "1" Then
                    ls_SunHr = ls_MinHr
                End If


                If ls_wkdMon = "1" Then
                    ls_MonHr = ls_MinHr
                End If


                If ls_wkdTue = "1" Then
                    ls_TueHr = ls_MinHr
                End If


                If ls_wkdWed = "1" Then
                    ls_WedHr = ls_MinHr
                End If

                If ls_wkdThu = "1" Then
                    ls_ThuHr = ls_MinHr
                End If

                If ls_wkdFri = "1" Then
                    ls_FriHr = ls_MinHr
                End If


                If ls_wkdSat = "1" Then

                    ls_SatHr = ls_MinHr
                End If

                ls_nme2 = AgentData.Rows(li_cntr).Item("chkEmployee") & ""


                ' Only EmployeeID is passed as a parameter. The other values are pasted into the
                ' SQL as literals, so they have to be numeric text.
                ls_SQLAgentCom = "INSERT INTO Agent(EmployeeID,Frequency,DailyGrace,WeeklyGrace," & _
                            "wdSunday,wdMonday,wdTuesday,wdWednesday,wdThursday,wdFriday,wdSaturday," & _
                            "HrsOnSun,HrsOnMon,HrsOnTue,HrsOnWed,HrsOnThu,HrsOnFri,HrsOnSat," & _
                            "chkEmployee)" & _
                            " VALUES(" & _
                            "?," & ls_Freq & "," & ls_DGrace & "," & ls_WGrace & "," & _
                             ls_wkdSun & "," & ls_wkdMon & "," & ls_wkdTue & "," & ls_wkdWed & "," & ls_wkdThu & "," & ls_wkdFri & "," & ls_wkdSat & "," & _
                             ls_SunHr & "," & ls_MonHr & "," & ls_TueHr & "," & ls_WedHr & "," & ls_ThuHr & "," & ls_FriHr & "," & ls_SatHr & "," & _
                             ls_nme2 & ")"

                Agentcmd = New OleDbCommand
                With Agentcmd
                    .Connection = NewAgentAdp
                    .CommandType = CommandType.Text
                    .CommandText = ls_SQLAgentCom
                    .Parameters.AddWithValue("@EmployeeID", ls_Id)
                End With
                ' A failed INSERT for one row is ignored, and the loop moves on to the next
                ' employee.
                Try
                    Agentcmd.ExecuteNonQuery()
                Catch ex As Exception

                Finally
                    Agentcmd = Nothing
                End Try
            Next

            gs_AgentDir = ls_ConvertAgentDir
            ConvertAgentDBTo2008 = True
            Exit Function

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "Error Creating New Agent Table!")
            ConvertAgentDBTo2008 = False
            Exit Function
        Finally
            ' Runs on every exit from this block and restores the default cursor that main set to
            ' wait at startup.
            System.Windows.Forms.Application.DoEvents()
            Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try


    End Function
    ''' <summary>
    ''' Runs a SELECT on the caller's open connection and returns the filled table, or Nothing on
    ''' any error. The command and adapter are disposed in Finally, and the connection is left open
    ''' for the caller to close.
    ''' </summary>
    Public Function gf_GetDataTable(ByVal pSQL As String, ByRef pConn As System.Data.OleDb.OleDbConnection) As System.Data.DataTable
        Dim loCmd As System.Data.OleDb.OleDbCommand
        Dim loDataTable As System.Data.DataTable
        Dim loDataAdapter As System.Data.OleDb.OleDbDataAdapter
        Try

            loCmd = New System.Data.OleDb.OleDbCommand()

            With loCmd
                .CommandType = CommandType.Text
                .Connection = pConn
                .CommandText = pSQL
            End With
            loDataTable = New System.Data.DataTable
            loDataAdapter = New System.Data.OleDb.OleDbDataAdapter(loCmd)
            loDataAdapter.Fill(loDataTable)
            Return loDataTable

        Catch

        Finally
            loDataAdapter.Dispose()
            loCmd.Dispose()
        End Try

    End Function

End Module
