' Lets a user add email recipients from dropdowns, fill the frequency dropdown, and point a
' memorized report at a different SQL Server or Access database. For SQL Server, the database
' dropdown is refilled only when the IsDirty flag shows the server name has changed. The fill
' keeps only databases holding a BQSTable table when the BillQuick option is chosen. Both apply
' handlers pause the agent timer and refresh labels and filter combos. They then write the target
' into the Report row of the agent's own Jet database, matched on QueryName, set
' ls_ConnectStringForReports, and push the Qry table through OleDbDataAdapter1.
#Region "Imports statements"
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Data.SqlClient
#End Region

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form
#Region "Event Procedures"

    ''' <summary>
    ''' Adds the picked client group to the comma-separated list in txtEmailClientGps unless it is
    ''' already there. lb_IsNotFound is set True when a trimmed entry matches, and text is appended
    ''' only while it stays False. If the box was empty, it first receives the pick, the split then
    ''' finds it, and nothing more is added. Example: "Sales" plus pick "Admin" gives "Sales,
    ''' Admin", while "Sales," plus "Admin" gives "Sales,Admin". The match uses the trimmed pick,
    ''' but the appended text is the combo text as it stands.
    ''' </summary>
    Private Sub cmbClientGps_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbClientGps.AfterCloseUp
        Dim ls_TrimText, ls_TrimText1, ls_substr() As String
        Dim li_subs As Short
        Dim lb_IsNotFound As Boolean
        ls_TrimText = Trim(cmbClientGps.Text)
        If txtEmailClientGps.Text = "" Then txtEmailClientGps.Text = ls_TrimText
        ls_substr = Split(txtEmailClientGps.Text, ",")
        For li_subs = 0 To UBound(ls_substr)
            If Trim(ls_substr(li_subs)) = ls_TrimText Then lb_IsNotFound = True : Exit For
        Next li_subs
        If lb_IsNotFound <> True Then
            ls_TrimText1 = Trim(txtEmailClientGps.Text)
            If Trim(Microsoft.VisualBasic.Right(ls_TrimText1, 1)) <> "," Then
                txtEmailClientGps.Text = txtEmailClientGps.Text & ", " & cmbClientGps.Text
            Else
                txtEmailClientGps.Text = txtEmailClientGps.Text & cmbClientGps.Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works the same way as the client group handler, but on the employee title list in
    ''' txtEmailTitles. A title already present is not added twice, and a trailing comma stops
    ''' another ", " from being inserted.
    ''' </summary>
    Private Sub cmbEmpTitles_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmpTitles.AfterCloseUp
        Dim ls_TrimText, ls_TrimText1, ls_substr() As String
        Dim li_subs As Short
        Dim lb_IsNotFound As Boolean
        ls_TrimText = Trim(cmbEmpTitles.Text)
        If txtEmailTitles.Text = "" Then txtEmailTitles.Text = ls_TrimText
        ls_substr = Split(txtEmailTitles.Text, ",")
        For li_subs = 0 To UBound(ls_substr)
            If Trim(ls_substr(li_subs)) = ls_TrimText Then lb_IsNotFound = True : Exit For
        Next li_subs
        If lb_IsNotFound <> True Then
            ls_TrimText1 = Trim(txtEmailTitles.Text)
            If Trim(Microsoft.VisualBasic.Right(ls_TrimText1, 1)) <> "," Then
                txtEmailTitles.Text = txtEmailTitles.Text & ", " & cmbEmpTitles.Text
            Else
                txtEmailTitles.Text = txtEmailTitles.Text & cmbEmpTitles.Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works the same way as the client group handler, but on the employee group list in
    ''' txtEmailEmpGps.
    ''' </summary>
    Private Sub cmbEmpGps_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmpGps.AfterCloseUp
        Dim ls_TrimText, ls_TrimText1, ls_substr() As String
        Dim li_subs As Short
        Dim lb_IsNotFound As Boolean
        ls_TrimText = Trim(cmbEmpGps.Text)
        If txtEmailEmpGps.Text = "" Then txtEmailEmpGps.Text = ls_TrimText
        ls_substr = Split(txtEmailEmpGps.Text, ",")
        For li_subs = 0 To UBound(ls_substr)
            If Trim(ls_substr(li_subs)) = ls_TrimText Then lb_IsNotFound = True : Exit For
        Next li_subs
        If lb_IsNotFound <> True Then
            ls_TrimText1 = Trim(txtEmailEmpGps.Text)
            If Trim(Microsoft.VisualBasic.Right(ls_TrimText1, 1)) <> "," Then
                txtEmailEmpGps.Text = txtEmailEmpGps.Text & ", " & cmbEmpGps.Text
            Else
                txtEmailEmpGps.Text = txtEmailEmpGps.Text & cmbEmpGps.Text
            End If
        End If
    End Sub
#End Region
#Region "Combo Box Code"
    ''' <summary>
    ''' Builds a one-column DataTable holding nine fixed frequency names and binds it to cmbFreq.
    ''' The rows are added in the order in which the dropdown lists them.
    ''' </summary>
    Private Sub fp_fillfrequency()
        Dim dtFreq As New DataTable
        Dim newrow As DataRow
        dtFreq.Columns.Add("Frequency")
        newrow = dtFreq.NewRow()
        newrow(0) = "Daily"
        dtFreq.Rows.Add(newrow)
        newrow = dtFreq.NewRow()
        newrow(0) = "Weekly"
        dtFreq.Rows.Add(newrow)
        newrow = dtFreq.NewRow()
        newrow(0) = "Bi-Weekly"
        dtFreq.Rows.Add(newrow)
        newrow = dtFreq.NewRow()
        newrow(0) = "Half-Month"
        dtFreq.Rows.Add(newrow)
        newrow = dtFreq.NewRow()
        newrow(0) = "Monthly"
        dtFreq.Rows.Add(newrow)
        newrow = dtFreq.NewRow()
        newrow(0) = "Bi-Monthly"
        dtFreq.Rows.Add(newrow)
        newrow = dtFreq.NewRow()
        newrow(0) = "Quarterly"
        dtFreq.Rows.Add(newrow)
        newrow = dtFreq.NewRow()
        newrow(0) = "Yearly"
        dtFreq.Rows.Add(newrow)
        newrow = dtFreq.NewRow()
        newrow(0) = "Never"
        dtFreq.Rows.Add(newrow)
        cmbFreq.DataSource = dtFreq
    End Sub
    ''' <summary>
    ''' Applies the shared grid layout and color scheme, then sets the single Frequency column to a
    ''' width of 160.
    ''' </summary>
    Private Sub cmbFreq_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFreq.InitializeLayout
        fp_SetGridlayout(e)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        e.Layout.Bands(0).Columns(0).Width = 160
    End Sub
    Private Sub cmbFreq_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFreq.KeyUp
        ' Passes key-up handling to gp_ddkeyup with the frequency combo itself.
        gp_ddkeyup(e, cmbFreq)
    End Sub
    Private Sub cmbEmpGps_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbEmpGps.KeyUp
        ' Passes key-up handling to gp_ddkeyup with the sender, which is the employee group combo.
        gp_ddkeyup(e, sender)
    End Sub
    ''' <summary>
    ''' Shows help topic 10 for this form. Any exception goes to gp_ExceptionHandler instead of
    ''' rising to the caller.
    ''' </summary>
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            gp_ShowHelp(10, Me)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
        End Try

    End Sub
    Private Sub chkQueryAutomate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkQueryAutomate.Click
        ' While fb_FromCombo is True the click does nothing. Otherwise either check state selects
        ' the scheduling tab.
        If fb_FromCombo Then Exit Sub
        If chkQueryAutomate.CheckState = CheckState.Checked Then
            ssTab.SelectedTab = ssTab.Tabs("Report Scheduling and Auto Run Settings")
        Else
            ssTab.SelectedTab = ssTab.Tabs("Report Scheduling and Auto Run Settings")
        End If
    End Sub
    Private Sub lblClearAutoRunSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClearAutoRunSetting.Click
        ' Writes a far-past date into the LastTmrProcCall registry value under AG90/frmAgent. The
        ' message tells the user that the agent must be exited before memorized reports run again.
        gf_SaveRegSetting("AG90", "frmAgent", "LastTmrProcCall", "01/01/1900")
        MessageBox.Show("Auto run report setting is cleared. You need to exit BillQuick Agent to re-run the memorized reports.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub
    ''' <summary>
    ''' Shared by all four database radio buttons. Either Access choice enables only the Access
    ''' frame, and either SQL choice enables only the SQL frame.
    ''' </summary>
    Private Sub rbUseBQAccessDB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbUseBQAccessDB.CheckedChanged, rbUseSQLDB.CheckedChanged, rbUseAccessDB.CheckedChanged, rbUseBQSQLDB.CheckedChanged
        If (rbUseAccessDB.Checked = True) Or (rbUseBQAccessDB.Checked = True) Then
            FrameSelectSQLDB.Enabled = False
            FrameSelectACCDB.Enabled = True
        Else
            FrameSelectSQLDB.Enabled = True
            FrameSelectACCDB.Enabled = False
        End If

    End Sub
    Private Sub cmbSQLDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSQLDB.Click
        ' The database list is rebuilt only after the server name has changed since the last fill.
        ' IsDirty is set by txtDBSQLServerName_TextChanged, and again when a fill exits for missing fields.
        If IsDirty = True Then
            IsDirty = False
            fp_populateDBNames()
        End If
    End Sub
    ''' <summary>
    ''' Fills cmbSQLDB with the catalogs on the server named in txtDBSQLServerName. With the
    ''' BillQuick SQL option, only catalogs that contain a BQSTable table are listed. Errors while
    ''' opening the connection are shown in a message box, and the method then leaves without
    ''' touching the list.
    ''' </summary>
    Private Sub fp_populateDBNames()

        Dim i As Short
        Dim ADOX_DataBase As New OleDb.OleDbConnection
        Dim DBDirTable As DataTable
        Dim TableTable As DataTable
        Dim sdb As String

        ' The server name, and the user ID unless Windows authentication is checked, must be
        ' present, or the dropdown is closed and left as it is until the next click.
        If txtDBSQLServerName.Text.Trim = "" Or (chkUseWinAuth.Checked = False And txtSQLUserID.Text.Trim = "") Then
            cmbSQLDB.DroppedDown = False
            IsDirty = True
            Exit Sub
        End If

        ' On Error Resume Next stays in force for the rest of the method. A failing Open is caught
        ' by the Err.Number test below, and a failing statement inside the loop is skipped and the
        ' loop goes on.
        Cursor.Current = Cursors.WaitCursor
        On Error Resume Next
        With ADOX_DataBase
            ' The auth mode here comes from chkUseWinAuth, as in ff_ValidateConnectivity. When it
            ' is checked, integrated security is used and the user ID is not required.
            If chkUseWinAuth.Checked = True Then
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & (txtDBSQLServerName.Text.Trim) & ";Initial Catalog=;Integrated Security = SSPI;"
            Else
                .ConnectionString = gf_SQLLoginConnectString(txtDBSQLServerName.Text.Trim, txtSQLUserID.Text.Trim, txtSQLUserPwd.Text.Trim)
            End If

            .Open()
        End With
        ' Any nonzero Err.Number left by the Open call restores the cursor, shows the error number
        ' and text, and leaves with the dropdown unchanged.
        If Err.Number Then
            Cursor.Current = Cursors.Default
            MsgBox("Error Occurred:" & CStr(Err.Number) & vbCrLf & Err.Description, MsgBoxStyle.Information, "Message")
            ADOX_DataBase.Close()
            ADOX_DataBase = Nothing
            Exit Sub
        End If
        'Check the current SQL server version before proceeding
        If ADOX_DataBase.ServerVersion < "07" Then
            'we require SS 7 or better
            Cursor.Current = Cursors.Default
            ' ServerVersion is a string such as "08.00.2039", so the test above compares text.
            ' "06.50..." sorts before "07" and is rejected, while "08..." and higher pass.
            MessageBox.Show("BillQuick requires server version 7.0 or better", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ADOX_DataBase.Close()
            ADOX_DataBase = Nothing
            Exit Sub
        End If
        ' A restriction array holding only Nothing leaves the catalog unfiltered, so every
        ' database on the server is returned.
        DBDirTable = ADOX_DataBase.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Catalogs, New Object() {Nothing})
        'Clear current contents if any
        cmbSQLDB.Items.Clear()
        For i = 0 To DBDirTable.Rows.Count - 1
            sdb = DBDirTable.Rows(i)("CATALOG_NAME").ToString
            ' The upper-cased name is used only as the schema restriction. The item added to the
            ' list keeps the catalog name's original case.
            sdb = sdb.ToUpper
            'If populating Bill quick databases then need to check if the BQ table
            'names exist
            If rbUseBQSQLDB.Checked = True Then
                ' Restricts the table schema to the catalog and the table name BQSTable. A nonzero
                ' row count means the catalog is accepted as a BillQuick database.
                TableTable = ADOX_DataBase.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {sdb, Nothing, "BQSTable", Nothing})

                If TableTable.Rows.Count > 0 Then
                    cmbSQLDB.Items.Add((DBDirTable.Rows(i)("CATALOG_NAME").ToString))
                End If
                TableTable = Nothing

            Else
                'Add the table to the DB's
                cmbSQLDB.Items.Add((DBDirTable.Rows(i)("CATALOG_NAME").ToString))
            End If
        Next i
        DBDirTable = Nothing
        ADOX_DataBase.Close()
        ADOX_DataBase = Nothing
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Any edit to the server name marks the database list as stale, so the next click on cmbSQLDB
    ''' reloads it.
    ''' </summary>
    Private Sub txtDBSQLServerName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBSQLServerName.TextChanged
        IsDirty = True
    End Sub
    ''' <summary>
    ''' Points the selected memorized report at a SQL Server database. Connectivity is checked
    ''' first. On success, the server, catalog, user ID and encrypted password are stored in the
    ''' Report table. On failure, the controls and ls_ConnectStringForReports are restored from the
    ''' global connection settings.
    ''' </summary>
    Private Sub cmdApplySQLDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApplySQLDB.Click
        Dim ls_DataBaseName, ls_EncDBPwd, ls_SQLUserID, ls_ServerName As String
        Dim cn_DataBase As OleDbConnection
        Dim cmdTmp As OleDbCommand
        Dim ls_UpdateRep As String
        Try
            If cmbQueryName.Text.Trim = "" Then
                MessageBox.Show("Please Select an item from the Load dropdown before applying any databases", "BillQuick Agent 2008", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The server name is always required. The user ID and database name are required only
            ' when Windows authentication is unchecked.
            If txtDBSQLServerName.Text = "" Or ((chkUseWinAuth.Checked = False) And (txtSQLUserID.Text = "" Or cmbSQLDB.Text = "")) Then
                MessageBox.Show("One or more of the required fields are blank. Please make sure that " & (Chr(13) & Chr(10)) & "you have specified the Server Name, UserID & Database Name!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            'Added  for BQ-1151
            If cmbQueryName.Text = "" Then
                MessageBox.Show("Please Select a Query Name from the Load drop down for which you want to change the database", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Stops the agent's timer before the report's database is changed. This handler does
            ' not turn it back on.
            frmAgent.DefInstance.tmrTC.Enabled = False
            ' ff_ValidateConnectivity only proves that the server login works. It does not check
            ' that the chosen catalog exists.
            If ff_ValidateConnectivity() = True Then
                gp_FillCustomLabelsArrays("ALL", "REPORTS", CStr(False))
                fp_FillFilterByCombos()
                'Update the Report sp command to contain in Report Table

                'Added 05/27/04
                ls_ServerName = MyTrim(txtDBSQLServerName.Text)
                ls_DataBaseName = MyTrim(cmbSQLDB.Text)
                ls_SQLUserID = MyTrim(txtSQLUserID.Text)
                If MyTrim(txtSQLUserPwd.Text) <> "" Then
                    ls_EncDBPwd = DoEncrypt(MyTrim(txtSQLUserPwd.Text))
                Else
                    ls_EncDBPwd = ""
                End If
                'end added 05/27/04

                If chkUseWinAuth.CheckState = CheckState.Checked Then
                    'New code for enabling the WinDows authentication security
                    ls_ConnectStringForReports = "Provider=SQLOLEDB;Data Source=" & txtDBSQLServerName.Text & _
                                                 ";Initial Catalog=" & cmbSQLDB.Text & ";Integrated Security = SSPI;"
                Else
                    ls_ConnectStringForReports = "Provider=SQLOLEDB;Data Source=" & txtDBSQLServerName.Text & _
                           ";Initial Catalog=" & cmbSQLDB.Text & ";User ID=" & txtSQLUserID.Text & ";Password=" & txtSQLUserPwd.Text

                End If
                ' Opens the agent's own Jet database, whose file path comes from the AgentDatabase
                ' registry value. The Report table lives there.
                cn_DataBase = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                "Data Source=" & gf_GetRegSetting("AG90", "", "AgentDatabase", "") & ";Jet OLEDB:Database Password=admin")

                ' IsBQDB is written as '2' for a BillQuick SQL database and '3' for any other SQL
                ' database. The Access handler uses 1 and 0.
                If rbUseBQSQLDB.Checked = True Then
                    ls_UpdateRep = "Update Report SET DBName=?, DBPwd=?, IsBQDB= '" & 2 & _
                                                             "', DBSQLServerName=?, DBSQLUserID=?" & _
                                                             " Where QueryName=?"
                    cmdTmp = New OleDbCommand(ls_UpdateRep, cn_DataBase)

                Else
                    ls_UpdateRep = "Update Report SET DBName=?, DBPwd=?, IsBQDB= '" & 3 & _
                                                             "', DBSQLServerName=?, DBSQLUserID=?" & _
                                                             " Where QueryName=?"
                    cmdTmp = New OleDbCommand(ls_UpdateRep, cn_DataBase)
                End If
                ' OleDb parameters bind by position, so these must be added in the order of the ?
                ' marks: DBName, DBPwd, DBSQLServerName, DBSQLUserID, QueryName. If(x, "") sends
                ' an empty string in place of Nothing.
                cmdTmp.Parameters.AddWithValue("@DBName", If(ls_DataBaseName, ""))
                cmdTmp.Parameters.AddWithValue("@DBPwd", If(ls_EncDBPwd, ""))
                cmdTmp.Parameters.AddWithValue("@DBSQLServerName", If(ls_ServerName, ""))
                cmdTmp.Parameters.AddWithValue("@DBSQLUserID", If(ls_SQLUserID, ""))
                cmdTmp.Parameters.AddWithValue("@QueryName", cmbQueryName.Text)
                If cn_DataBase.State = ConnectionState.Closed Then cn_DataBase.Open()
                cmdTmp.ExecuteNonQuery()
                ' Clears the Access name and password boxes, because the report now points at SQL
                ' Server.
                txtDBName.Text = ""
                txtPwd.Text = ""
                If cn_DataBase.State = ConnectionState.Open Then cn_DataBase.Close()
            Else
                ' On failure, the controls are reset from the gs_ globals, and gs_DataProvider
                ' decides whether the SQL or the Access settings come back.
                MessageBox.Show("The database change could not be applied!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                'revert back to the previous connection parameters

                If UCase(gs_DataProvider) = "SQL" Then
                    rbUseBQSQLDB.Checked = True
                    txtDBSQLServerName.Text = gs_ServerName
                    cmbSQLDB.Text = gs_InitialCatalog
                    txtSQLUserID.Text = gs_DBUserid
                    txtSQLUserPwd.Text = gs_DBPassword
                    ' The stored UseWinAuth registry value chooses the auth mode. Any value other
                    ' than "0" gives integrated security.
                    If gf_GetfromReg("Software\BRINOMEX\AG90", "UseWinAuth") <> "0" Then
                        ls_ConnectStringForReports = "Provider=SQLOLEDB;Data Source=" & txtDBSQLServerName.Text & _
                                                     ";Initial Catalog=" & cmbSQLDB.Text & ";Integrated Security = SSPI;"
                    Else
                        ls_ConnectStringForReports = "Provider=SQLOLEDB;Data Source=" & txtDBSQLServerName.Text & _
                               ";Initial Catalog=" & cmbSQLDB.Text & ";User ID='" & txtSQLUserID.Text & "';Password=" & txtSQLUserPwd.Text
                    End If
                Else
                    rbUseBQAccessDB.Checked = True
                    txtDBName.Text = gs_DBDir
                    txtPwd.Text = gs_DBpwd
                    ls_ConnectStringForReports = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=" & gs_DBpwd
                End If

            End If
            ' fp_Clear and the adapter update run after both the success branch and the failure
            ' branch.
            fp_Clear()
            OleDbDataAdapter1.Update(dSet, "Qry")

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
            ' Closes the agent database connection if it was left open, then calls fp_Close.
            If cn_DataBase IsNot Nothing AndAlso cn_DataBase.State = ConnectionState.Open Then cn_DataBase.Close()
            Call fp_Close()

        End Try
    End Sub

    ''' <summary>
    ''' Points the selected memorized report at an Access database file. The path and encrypted
    ''' password are saved in the Report table, and the SQL fields are cleared.
    ''' </summary>
    Private Sub ApplyAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyAccess.Click
        Dim ls_DataBaseName, ls_EncDBPwd As String
        Dim cn_DataBase As OleDbConnection
        Dim cmdTmp As OleDbCommand
        Dim ls_UpdateRep As String

        Try
            'Added  for BQ-1151
            If cmbQueryName.Text.Trim = "" Then
                MessageBox.Show("Please Select an item from the Load dropdown before applying any databases", "BillQuick Agent 2008", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            frmAgent.DefInstance.tmrTC.Enabled = False

            ' The database file path is required. The password may be blank, and a blank password
            ' is stored as an empty string.
            ls_DataBaseName = MyTrim(txtDBName.Text)
            If ls_DataBaseName = "" Then
                MessageBox.Show("Database Name is a required fields!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If MyTrim(txtPwd.Text) <> "" Then
                ls_EncDBPwd = DoEncrypt(MyTrim(txtPwd.Text))
            Else
                ls_EncDBPwd = ""
            End If

            gp_FillCustomLabelsArrays("ALL", "REPORTS", CStr(False))
            fp_FillFilterByCombos()

            ' The runtime connection string carries the plain password, while the Report row
            ' receives the encrypted one.
            ls_ConnectStringForReports = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                "Data Source=" & ls_DataBaseName & ";Jet OLEDB:Database Password=" & txtPwd.Text.Trim
            cn_DataBase = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                "Data Source=" & gf_GetRegSetting("AG90", "", "AgentDatabase", "") & ";Jet OLEDB:Database Password=admin")

            ' The CheckState values joined into the text become '1' for a BillQuick Access
            ' database and '0' for any other Access file.
            If rbUseBQAccessDB.Checked = True Then
                ls_UpdateRep = "Update Report SET DBName=?, DBPwd=?, IsBQDB= '" & CheckState.Checked & _
                                                         "' Where QueryName=?"
                cmdTmp = New OleDbCommand(ls_UpdateRep, cn_DataBase)

            Else
                ls_UpdateRep = "Update Report SET DBName=?, DBPwd=?, IsBQDB= '" & CheckState.Unchecked & _
                                                    "' Where QueryName=?"
                cmdTmp = New OleDbCommand(ls_UpdateRep, cn_DataBase)

            End If
            ' These parameters are positional and must follow the order of the ? marks: DBName,
            ' DBPwd, QueryName.
            cmdTmp.Parameters.AddWithValue("@DBName", If(ls_DataBaseName, ""))
            cmdTmp.Parameters.AddWithValue("@DBPwd", If(ls_EncDBPwd, ""))
            cmdTmp.Parameters.AddWithValue("@QueryName", cmbQueryName.Text)

            If cn_DataBase.State = ConnectionState.Closed Then cn_DataBase.Open()
            cmdTmp.ExecuteNonQuery()
            'Clear the SQL db textboxes
            txtDBSQLServerName.Text = ""
            txtSQLUserID.Text = ""
            txtSQLUserPwd.Text = ""
            cmbSQLDB.Text = ""
            chkUseWinAuth.Checked = False

            If cn_DataBase.State = ConnectionState.Open Then cn_DataBase.Close()
            ' Inside the Try, so this Update runs only when the block above succeeded.
            OleDbDataAdapter1.Update(dSet, "Qry")
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "BillQuick Agent 2008")
            If cn_DataBase IsNot Nothing AndAlso cn_DataBase.State = ConnectionState.Open Then cn_DataBase.Close()
            Call fp_Close()

        End Try
    End Sub
    ''' <summary>
    ''' Returns True only if a connection opens to the given server with the chosen auth mode. The
    ''' Initial Catalog is left empty, so no database is tested. On failure, the error is shown and
    ''' False is returned.
    ''' </summary>
    Private Function ff_ValidateConnectivity() As Boolean
        Dim ADOX_DataBase As New OleDb.OleDbConnection
        On Error Resume Next
        With ADOX_DataBase
            If chkUseWinAuth.Checked = True Then
                'New code for enabling the WinDows authentication security
                .ConnectionString = "Provider=SQLOLEDB;Data Source=" & (txtDBSQLServerName.Text) & ";Initial Catalog=;Integrated Security = SSPI;"
            Else
                .ConnectionString = gf_SQLLoginConnectString(txtDBSQLServerName.Text.Trim, txtSQLUserID.Text.Trim, txtSQLUserPwd.Text.Trim)
            End If
            .Open()
        End With
        If Err.Number Then
            Cursor.Current = Cursors.Default
            MsgBox("Error Occurred:" & CStr(Err.Number) & vbCrLf & Err.Description, MsgBoxStyle.Information, "Message")
            ADOX_DataBase.Close()
            ADOX_DataBase = Nothing
            ff_ValidateConnectivity = False
            Exit Function
        End If
        ADOX_DataBase.Close()
        ADOX_DataBase = Nothing
        ff_ValidateConnectivity = True

    End Function
    ''' <summary>
    ''' Opens ls_ConnectStringForReports and reads VersionNum from the Miscellaneous table. The
    ''' result is True only when the text is exactly "8.00". For example, "7.50" shows the
    ''' conversion message and returns False. Any exception returns False without a message.
    ''' </summary>
    Private Function isValidDB() As Boolean
        Dim MyConnection As System.Data.OleDb.OleDbConnection
        Dim DBVersion As String
        Dim e As Exception
        Try

            MyConnection = New System.Data.OleDb.OleDbConnection(ls_ConnectStringForReports)

            MyConnection.Open()
            Dim DBVerCheck As New System.Data.OleDb.OleDbCommand("SELECT Miscellaneous.VersionNum From Miscellaneous", MyConnection)
            DBVersion = DBVerCheck.ExecuteScalar
            DBVerCheck.Dispose()
            MyConnection.Close()
            MyConnection = Nothing

            If DBVersion = "8.00" Then
                Return True
            Else
                MessageBox.Show("Database indicates version number: " & DBVersion.Trim() & vbCrLf & " You need to convert your Database file to Ver 8.0. Please contact your Software vendor", "Unknown Version", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Catch e
            ' Closes the connection only if it is still open, and then returns False.
            If MyConnection IsNot Nothing AndAlso MyConnection.State = ConnectionState.Open Then
                MyConnection.Close()
                MyConnection = Nothing
            End If
            Return False
        End Try


    End Function
    ''' <summary>
    ''' With Windows authentication checked, the user ID and password boxes are disabled but keep
    ''' their text.
    ''' </summary>
    Private Sub chkUseWinAuth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseWinAuth.CheckedChanged
        If chkUseWinAuth.Checked Then
            txtSQLUserID.Enabled = False : txtSQLUserPwd.Enabled = False
        Else
            txtSQLUserID.Enabled = True : txtSQLUserPwd.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' When the query text exactly matches one of two known lookup queries, including its trailing
    ''' semicolon, the table's rows are replaced with a fixed list in column 0. Any other query
    ''' leaves the table unchanged. The same table instance that was passed in is returned.
    ''' </summary>
    Private Function lf_GetValuesIfnotPresentinCombo(ByVal MyData As DataTable, ByVal Query As String) As DataTable
        Dim newrow As DataRow
        Dim i As Short
        Dim FreqValues() As String

        ' The project status query gives seven fixed values, in place of whatever the database
        ' query returned.
        If Query = "SELECT DISTINCT ProjectStatus FROM Project WHERE ProjectStatus IS NOT NULL ORDER BY ProjectStatus;" Then
            FreqValues = New String() {"Active", "Archived", "Completed", "Hold", "Inactive", "Main", "Canceled"}
            MyData.Clear()
            For i = 0 To FreqValues.GetUpperBound(0)
                newrow = MyData.NewRow()
                newrow(0) = FreqValues(i)
                MyData.Rows.Add(newrow)
            Next

        End If
        ' The contract type query gives nine fixed values. MyData.Clear removes the queried rows
        ' first, so no duplicates remain.
        If Query = "SELECT DISTINCT ProjectConType FROM Project WHERE ProjectConType IS NOT NULL ORDER BY ProjectConType;" Then
            FreqValues = New String() {"Fixed", "Hourly", "Hourly Not to Exceed", "Marketing", "Overhead", "Percentage", "Recurring", "Recurring With Cap", "Recurring + Expense"}
            MyData.Clear()
            For i = 0 To FreqValues.GetUpperBound(0)
                newrow = MyData.NewRow()
                newrow(0) = FreqValues(i)
                MyData.Rows.Add(newrow)
            Next
        End If
        Return MyData
    End Function
#End Region
End Class
