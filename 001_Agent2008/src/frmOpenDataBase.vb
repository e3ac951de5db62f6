''' <summary>
''' Lets the user choose and open the database the agent works against. It is either a SQL Server
''' catalog picked from a server, or a Jet database file picked through a file dialog. On load the
''' form loads the report engine libraries, restores its window layout and connection fields from
''' the AG90 registry key, opens the agent connection and builds the empty notification tables that
''' other code fills. Dropping down the database list checks the server's version through SQL-DMO,
''' then lists only the catalogs that contain a BQSTable table. OK writes the provider, server,
''' credentials and catalog back to the registry, builds the global connection string, checks
''' version and licensing, then opens the global connection and closes the form.
''' </summary>
Public Class frmOpenDataBase

    ''' <summary>
    ''' Set to 0 when Load starts and to -1 (True in VB) once the registry-driven setup has
    ''' finished.
    ''' </summary>
    Private fi_formLoadCompleted As Short
    ''' <summary>
    ''' Module handles returned by LoadLibrary for the two report engine DLLs; they stay 0 when
    ''' loading fails, and the Jet file path frees only the non-zero ones.
    ''' </summary>
    Private hCRPEMod, hCRWRAPMod As Long

    ''' <summary>
    ''' Creates the form lazily, and again whenever the previous instance has been disposed, so
    ''' callers always get a usable form; the setter replaces the shared instance outright.
    ''' </summary>
    Public Shared Property DefInstance() As frmOpenDataBase
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmOpenDataBase()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmOpenDataBase)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Shared backing instance for DefInstance.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmOpenDataBase
    ''' <summary>
    ''' True only while DefInstance is constructing a new form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

#Region "Open Database"
    'Open Database
    Private Sub frmOpenDataBase_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim ls_Password As String = Nothing
        Dim lssql As String

        Try

            ' Raises the global flag that marks the agent as loading.
            GenDeclerations.gb_AgentLoad = True

            Dim lCrpeDir As String

            ' Any failure while loading the report engine is swallowed, so the form still opens
            ' without reporting.
            Try
                lCrpeDir = Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles)
                hCRPEMod = LoadLibrary(lCrpeDir & "\Crystal Decisions\2.0\bin\crpe32.dll")
                hCRWRAPMod = LoadLibrary(lCrpeDir & "\Crystal Decisions\2.0\bin\crwrap32.dll")
                PEOpenEngine()
            Catch ex As Exception
            End Try

            fi_formLoadCompleted = 0

            ' For SQL this value is replaced again below by gs_ServerName.
            txtServerName.Text = gf_GetfromReg("software\BRINOMEX\AG90", "SERVERNAME")

            If UCase(gs_DataProvider) = "SQL" Then
                cmbDatabase.Text = gf_GetfromReg("software\BRINOMEX\AG90", "Database")
            End If

            ' Writes whatever the credential boxes hold when Load runs, and stores the password
            ' only in its DoEncrypt form.
            If txtSQLUserID.Text.Trim <> "" Then gp_WritetoReg("software\BRINOMEX\AG90", "SQLsaID", txtSQLUserID.Text.Trim & "")
            If txtSQLUserPwd.Text.Trim <> "" Then gp_WritetoReg("software\BRINOMEX\AG90", "SQLsaPwd", DoEncrypt(txtSQLUserPwd.Text.Trim) & "")
            'TopLevel Form
            If gf_GetRegSetting("AG90", Me.Name, "State", "0") <> "2" Then
                ' Each default is the current value, so a missing key keeps the designer
                ' placement; the string result is converted implicitly to an integer.
                Me.Top = gf_GetRegSetting("AG90", Me.Name, "Top", CStr(Me.Top))
                Me.Left = gf_GetRegSetting("AG90", Me.Name, "Left", CStr(Me.Left))
                Me.Width = gf_GetRegSetting("AG90", Me.Name, "Width", CStr(Me.Width))
                Me.Height = gf_GetRegSetting("AG90", Me.Name, "Height", CStr(Me.Height))
                Application.DoEvents()
            Else
                Me.WindowState = FormWindowState.Maximized
            End If

            If CDbl(gf_GetRegSetting("AG90", "GENERAL", "SendAutoEmail", "0")) = 1 Then
            End If

            If UCase(gs_DataProvider) = "SQL" Then

                'Get DBpwd
                ls_Password = gf_GetfromReg("software\BRINOMEX\AG90", "SQLsaPwd")
                ' Appending "" ensures the password box gets a string even if decryption yields
                ' Nothing.
                ls_Password = DoDecrypt(ls_Password) & ""

                txtSQLUserPwd.Text = ls_Password
                txtSQLUserID.Text = gf_GetfromReg("software\BRINOMEX\AG90", "SQLsaID")
                ' Values already in the globals take priority over the registry; in SQL mode
                ' gs_DBDir holds the catalog name.
                txtServerName.Text = gs_ServerName
                cmbDatabase.Text = gs_DBDir
                ' Added to the list so the current catalog can be selected without dropping the
                ' list down.
                cmbDatabase.Items.Add(gs_DBDir)

                ' Falls back to the BQ90 key only when the AG90 values left the fields empty.
                If cmbDatabase.Text = "" Then cmbDatabase.Text = gf_GetfromReg("software\BRINOMEX\BQ90", "InitialCatalog")
                If txtServerName.Text = "" Then txtServerName.Text = gf_GetfromReg("software\BRINOMEX\BQ90", "DataSource")

                ' Val turns a missing or non-numeric value into 0, which is Unchecked; 1 is
                ' Checked.
                chkUseWinAuth.CheckState = CType(CInt(Val(gf_GetfromReg("Software\BRINOMEX\AG90", "UseWinAuth"))), CheckState)
            End If


            ' With no database name, Load returns here, before the agent connection is opened and
            ' before the form is shown.
            If UCase(gs_DataProvider) = "SQL" Then
                lssql = MyTrim(cmbDatabase.Text)
                If lssql = "" Then
                    MessageBox.Show("Please select the BillQuick Database File.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
            Else
                lssql = MyTrim(gs_DBDir)
                If lssql = "" Then
                    MessageBox.Show("Please select the BillQuick Database File.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
            End If


            'Open connection to Agent database
            If ConAG.State = ConnectionState.Open Then
                Call ConAG.Close()
            End If

            With ConAG
                .ConnectionString = gs_ConnectAgent
                .Open()
            End With

            'Jet Database
            If UCase(gs_DataProvider) = "JET" Then

                If gs_DBDir = "" Then Return

                'JET
                gs_DBName = Trim(Dir(gs_DBDir))
                gs_DBName = MyTrim(gs_DBName)
                gs_Directory = Strings.Left(gs_DBDir, Len(Trim(gs_DBDir)) - Len(Trim(gs_DBName)))
                gs_SettingsPath = gs_Directory & Strings.Left(Trim(gs_DBName), Len(Trim(gs_DBName)) - 3) & "BQS"
            End If


            gs_WeekDay = gf_GetSettings("WEEK", "WEEKBEGINDAY")

            Application.DoEvents()
            ' Only the exact value "MAPI" selects MAPI; empty or any other value means SMTP.
            If gf_GetRegSetting("AG90", "GENERAL", "EmailUsing", "") = "MAPI" Then
                gs_EmailUsing = "MAPI"
            Else
                gs_EmailUsing = "SMTP"
            End If


            If gf_GetfromReg1("Software\Microsoft\Windows\CurrentVersion\Run", "AG90") = "" Then
            End If

            If gf_GetRegSetting("AG90", "GENERAL", "SkipWarning", "1") = 1 Then
            End If

            If gf_GetRegSetting("AG90", "GENERAL", "Auto_Update", "0") = 1 Then
            End If

            If gf_GetRegSetting("AG90", "GENERAL", "chkAutoUpdateLoc", "0") = 1 Then
            End If

            Application.DoEvents()


            fi_formLoadCompleted = CShort(-1)

            ' A missing key yields the 01/01/1900 default.
            gs_LastTmrProcCall = gf_GetRegSetting("AG90", Me.Name, "LastTmrProcCall", "01/01/1900")

            Try
                ' A stored value dated before the first day of the current month is cleared and
                ' becomes the 01/01/1900 default below.
                If DateValue(gs_LastTmrProcCall) < DateSerial(Now.Year, Now.Month, 1) Then
                    gs_LastTmrProcCall = ""
                End If
            Catch ex As Exception
                ' Runs when DateValue cannot parse the stored text. The parts split on "/" are
                ' read as month, day and year, rebuilt with DateSerial and reformatted in the
                ' current short date format. Any failure in that parse falls back to the default.
                Try
                    Dim lastDate() As String
                    lastDate = gs_LastTmrProcCall.Split("/")
                    Dim lastDate1 As Date

                    lastDate1 = DateSerial(Int32.Parse(lastDate(2)), Int32.Parse(lastDate(0)), Int32.Parse(lastDate(1))).ToShortDateString
                    gs_LastTmrProcCall = FormatDateTime(lastDate1, DateFormat.ShortDate)
                Catch ex4 As Exception
                    gs_LastTmrProcCall = "01/01/1900"
                End Try
            End Try

            ' Also turns a value cleared above into the default date.
            If gs_LastTmrProcCall.Trim = "" Then gs_LastTmrProcCall = "01/01/1900"

            ' The form becomes visible before the notification tables below exist.
            Me.Visible = True
            Application.DoEvents()

            'Agent Notification Message
            Daily_AgentMsg = New DataTable("f_AgentMsg")
            Daily_AgentMsg.Columns.Add("EmpLName", System.Type.GetType("System.String"))
            Daily_AgentMsg.Columns.Add("EmpFName", System.Type.GetType("System.String"))
            Daily_AgentMsg.Columns.Add("Status", System.Type.GetType("System.String"))
            Daily_AgentMsg.Columns.Add("EmployeeID", System.Type.GetType("System.String"))
            Daily_AgentMsg.Columns.Add("Frequency", System.Type.GetType("System.String"))
            Daily_AgentMsg.Columns.Add("EmpEmail", System.Type.GetType("System.String"))
            Daily_AgentMsg.Columns.Add("IsSub", System.Type.GetType("System.String"))

            Weekly_AgentMsg = New DataTable("f_AgentMsg")
            Weekly_AgentMsg.Columns.Add("EmpLName", System.Type.GetType("System.String"))
            Weekly_AgentMsg.Columns.Add("EmpFName", System.Type.GetType("System.String"))
            Weekly_AgentMsg.Columns.Add("Status", System.Type.GetType("System.String"))
            Weekly_AgentMsg.Columns.Add("EmployeeID", System.Type.GetType("System.String"))
            Weekly_AgentMsg.Columns.Add("Frequency", System.Type.GetType("System.String"))
            Weekly_AgentMsg.Columns.Add("EmpEmail", System.Type.GetType("System.String"))
            Weekly_AgentMsg.Columns.Add("IsSub", System.Type.GetType("System.String"))

            ' Empty table of agent users, keyed by EmployeeID, with every column typed as string.
            gtb_AgentUser = New DataTable("f_AgentUser")
            gtb_AgentUser.Columns.Add("EmployeeID", System.Type.GetType("System.String"))
            gtb_AgentUser.Columns.Add("AgentUser", System.Type.GetType("System.String"))
            gtb_AgentUser.Columns.Add("EmpLName", System.Type.GetType("System.String"))
            gtb_AgentUser.Columns.Add("EmpFName", System.Type.GetType("System.String"))
            gtb_AgentUser.Columns.Add("IsSub", System.Type.GetType("System.String"))

            Me.Show()
        Catch ex As Exception
            If (ex.Message = "Could not find file '" & gs_AgentDir & "'.") Then
                gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
            Else
                gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
            End If
        Finally
            ' Runs on every exit, including the early Returns, so the wait cursor never stays on.
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Saves the current provider and database path so they can be restored if the chosen file
    ''' fails validation. An empty dialog result exits at once.
    ''' </summary>
    Private Sub cmdBQDatafile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim ls_DBDirOld, ls_DProOld As String
        Dim ls_AppPathOld As String

        Try
            ls_DBDirOld = gs_DBDir
            ls_DProOld = gs_DataProvider
            ls_AppPathOld = AppPath

            gs_DataProvider = "JET"
            gs_DBDir = Trim(gf_OpenFile(1, ls_AppPathOld, "Open BillQuick Agent Database"))
            If gs_DBDir = "" Then Exit Sub

            gs_DataProvider = "JET"

            ' For a valid file, the temporary user is logged off and the remembered login is
            ' cleared. The Jet settings are then recorded in the registry, and this form is closed
            ' before the login dialog opens modally.
            If gf_CheckValidDB(gs_DBDir, False, "") Then
                'Logoff User
                If gf_UserLog((gs_TempUserID), "LOGOFF") Then
                End If
                ' Remember the USERID
                frmLogin.chkremember.CheckState = CheckState.Unchecked
                gp_WritetoReg("software\BRINOMEX\AG90", "Database", gs_DBDir)
                gp_WritetoReg("Software\BRINOMEX\AG90", "DataProvider", "JET")
                gp_WritetoReg("software\BRINOMEX\AG90", "CHKSQLSERVER", "0")
                gp_WritetoReg("software\BRINOMEX\AG90", "SERVERTYPE", "Standard")

                Me.Close()
                ' The print engine is closed before its DLLs are freed, and only handles that were
                ' actually loaded are freed.
                PECloseEngine()
                If hCRPEMod <> 0 Then Call FreeLibrary(hCRPEMod)
                If hCRWRAPMod <> 0 Then Call FreeLibrary(hCRWRAPMod)

                frmLogin.ShowDialog()
            Else
                ' An invalid file restores the provider and path saved at the start.
                gs_DataProvider = ls_DProOld
                gs_DBDir = ls_DBDirOld
                Application.DoEvents()
            End If
            ' Reached after either branch, but not when the dialog was cancelled.
            gb_settings = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try

    End Sub

    ''' <summary>
    ''' On Error Resume Next lets every failing statement continue, so a failed connection shows up
    ''' only as a zero version or an empty result below.
    ''' </summary>
    Private Sub cmbDatabase_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDatabase.DropDown

        On Error Resume Next
        Dim intLoop As Short
        Dim conDBbackend As System.Data.OleDb.OleDbConnection
        Dim oDBTbl As Data.DataTable
        Dim oTblName As Data.DataTable
        Dim ls_DBName As String

        Dim li_Version As Integer


        Dim mySQLServer As SQLDMO.SQLServer
        Dim ls_Userid, ls_Password As String
        Dim ls_sqlServer As String

        ls_sqlServer = Trim(txtServerName.Text)
        gs_ServerName = Trim(ls_sqlServer)
        ' Uses the decrypted registry password. With nothing stored and SQL authentication
        ' selected, a fixed fallback password is used instead.
        gs_DBpwd = gf_GetfromReg("Software\BRINOMEX\AG90", "SQLsaPwd")
        If gs_DBpwd = "" Then
            If chkUseWinAuth.CheckState = CheckState.Unchecked Then ls_Password = "admin"
        Else
            ls_Password = DoDecrypt(gs_DBpwd)
        End If

        Application.DoEvents()
        ' A blank server name stops here, before any SQL-DMO object is created.
        If ls_sqlServer = "" Then
            MessageBox.Show("Server Name cannot be blank.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtServerName.Select()
            Exit Sub
        End If

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        mySQLServer = New SQLDMO.SQLServer

        ' Windows authentication uses LoginSecure. Otherwise a fixed login name is sent with the
        ' password resolved above, not the user ID typed in the form.
        If chkUseWinAuth.Checked Then
            mySQLServer.LoginSecure = True
            mySQLServer.Connect(ls_sqlServer) 'To connect to server with integrated/Window Auth
        Else
            mySQLServer.Connect(ls_sqlServer, "BillQuickSQL", ls_Password) 'To connect to server with SQL Server Security, it need secondPasword argument
        End If

        'If there is error connecting using SQL Security then try the guest account
        li_Version = mySQLServer.VersionMajor

        ' When the first attempt left the version at 0, a second attempt is made with the guest
        ' login.
        If li_Version = 0 Then
            mySQLServer.Connect(ls_sqlServer, "BillQuickGuest", "Guest") 'To connect to server with SQL Server Security, it need secondPasword argument
            li_Version = mySQLServer.VersionMajor
        End If

        ' Version 0 means neither login worked, and a major version below 7 is refused. Both cases
        ' clear the list and its text, so version 8, for example, passes.
        If li_Version = 0 Then
            MessageBox.Show("Unable to access SQL Server.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Cursor.Current = System.Windows.Forms.Cursors.Default
            mySQLServer.Close() 'Close the connection
            mySQLServer = Nothing

            If cmbDatabase.Items.Count > 0 Then
                cmbDatabase.Items.Clear()
                cmbDatabase.Text = ""
            End If
            Exit Sub
        ElseIf li_Version < 7 Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            mySQLServer.Close() 'Close the connection
            mySQLServer = Nothing
            MessageBox.Show("You need SQL version 7.0 or better.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
            If cmbDatabase.Items.Count > 0 Then
                cmbDatabase.Items.Clear()
                cmbDatabase.Text = ""
            End If
            Exit Sub
        End If

        mySQLServer.Close() 'Close the connection
        mySQLServer = Nothing

        ' Catalogs are listed over a separate OLE DB connection with an empty Initial Catalog. For
        ' SQL authentication it uses the credentials typed in the form.
        conDBbackend = New OleDb.OleDbConnection

        On Error Resume Next

        If chkUseWinAuth.Checked Then
            conDBbackend.ConnectionString = "Provider=SQLOLEDB;Data Source=" & txtServerName.Text.Trim() & ";Initial Catalog=;Integrated Security = SSPI;"
        Else
            conDBbackend.ConnectionString = gf_SQLLoginConnectString(txtServerName.Text.Trim(), txtSQLUserID.Text.Trim(), txtSQLUserPwd.Text.Trim())
        End If

        conDBbackend.Open()

        ' A single Nothing restriction returns every catalog on the server.
        oDBTbl = conDBbackend.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Catalogs, New Object() {Nothing})

        cmbDatabase.Items.Clear()
        For intLoop = 0 To oDBTbl.Rows.Count - 1
            ls_DBName = oDBTbl.Rows(intLoop)("CATALOG_NAME").ToString
            ls_DBName = ls_DBName.ToUpper
            ' Names are compared in upper case. Names ending in ARK, and the listed system and
            ' sample databases, are skipped; for example, MASTER is skipped and FIRMDATA goes on
            ' to the table check.
            If ls_DBName.Substring(ls_DBName.Length - 3) <> "ARK" And ls_DBName <> "MASTER" And ls_DBName <> "MSDB" And ls_DBName <> "MODEL" And ls_DBName <> "PUBS" And ls_DBName <> "NORTHWIND" Then

                ' Restricts the Tables schema to this catalog and the table name BQSTable, in any
                ' schema and of any type. A catalog is listed under its original casing only when
                ' that table exists.
                oTblName = conDBbackend.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Tables, New Object() {ls_DBName, Nothing, "BQSTable", Nothing})
                If oTblName.Rows.Count > 0 Then
                    cmbDatabase.Items.Add(oDBTbl.Rows(intLoop)("CATALOG_NAME").ToString)
                End If
                oTblName = Nothing
            End If
        Next
        oDBTbl = Nothing

        conDBbackend.Close()
        conDBbackend = Nothing


        Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

        If Err.Number = -2147165949 Then
            MessageBox.Show("You must upgrade your SQL Enterprise Manager and SQL-DMO (SQLOLE)." & vbNewLine & " to SQL Server 2000 (SQLDMO) to connect to this server.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If Err.Number = -2147221504 Then
            MessageBox.Show("BillQuick Agent can not find the specified SQL server!" & vbNewLine & "Please enter a valid server name and try again.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If Err.Number = -2147203048 Then
            MessageBox.Show("SQL Server Login failed for user '" & ls_Userid & "'. Incorrect UserID or Password.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If Err.Number = -2147220588 Then
            Resume Next
        End If

    End Sub


    ''' <summary>
    ''' With Windows authentication the user ID and password boxes become read-only, though their
    ''' text is kept.
    ''' </summary>
    Private Sub chkUseWinAuth_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseWinAuth.CheckedChanged
        If chkUseWinAuth.Checked Then
            txtSQLUserID.ReadOnly = True
            txtSQLUserPwd.ReadOnly = True
        Else
            txtSQLUserID.ReadOnly = False
            txtSQLUserPwd.ReadOnly = False
        End If
    End Sub
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Try
            Dim lb_TableExist As Boolean
            Dim ls_Sql, ls_KeyVal As String
            Dim lcmCommand As OleDb.OleDbCommand

            Cursor = Cursors.WaitCursor

            ' The SQL provider and authentication choice are written before any validation, so
            ' they persist even when later checks stop the click.
            gp_WritetoReg("software\BRINOMEX\AG90", "CHKSQLSERVER", "1")

            gp_WritetoReg("Software\BRINOMEX\AG90", "DataProvider", "SQL")

            ' Stores the CheckState value itself, 0 or 1 for the check box states in use.
            gp_WritetoReg("software\BRINOMEX\AG90", "UseWinAuth", chkUseWinAuth.CheckState)

            gs_DataProvider = "SQL"
            gs_ServerName = Trim(txtServerName.Text)

            gs_InitialCatalog = Trim(cmbDatabase.Text)

            gs_DBUserid = gf_GetfromReg("software\BRINOMEX\AG90", "SQLsaID")

            ' Only the SQL-authentication branch saves the server name and credentials, with the
            ' password stored encrypted.
            If chkUseWinAuth.Checked Then
                gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";Integrated Security = SSPI;"
            Else
                gs_ConnectString = "Provider=SQLOLEDB;Data Source=" & gs_ServerName & ";Initial Catalog=" & gs_InitialCatalog & ";User ID=" & txtSQLUserID.Text.Trim() & ";Password=" & txtSQLUserPwd.Text.Trim()

                gp_WritetoReg("software\BRINOMEX\AG90", "SERVERNAME", txtServerName.Text.Trim() & "")
                gp_WritetoReg("software\BRINOMEX\AG90", "SQLsaID", txtSQLUserID.Text.Trim() & "")
                gp_WritetoReg("software\BRINOMEX\AG90", "SQLsaPwd", DoEncrypt(txtSQLUserPwd.Text.Trim()) & "")
            End If

            Dim lsDBDir = MyTrim(cmbDatabase.Text)

            ' An empty catalog stops here, before the Database registry value is written.
            If lsDBDir = "" Then
                MessageBox.Show("Select the BillQuick Database File.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Cursor = Cursors.Default
                Exit Sub
            End If
            gp_WritetoReg("software\BRINOMEX\AG90", "Database", cmbDatabase.Text.Trim() & "")

            ' Reads back the password just stored under SQL authentication; with Windows
            ' authentication and nothing stored, a fixed fallback password is used.
            gs_DBpwd = gf_GetfromReg("Software\BRINOMEX\AG90", "SQLsaPwd")
            If gs_DBpwd = "" Then
                If chkUseWinAuth.CheckState = CheckState.Checked Then
                    gs_DBpwd = "admin"
                End If
            Else
                gs_DBpwd = DoDecrypt(gs_DBpwd)
            End If

            'Check Version
            lb_TableExist = gf_CheckVersion4SQL(lsDBDir, gs_ConnectString, gs_DBpwd)

            ' A failed version check leaves the form open for another choice.
            If lb_TableExist = False Then
                MessageBox.Show("The BillQuick Database file could not be loaded!" & vbNewLine & "If the SQL Server is running, then the database file" & vbNewLine & "may be of incorrect version or corrupted.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Cursor = Cursors.Default
                Exit Sub
            End If


            Cursor = Cursors.Default

            ' Cleared first, so only a training or demo time-lock result marks this run as an
            ' evaluation copy.
            gi_EvalCopy = False

            If (gf_CheckLicensing(cnGlobal, gs_CoName, "AG08", "BillQuick Agent", "2008V900") = True) Then
            End If

            ' The splash screen stops being topmost while the time-lock check and its message
            ' boxes run, then is restored.
            objSplash.TopMost = False
            ' A result of 0 or less continues unchanged. 999 or 1000 switches to the Enterprise
            ' evaluation settings, and any other positive value ends the whole application through
            ' End.
            Dim lvalidateResult As Integer = gf_CheckTimeLock(gs_CoName, gs_ProdCode, gs_ProdName, "2008V900")
            If lvalidateResult > 0 Then
                If lvalidateResult = 999 Or lvalidateResult = 1000 Then
                    'pcTraining ,pcDemo
                    gvi_NumOfPaidUsers = 5 ' #3722
                    gs_ProdFlavor = "ENT"
                    gs_ProdCode = "AG08E"
                    gs_ProdName = "BillQuick Agent Enterprise"
                    gi_EvalCopy = True
                Else
                    MessageBox.Show("The License Key / Company Name could not be validated!" & vbNewLine & "Agent will be terminated.", "BillQuick Agent 2008", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Application.Exit()
                    End
                End If
            End If
            objSplash.TopMost = True

            ' Takes the file name from the previous gs_DBDir before it is replaced with the
            ' catalog name, so this order matters.
            gs_DBName = Trim(Dir(gs_DBDir))
            gs_DBDir = lsDBDir

            ' Must run before cnGlobal is used for the user count below.
            gp_cnGlobal(True, "")

            'Reset WebUsers to False if more then purchased
            ls_Sql = "Select Count(EmployeeID) From WebUsers Where Left(Misc1,4)='AG90';"
            lcmCommand = New OleDb.OleDbCommand(ls_Sql, cnGlobal)

            ' Execute the command.
            ls_KeyVal = lcmCommand.ExecuteScalar
            ' The scalar result is held as a string and compared numerically with the paid-user
            ' count through VB's implicit conversion.
            If ls_KeyVal > gvi_NumOfPaidUsers Then
                If gs_Lickey <> "" Then
                    Dim lsmsg As String

                    lsmsg = "Agent has detected that the number of employees marked" & vbLf
                    lsmsg = lsmsg & "as users exceeds the authorized user limit. To purchase " & vbLf
                    lsmsg = lsmsg & "additional licenses, please call your software vendor." & vbLf
                    lsmsg = lsmsg & "Agent will reset all employees as non-users. Please login" & vbLf
                    lsmsg = lsmsg & "as 'SUPERVISOR'."
                    MessageBox.Show(lsmsg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ls_Sql = "Delete From WebUsers Where Left(Misc1,4)='AG90';"
                    lcmCommand = New OleDb.OleDbCommand(ls_Sql, cnGlobal)
                    lcmCommand.ExecuteNonQuery()
                    ls_KeyVal = 0
                    lcmCommand.Dispose()
                End If
            End If
            ' Reports reuse the connection string built above.
            ls_ConnectStringForReports = gs_ConnectString

            gbSQLConnectStatusDispalyed = False

            Cursor = Cursors.Default

            ' The form closes only after every check has passed.
            Me.Close()

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try

    End Sub

#End Region


    ''' <summary>
    ''' Cancel closes the form without writing any settings.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmbDatabase_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDatabase.SelectedIndexChanged

    End Sub
End Class
