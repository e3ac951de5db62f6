' Handles the toolbar of a report form and fills two database pickers. Toolbar keys are sent to
' the form's fp_ routines. A browse button fills txtDBName with a database file path. Opening the
' cmbSQLDB drop-down lists SQL Server databases: it first probes the server through SQL-DMO for
' access and a major version of at least 7, then opens an OLE DB connection and keeps only
' catalogs holding a BQSTable table. Both close paths turn the main frmAgent window and its tmrTC
' timer back on before closing.
Imports ADODB
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

#Region "Win API Calls"
    Private Structure POINTAPI
        Dim x As Integer
        Dim y As Integer
    End Structure
    ''' <summary>
    ''' Field order matters: the five POINTAPI members follow the Win32 MINMAXINFO layout, and each
    ''' point holds x then y.
    ''' </summary>
    Private Structure MINMAXINFO
        Dim ptReserved As POINTAPI
        Dim ptMaxSize As POINTAPI
        Dim ptMaxPosition As POINTAPI
        Dim ptMinTrackSize As POINTAPI
        Dim ptMaxTrackSize As POINTAPI
    End Structure
#End Region
    Private Sub TB_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case Is = "kNew"
                fp_NewClick()
            Case Is = "kSave"
                fp_SaveClick()
            Case Is = "kSaveAs"
                fp_SaveAsClick()
            Case Is = "kDelete"
                fp_DeleteClick()
            Case Is = "kHelp"
                Try
                    ' A help failure goes to gp_ExceptionHandler instead of leaving the click
                    ' handler.
                    gp_ShowHelp(10, Me)
                Catch Excp As Exception
                    gp_ExceptionHandler(Excp, False, "BillQuick Agent 2008")
                End Try
            Case Is = "kPrint"
                fp_PrintClick()
            Case Is = "kPreview"
                ' Preview is refused while lblReport is empty, so fp_PreviewClick runs only once a
                ' report has been chosen.
                If lblReport.Text = "" Then
                    MessageBox.Show("Please Select a Report for preview", "BillQuick Agent 2008", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If
                fp_PreviewClick()
            Case Is = "kClear"
                Try
                    fp_Clear()
                    ' If fp_Clear throws, the label reset is skipped, but the Finally still
                    ' restores the cursor.
                    lblReport.Text = fs_ReportWanted
                Catch Excp As Exception
                    gp_ExceptionHandler(Excp, False, "BillQuick Agent 2008")
                Finally
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                End Try
            Case Is = "kClose"
                frmAgent.DefInstance.Enabled = True 'if  main screen is disable on child screen opening, after closing child we need to enable main screen
                frmAgent.DefInstance.tmrTC.Enabled = True
                Me.Close()

        End Select
    End Sub
    Private Sub cmdDBPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDBPath.Click
        ' Gets the Enterprise Database Directory from the user
        Dim lspath, lsFileName As String
        ' The dialog starts in the folder of the current entry, or of the registry database path
        ' when the box is empty. Dir returns just the file name when the file exists:
        ' C:\Data\agent.mdb gives agent.mdb (9 characters), and Left keeps C:\Data\. If the file
        ' is missing, Dir returns an empty string and the whole path is kept.
        If txtDBName.Text <> "" Then
            lspath = txtDBName.Text
            lsFileName = MyTrim(Dir(lspath))
            lspath = Strings.Left(lspath, Len(lspath) - Len(lsFileName))
        Else
            lspath = Trim(gf_GetfromReg("Software\BRINOMEX\AG90", "Database")) & ""
            lsFileName = MyTrim(Dir(lspath))
            lspath = Strings.Left(lspath, Len(lspath) - Len(lsFileName))
        End If

        lsFileName = Trim(gf_OpenFile((4), lspath, "Open BillQuick Agent Database"))
        ' A cancelled dialog gives an empty name, and the box then falls back to gs_DBDir instead
        ' of keeping its earlier text.
        If lsFileName <> "" Then
            txtDBName.Text = lsFileName
        Else
            txtDBName.Text = gs_DBDir
        End If
    End Sub
    ''' <summary>
    ''' Does the same shutdown as the kClose toolbar branch.
    ''' </summary>
    Private Sub fp_Close()
        frmAgent.DefInstance.Enabled = True
        frmAgent.DefInstance.tmrTC.Enabled = True
        Me.Close()
    End Sub

    Private Sub cmbSQLDB_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSQLDB.DropDown
        ' Errors are ignored up to the OLE DB open, so a failed SQL-DMO connect raises nothing.
        ' Failure is caught by liNumber staying 0, because a failing VersionMajor read leaves the
        ' variable at its default.
        On Error Resume Next
        Dim rsTables As DataTable
        Dim cnOLe As OleDb.OleDbConnection
        Dim ldbCatalogClass As OleDb.OleDbConnection
        Dim dsschema As DataTable
        Dim i As Int16
        Dim liNumber As Integer
        Dim dbname As String
        Dim lsSQLUserID As String
        Dim lsSQLPwd As String
        Dim lsSQLServer As String
        Dim SQLServer As SQLDMO.SQLServer

        lsSQLServer = Trim(txtDBSQLServerName.Text)
        ' Side effect: the globals gs_ServerName and gs_DBpwd take the trimmed server name and the
        ' raw registry value.
        gs_ServerName = lsSQLServer

        gs_DBpwd = gf_GetfromReg("Software\BRINOMEX\AG90", "SQLsaPwd")

        ' With no stored password, SQL authentication uses a built-in default and Windows
        ' authentication leaves lsSQLPwd unset. A stored value is decrypted with DoDecrypt.
        If gs_DBpwd = "" Then
            If Me.chkUseWinAuth.CheckState = CheckState.Unchecked Then
                lsSQLPwd = "admin"
            End If
        Else
            lsSQLPwd = DoDecrypt(gs_DBpwd)
        End If


        If lsSQLServer = "" Then
            MessageBox.Show("Server Name cannot be blank.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            txtDBSQLServerName.Select()
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        SQLServer = New SQLDMO.SQLServerClass

        If chkUseWinAuth.Checked = True Then
            SQLServer.LoginSecure = True
            SQLServer.Connect(lsSQLServer)
        Else
            SQLServer.Connect(lsSQLServer, "BillQuickSQL", lsSQLPwd)
        End If


        liNumber = SQLServer.VersionMajor

        ' A major version of 0 means the first login did not work, so a second fixed login is
        ' tried before giving up.
        If liNumber = 0 Then

            ' We could not connect as administrator - Try as guest
            SQLServer.Connect(lsSQLServer, "BillQuickGuest", "Guest")

            liNumber = SQLServer.VersionMajor
        End If


        If liNumber = 0 Then
            MessageBox.Show("Unable to access SQL Server.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            SQLServer.Close()
            SQLServer = Nothing
            If Me.cmbSQLDB.Items.Count > 0 Then
                Me.cmbSQLDB.Items.Clear()
                Me.cmbSQLDB.Text = ""
            End If
            Exit Sub
        End If

        ' A server reporting major version 6 stops here, while 7 and above go on. The drop-down is
        ' emptied so that no stale list remains.
        If liNumber < 7 Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            SQLServer.Close()
            SQLServer = Nothing
            MessageBox.Show("You need SQL version 7.0 or better.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            If Me.cmbSQLDB.Items.Count > 0 Then
                Me.cmbSQLDB.Items.Clear()
                Me.cmbSQLDB.Text = ""
            End If
            Exit Sub
        End If

        SQLServer.Close()
        SQLServer = Nothing
        cnOLe = New OleDb.OleDbConnection
        'Make connection with Sql Server
        On Error GoTo ErrHandler


        ' Until the open succeeds, errors jump to ErrHandler so connection failures get a message.
        ' After that, Resume Next is back on for the schema scan.
        With cnOLe
            If chkUseWinAuth.Checked = True Then
                ' Initial Catalog is left empty so the connection stays at server level and the
                ' Catalogs schema lists every database. SQL authentication here uses txtSQLUserID
                ' and txtSQLUserPwd, not the probe's credentials.
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & txtDBSQLServerName.Text.Trim & ";Initial Catalog=" & ";Integrated Security = SSPI;"
            Else
                .ConnectionString = gf_SQLLoginConnectString(txtDBSQLServerName.Text.Trim, txtSQLUserID.Text.Trim, txtSQLUserPwd.Text.Trim)
            End If
            .Open()
        End With
        On Error Resume Next

        ldbCatalogClass = cnOLe

        'Get Schema of Sql Server
        dsschema = ldbCatalogClass.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Catalogs, New Object() {Nothing})

        'REturns a DataTable object filled with the schema information for the OLE DB data provider. 
        ' gets no of db's present
        Me.cmbSQLDB.Items.Clear()

        For i = 0 To dsschema.Rows.Count - 1
            dbname = dsschema.Rows(i).Item("CATALOG_NAME").ToString()
            'Remove dafault db's
            dbname = dbname.ToUpper
            ' The names are compared upper-cased, so names ending in ARK and the listed system and
            ' sample databases are skipped whatever their case.
            If dbname.Substring(dbname.Length - 3) <> "ARK" And dbname <> "MASTER" And dbname <> "MSDB" And dbname <> "MODEL" And dbname <> "PUBS" And dbname <> "NORTHWIND" Then

                ' The restrictions are catalog, schema, table name and table type, so a database
                ' is listed only if it holds a table named BQSTable. The original-case name is
                ' added.
                rsTables = cnOLe.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {dbname, Nothing, "BQSTable", Nothing})

                If rsTables.Rows.Count > 0 Then
                    Me.cmbSQLDB.Items.Add(dsschema.Rows(i).Item("CATALOG_NAME").ToString())
                End If
                rsTables = Nothing

            End If
        Next i

        dsschema = Nothing
        cnOLe.Close()
        cnOLe = Nothing
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
' Three known error numbers get their own messages. One number resumes at the failing statement.
' Any other nonzero error shows its description, and zero exits quietly.
ErrHandler:
        System.Windows.Forms.Cursor.Current = Cursors.Default

        If Err.Number = -2147165949 Then
            MessageBox.Show("You must upgrade your SQL Enterprise Manager and SQL-DMO (SQLOLE)." & vbNewLine & " to SQL Server 2000 (SQLDMO) to connect to this server.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        End If

        If Err.Number = -2147221504 Then

            MessageBox.Show("BillQuick Agent can not find the specified SQL server!" & vbNewLine & "Please enter a valid server name and try again.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)


        End If


        If Err.Number = -2147203048 Then
            MessageBox.Show("SQL Server Login failed for user '" & lsSQLUserID & "'. Incorrect UserID or Password.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If

        If Err.Number = -2147220588 Then
            Resume
        Else
            If Err.Number = 0 Then
                Exit Sub
            ElseIf Err.Number <> -2147165949 And Err.Number <> -2147221504 And Err.Number <> -2147203048 Then
                MessageBox.Show(Err.Description, "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        End If
    End Sub
    Private Sub cmbSQLDB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSQLDB.SelectedIndexChanged
    End Sub
End Class
