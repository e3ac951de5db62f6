Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Shared helpers for both databases and the UI. gp_cnGlobal opens the billing connection that
''' gf_GetSettings, gp_GetCompanyInfo and gf_UserLog query, and it reports its own errors instead of
''' throwing, so those callers go on and fail inside their own Try. Other helpers pick and create
''' Jet files: gf_CreateNewFile builds the Agent tables through ADOX and ADODB, and gf_GetPwd finds
''' a billing file's password. The rest cover errors, help, grid search and two system calls.
''' </summary>
Module modGeneral

    Public Sub gp_ExceptionHandler(ByVal ex As Exception, ByVal pShowDetails As Boolean, ByVal pCaption As String)
        Dim ls_Message As String = ex.Message
        ' With details on, the full exception text, including the stack trace, follows the message
        ' after a blank line.
        If pShowDetails Then ls_Message = ls_Message & vbCrLf & vbCrLf & ex.ToString()
        ' Resets any wait cursor a caller left on before the box appears.
        Cursor.Current = Cursors.Default
        MessageBox.Show(ls_Message, pCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    'the SQL login connection string with no database chosen; the builder quotes a value that holds a separator
    Public Function gf_SQLLoginConnectString(ByVal as_Server As String, ByVal as_UserID As String, ByVal as_Password As String) As String
        Dim lcsb As New System.Data.Common.DbConnectionStringBuilder
        lcsb("Provider") = "SQLOLEDB"
        lcsb("Data Source") = as_Server
        ' An empty catalog leaves the database to be chosen after login.
        lcsb("Initial Catalog") = ""
        lcsb("User ID") = as_UserID
        lcsb("Password") = as_Password
        Return lcsb.ConnectionString
    End Function

    'opens cnGlobal on the string given ("" = gs_ConnectString) unless it is open, or closes it
    Public Sub gp_cnGlobal(ByVal OpenCnFlag As Boolean, Optional ByVal pConnectString As String = "")
        ' Errors are shown and swallowed, so callers must not assume the connection is open
        ' afterwards.
        Try
            If cnGlobal Is Nothing Then cnGlobal = New OleDbConnection
            If OpenCnFlag Then
                ' Only a Closed connection is opened; an open one keeps its current connection
                ' string even if a different one is passed.
                If cnGlobal.State = ConnectionState.Closed Then
                    If pConnectString = "" Then pConnectString = gs_ConnectString
                    cnGlobal.ConnectionString = pConnectString
                    cnGlobal.Open()
                End If
            ElseIf cnGlobal.State = ConnectionState.Open Then
                cnGlobal.Close()
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "Database Connection")
        End Try
    End Sub

    'BQSTable.ParamValue of AppName_KeyName on cnGlobal, "" when missing
    Public Function gf_GetSettings(ByVal AppName As String, ByVal KeyName As String) As String
        Try
            gp_cnGlobal(True)
            Dim lo_Cmd As New OleDbCommand("SELECT ParamValue FROM BQSTable WHERE ParamName = ?", cnGlobal)
            lo_Cmd.Parameters.AddWithValue("@ParamName", AppName & "_" & KeyName)
            gf_GetSettings = Trim(lo_Cmd.ExecuteScalar() & "")
            lo_Cmd.Dispose()
        Catch ex As Exception
            ' A connection or query failure also returns "", the same as a missing setting.
            gf_GetSettings = ""
        End Try
    End Function

    'Trim that also drops everything from the first NUL (API and Dir() buffers)
    Public Function MyTrim(ByVal pString As String) As String
        ' Example: "abc" & vbNullChar & "junk " gives "abc"; with no NUL the whole string is
        ' trimmed.
        Dim li_Pos As Integer = InStr(pString & "", vbNullChar)
        If li_Pos > 0 Then pString = Left(pString, li_Pos - 1)
        Return Trim(pString & "")
    End Function

    'pMode: 1 billing database, 2 Agent or Alert database, 4 report database; "" when cancelled
    Public Function gf_OpenFile(ByVal pMode As Short, ByVal pPath As String, ByVal pTitle As String) As String
        Dim lo_Dialog As New OpenFileDialog
        Try
            lo_Dialog.Title = pTitle
            lo_Dialog.CheckFileExists = True
            ' Only mode 2 gets the Agent filter; every other mode uses the generic .mdb filter.
            If pMode = 2 Then
                lo_Dialog.Filter = "Agent Database (*.mdb)|*.mdb|All Files (*.*)|*.*"
            Else
                lo_Dialog.Filter = "Database (*.mdb)|*.mdb|All Files (*.*)|*.*"
            End If
            ' pPath can be a folder to start in or a file to preselect; anything else leaves the
            ' dialog at its default.
            pPath = MyTrim(pPath)
            If Directory.Exists(pPath) Then
                lo_Dialog.InitialDirectory = pPath
            ElseIf File.Exists(pPath) Then
                lo_Dialog.InitialDirectory = Path.GetDirectoryName(pPath)
                lo_Dialog.FileName = Path.GetFileName(pPath)
            End If
            If lo_Dialog.ShowDialog() = DialogResult.OK Then Return lo_Dialog.FileName
        Catch ex As Exception
            ' An exception is shown and the function returns "", the same as a cancel.
            gp_ExceptionHandler(ex, False, pTitle)
        Finally
            ' The dialog is disposed on every path, including the early Return.
            lo_Dialog.Dispose()
        End Try
        Return ""
    End Function

    'creates AppPath\Agent.mdb with the tables Agent, Report and AutoRunSettings
    Public Function gf_CreateNewFile() As Boolean
        ' The new database always goes to the program folder under the fixed name Agent.mdb.
        Dim ls_File As String = AppPath & "\Agent.mdb"
        Try
            Dim lo_Catalog As New ADOX.Catalog
            ' Created with the gs_DBAPpwd password, the same one the start-up wizard uses to open
            ' an Agent file.
            lo_Catalog.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_File & ";Jet OLEDB:Database Password=" & gs_DBAPpwd)
            ' Tables are made in this order: Agent, Report, then AutoRunSettings; a failure in any
            ' step jumps to the handler and returns False.
            gp_NTAgentEmployeeSQL(lo_Catalog)
            fp_ExecuteDDL(lo_Catalog, "CREATE TABLE Report (QueryID COUNTER CONSTRAINT PK_Report PRIMARY KEY, QueryName TEXT(50), " & _
                "QueryString MEMO, QueryReportName TEXT(100), QueryReportpath TEXT(100), QueryAutomate YESNO, QueryAppend YESNO, " & _
                "QSAnd YESNO, QSon YESNO, Q1On YESNO, Q2On YESNO, Q3On YESNO, Q4On YESNO, Q5On YESNO, Q6On YESNO, " & _
                "Q1And YESNO, Q2And YESNO, Q3And YESNO, Q4And YESNO, Q5And YESNO, Q6And YESNO, " & _
                "Q1Field TEXT(50), Q2Field TEXT(50), Q3Field TEXT(50), Q4Field TEXT(50), Q5Field TEXT(50), Q6Field TEXT(50), " & _
                "Q1From TEXT(50), Q2From TEXT(50), Q3From TEXT(50), Q4From TEXT(50), Q5From TEXT(50), Q6From TEXT(50), " & _
                "Q1To TEXT(50), Q2To TEXT(50), Q3To TEXT(50), Q4To TEXT(50), Q5To TEXT(50), Q6To TEXT(50), " & _
                "Q1RangeType TEXT(50), Q2RangeType TEXT(50), Q1RangeOn TEXT(50), Q2RangeOn TEXT(50), " & _
                "DBName TEXT(195), DBPwd TEXT(95), IsBQDB SHORT, DBSQLServerName TEXT(50), DBSQLUserID TEXT(50))")
            ' QueryID is a plain LONG key here, so each Report query can have at most one auto-run
            ' row.
            fp_ExecuteDDL(lo_Catalog, "CREATE TABLE AutoRunSettings (QueryID LONG CONSTRAINT PK_AutoRunSettings PRIMARY KEY, " & _
                "Frequency LONG, ProcessOn DATETIME, ActionPrint YESNO, ActionPreview YESNO, ActionEmail YESNO, " & _
                "ActionEmpGps YESNO, ActionClientGps YESNO, ActionEmailEmplTitle YESNO, PrinterName TEXT(255), " & _
                "EmailTo TEXT(255), EmailEmpGps TEXT(255), EmailClientGps TEXT(255), EmailEmplTitles TEXT(255), Emailbody MEMO)")
            lo_Catalog = Nothing
            ' The start-up wizard reads gs_AgentDir after this call to take the new file.
            gs_AgentDir = ls_File
            gp_WritetoReg("software\BRINOMEX\AG90", "AgentDatabase", gs_AgentDir)
            Return True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "Error Creating Agent Database!")
            Return False
        End Try
    End Function

    Public Sub gp_NTAgentEmployeeSQL(ByVal cat As ADOX.Catalog)
        ' EmployeeID is the primary key, so an employee has at most one rule row; frmEmpRules
        ' deletes before it inserts for this reason.
        fp_ExecuteDDL(cat, "CREATE TABLE Agent (EmployeeID TEXT(15) CONSTRAINT PK_Agent PRIMARY KEY, Frequency LONG, " & _
            "DailyGrace DOUBLE, WeeklyGrace DOUBLE, chkEmployee SHORT, wdSunday SHORT, wdMonday SHORT, wdTuesday SHORT, " & _
            "wdWednesday SHORT, wdThursday SHORT, wdFriday SHORT, wdSaturday SHORT, HrsOnSun DOUBLE, HrsOnMon DOUBLE, " & _
            "HrsOnTue DOUBLE, HrsOnWed DOUBLE, HrsOnThu DOUBLE, HrsOnFri DOUBLE, HrsOnSat DOUBLE)")
    End Sub

    Private Sub fp_ExecuteDDL(ByVal cat As ADOX.Catalog, ByVal pSQL As String)
        ' The DDL runs on the catalog's own connection to the file just created.
        Dim lo_Command As New ADODB.Command
        lo_Command.ActiveConnection = cat.ActiveConnection
        lo_Command.CommandText = pSQL
        lo_Command.Execute()
        ' Detaches the command from the catalog connection once the statement has run.
        lo_Command.ActiveConnection = Nothing
    End Sub

    'Jet password of a billing .mdb: its .PWD companion file, else the saved one, else the default
    Public Function gf_GetPwd(ByVal pDBPath As String) As String
        Dim ls_Encrypted As String = ""
        Try
            pDBPath = MyTrim(pDBPath)
            ' Swaps the last three characters: "C:\Data\Bill.mdb" gives "C:\Data\Bill.PWD". A path
            ' under three characters throws here and falls through to the registry.
            Dim ls_PwdFile As String = Left(pDBPath, Len(pDBPath) - 3) & "PWD"
            If File.Exists(ls_PwdFile) Then
                Dim lo_Reader As New StreamReader(ls_PwdFile, System.Text.Encoding.Default)
                ' Only the first line of the file is read, as encrypted text.
                ls_Encrypted = Trim(lo_Reader.ReadLine() & "")
                lo_Reader.Close()
            End If
        Catch ex As Exception
        End Try
        If ls_Encrypted = "" Then ls_Encrypted = gf_GetRegSetting("AG90", "GENERAL", "PWD", "")
        ' The fallback gs_DBpwd is returned as it is, without decrypting; only a found value goes
        ' through DoDecrypt.
        If ls_Encrypted = "" Then Return gs_DBpwd
        Return DoDecrypt(ls_Encrypted)
    End Function

    Public Sub gp_GetCompanyInfo()
        Try
            gp_cnGlobal(True)
            Dim lo_Table As DataTable = gf_GetDataTable("SELECT * FROM Company", cnGlobal)
            ' No table or no row leaves all company values as they were.
            If lo_Table Is Nothing OrElse lo_Table.Rows.Count = 0 Then Exit Sub
            Dim lo_Row As DataRow = lo_Table.Rows(0)
            gs_CoName = fs_Field(lo_Row, "CoName")
            gs_CoAddress = fs_Field(lo_Row, "CoAddress")
            gs_CoCity = fs_Field(lo_Row, "CoCity")
            gs_CoState = fs_Field(lo_Row, "CoState")
            gs_CoZip = fs_Field(lo_Row, "CoZip")
            gs_CoPhone = fs_Field(lo_Row, "CoPhone")
            gs_CoFax = fs_Field(lo_Row, "CoFax")
            ' A non-numeric or missing DecimalPlaces keeps the current value, 2 by default.
            If IsNumeric(fs_Field(lo_Row, "DecimalPlaces")) Then DecimalPlaces = CShort(fs_Field(lo_Row, "DecimalPlaces"))
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "Company Information")
        End Try
    End Sub

    Private Function fs_Field(ByVal pRow As DataRow, ByVal pColumn As String) As String
        ' A missing column gives "" instead of an exception; a null value also becomes "".
        If Not pRow.Table.Columns.Contains(pColumn) Then Return ""
        Return Trim(pRow(pColumn) & "")
    End Function

    'records the user as working (LOGON) or not (LOGOFF) in BQUsers; 0 = failed
    Public Function gf_UserLog(ByVal pUserID As String, ByVal pAction As String) As Integer
        Try
            gp_cnGlobal(True)
            ' The delete runs for both actions, so a repeated LOGON still leaves a single row for
            ' this user and product code.
            Dim lo_Cmd As New OleDbCommand("DELETE FROM BQUsers WHERE EmployeeID = ? AND Misc1 = ?", cnGlobal)
            lo_Cmd.Parameters.AddWithValue("@EmployeeID", pUserID & "")
            lo_Cmd.Parameters.AddWithValue("@Misc1", gs_ProdCode & "")
            lo_Cmd.ExecuteNonQuery()
            If UCase(pAction) = "LOGON" Then
                ' The command keeps its two parameters, so the insert reuses the same EmployeeID
                ' and Misc1 in the same order.
                lo_Cmd.CommandText = "INSERT INTO BQUsers (EmployeeID, Misc1) VALUES (?, ?)"
                lo_Cmd.ExecuteNonQuery()
            End If
            lo_Cmd.Dispose()
            Return 1
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "User Log")
            ' 1 means success; 0 means an error was already shown.
            Return 0
        End Try
    End Function

    Public Sub gp_ShowHelp(ByVal HelpIndex As Short, ByVal pForm As Form)
        Try
            ' HelpIndex is passed as a topic ID string, such as "2" for enm_Help.LogingIn.
            Help.ShowHelp(pForm, gsHelpFilePath, HelpNavigator.TopicId, CStr(HelpIndex))
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "Help")
        End Try
    End Sub

    'activates the grid row (or child row) whose first cell is the text box's text
    Public Sub gp_SearchFilterDropDown(ByVal pText As TextBox, ByVal pGrid As UltraGrid)
        ' Matching ignores case and outer spaces; an empty search does nothing.
        Dim ls_Find As String = UCase(Trim(pText.Text))
        If ls_Find = "" Then Exit Sub
        Try
            For li_Row As Integer = 0 To pGrid.Rows.Count - 1
                ' A row with children is not matched itself; only the rows of its first child band
                ' are searched.
                If pGrid.Rows(li_Row).HasChild Then
                    For li_Child As Integer = 0 To pGrid.Rows(li_Row).ChildBands(0).Rows.Count - 1
                        If fb_ActivateRow(pGrid, pGrid.Rows(li_Row).ChildBands(0).Rows(li_Child), ls_Find) Then Exit Sub
                    Next
                ElseIf fb_ActivateRow(pGrid, pGrid.Rows(li_Row), ls_Find) Then
                    ' Stops at the first match, so later rows with the same text are never
                    ' reached.
                    Exit Sub
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Function fb_ActivateRow(ByVal pGrid As UltraGrid, ByVal pRow As UltraGridRow, ByVal pFind As String) As Boolean
        If UCase(Trim(pRow.Cells(0).Text)) <> pFind Then Return False
        ' Scrolls the first scroll region to the row before it becomes the active, selected row.
        pGrid.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(pRow)
        pGrid.ActiveRow = pRow
        pRow.Selected = True
        Return True
    End Function

    'user32 is not there under Mono; the only index asked for is SM_REMOTESESSION (&H1000)
    Public Function GetSystemMetrics(ByVal nIndex As Integer) As Integer
        ' Returns 1 only for this index inside a remote session; every other index gives 0.
        If nIndex = &H1000 AndAlso SystemInformation.TerminalServerSession Then Return 1
        Return 0
    End Function

    'kernel32's CopyFile is not there under Mono: non-zero = copied
    Public Function CopyFile(ByVal lpExistingFileName As String, ByVal lpNewFileName As String, ByVal bFailIfExists As Integer) As Integer
        Try
            ' The flag is inverted for overwrite: 0 overwrites an existing target, and non-zero
            ' makes an existing target throw, which returns 0.
            File.Copy(lpExistingFileName, lpNewFileName, bFailIfExists = 0)
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Module
