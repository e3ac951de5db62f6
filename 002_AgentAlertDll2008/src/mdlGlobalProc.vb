Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Resources
Imports System.Reflection
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolBars

''' <summary>
''' Shared helpers for a Windows Forms data application, built around two module-wide OLE DB
''' connections. Callers set gs_ConnectString and gs_ConnectStringAG first. gp_cnGlobal and
''' gp_cnAGGlobal then open the connections on demand, and the query helpers run text commands
''' through them. Settings come back as single values from a parameter table, looked up by a
''' composed name. DoDecrypt is built on a chained hex cipher, gf_crypt. The rest styles
''' Infragistics grids, combos and tabs and moves a grid to a row that matches typed text.
''' </summary>
Public Module mdlGlobalProc
    ''' <summary>
    ''' Created when the module loads and reused by every helper that passes no connection of its
    ''' own; gp_cnGlobal opens it with gs_ConnectString.
    ''' </summary>
    Public cnGlobal As New System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Second shared connection, opened by gp_cnAGGlobal with gs_ConnectStringAG and used by the
    ''' helpers whose names end in AG.
    ''' </summary>
    Public cnAGGlobal As New System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Both connection strings are reassigned to their connection each time it is opened from the
    ''' Closed state, so a change takes effect only at the next open after a close.
    ''' </summary>
    Public gs_ConnectStringAG As String
    Public gs_ConnectString As String
    Public gs_DataProvider As String
    ''' <summary>
    ''' SMTP and mail settings kept here for other code; nothing in this module reads them.
    ''' </summary>
    Public gs_SMTPServer As String
    Public gs_SMTPUserID As String
    Public gs_SMTPPassword As String
    Public gb_SMTPNeedsLogin As Boolean
    Public gs_SMTPFromEmailAddress As String
    Public gs_SMTPPort As String
    Public gs_UseForEmail As String
    Public gs_HelpFile As String
    Public objBQInstrumentGlobal As BQInstrument90.clsInstrument


    ''' <summary>
    ''' Decrypts hex text made by gf_crypt("E") and checks it by a round trip: the plain text is
    ''' encrypted again and decrypted, and it is returned as soon as both decryptions agree. Each
    ''' pass decrypts the same input, so only the re-encryption changes between passes, through its
    ''' random seed. After 101 failed passes the last decryption is returned anyway. Nothing is
    ''' treated as empty text.
    ''' </summary>
    Public Function DoDecrypt(ByVal StringPassed As String) As String

        Dim Looper As Integer
        Dim PassString As String
        Dim UT As String

        If StringPassed Is Nothing Then
            StringPassed = ""
        End If
        UT = ""
        PassString = ""

        For Looper = 0 To 100

            PassString = gf_crypt("D", "BRINOMEX", StringPassed)
            ' Null characters are removed so that the comparison below works on visible text only.
            PassString = PassString.Replace(vbNullChar, "")
            UT = gf_crypt("E", "BRINOMEX", PassString)
            UT = UT.Replace(vbNullChar, "")

            If PassString = gf_crypt("D", "BRINOMEX", UT) Then
                Return PassString
            End If
        Next Looper

        DoDecrypt = PassString
    End Function
    ''' <summary>
    ''' Chained cipher. With "E", a random seed is written as hex. Each source character is then
    ''' added to the previous encrypted value modulo 255, XORed with the next key character and
    ''' appended as hex. With "D", the first two hex digits give the seed, and each following pair
    ''' is XORed with the key and shifted back. Any other action returns an empty string.
    ''' </summary>
    Function gf_crypt(ByVal Action As String, ByVal Key As String, ByVal Src As String)

        Dim Ct As Short
        Dim t As Short
        Dim Start As Short
        Dim CryptChr As Short
        Dim KeyLen As Short
        Dim tmpSrc As Short
        Dim LastCrypt As Short
        Dim LastClear As Short
        Dim Dest As String

        Dest = ""
        KeyLen = Len(Key)

        If Action = "E" Then

            ' Randomize reseeds Rnd from the timer, so two encryptions of the same text normally
            ' produce different output.
            Randomize()
            LastCrypt = CShort((Rnd() * 10000 Mod 255) + 1)
            Dest = Hex(LastCrypt)

            For Start = 1 To Len(Src)

                ' Example: with LastCrypt 10 and the character "A" (65), CryptChr is 75 Mod 255 =
                ' 75 before the key XOR.
                CryptChr = (Asc(Mid(Src, Start, 1)) + LastCrypt) Mod 255

                ' Ct starts at 0 and cycles 1 to KeyLen, so the key repeats: with an
                ' eight-character key, the ninth source character uses key character 1 again.
                If Ct < KeyLen Then
                    Ct = Ct + 1
                Else
                    Ct = 1
                End If
                CryptChr = (CryptChr Xor Asc(Mid(Key, Ct, 1)))
                Dest = Dest & Hex(CryptChr)
                ' Each character's shift uses the previous encrypted value, so a change in one
                ' source character alters every later output value.
                LastCrypt = CryptChr

            Next Start

        ElseIf Action = "D" Then

            ' Val with an "&H" prefix parses the leading two characters as the hexadecimal seed.
            LastCrypt = Val("&H" & Left(Src, 2))
            ' Every two characters after the seed are one encrypted value, read in the same order
            ' they were written.
            For Start = 3 To Len(Src) Step 2

                CryptChr = Val("&H" & Trim(Mid(Src, Start, 2)))

                If Ct < KeyLen Then
                    Ct = Ct + 1
                Else
                    Ct = 1
                End If

                tmpSrc = (CryptChr Xor (Asc(Mid(Key, Ct, 1))))
                ' Undoes the modulo-255 addition. Example: with the previous value 200 and an XOR
                ' result of 10, the result is 255 + 10 - 200 = 65 ("A"), matching the encryption
                ' (65 + 200) Mod 255 = 10.
                If tmpSrc <= LastCrypt Then
                    tmpSrc = ((255 + tmpSrc) - LastCrypt)
                Else
                    tmpSrc = tmpSrc - LastCrypt
                End If
                Dest = Dest & Chr(tmpSrc)
                ' The chain advances with the encrypted value, not the decrypted one, mirroring
                ' the encrypt branch.
                LastCrypt = CryptChr

            Next Start

        End If

        Return Dest

    End Function
    ''' <summary>
    ''' Opens cnAGGlobal when OpenCnFlag is True and closes it when False. It opens only from Closed
    ''' and closes only from Open, so repeated calls reuse an open connection. Any failure is shown
    ''' in a message box instead of raised, so the caller goes on, possibly with a closed
    ''' connection.
    ''' </summary>
    Public Sub gp_cnAGGlobal(ByVal OpenCnFlag As Boolean)
        Try

            If OpenCnFlag Then
                If Not cnAGGlobal Is Nothing Then
                    If cnAGGlobal.State = ConnectionState.Closed Then
                        With cnAGGlobal
                            .ConnectionString = gs_ConnectStringAG
                            .Open()
                        End With
                    End If
                Else
                    With cnAGGlobal
                        .ConnectionString = gs_ConnectStringAG
                        .Open()
                    End With
                End If
            Else
                If Not cnAGGlobal Is Nothing Then
                    If cnAGGlobal.State = ConnectionState.Open Then
                        cnAGGlobal.Close()
                    End If
                End If
            End If
        Catch ex As System.Exception

            MessageBox.Show(ex.Message, "BillQuick Agent Alert", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Same open/close rule as gp_cnAGGlobal, applied to cnGlobal with gs_ConnectString; failures
    ''' show only the exception message.
    ''' </summary>
    Public Sub gp_cnGlobal(ByVal OpenCnFlag As Boolean)
        Try
            If OpenCnFlag Then
                If Not cnGlobal Is Nothing Then
                    If cnGlobal.State = ConnectionState.Closed Then
                        With cnGlobal
                            .ConnectionString = gs_ConnectString
                            .Open()
                        End With
                    End If
                Else
                    With cnGlobal
                        .ConnectionString = gs_ConnectString
                        .Open()
                    End With
                End If
            Else
                If Not cnGlobal Is Nothing Then
                    If cnGlobal.State = ConnectionState.Open Then
                        cnGlobal.Close()
                    End If
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds month/day/year without zero padding: month 3 and day 2 give "3/2/" followed by the
    ''' four-digit year. On any error a fixed placeholder string is returned instead.
    ''' </summary>
    Public Function MakeUSDATE(ByVal inDate As Date) As String
        On Error Resume Next
        MakeUSDATE = CStr(inDate.Month) & "/" & CStr(inDate.Day) & "/" & CStr(inDate.Year)
        If Err.Number Then MakeUSDATE = "01/01/1000"
    End Function

    ''' <summary>
    ''' Key-up helper for an UltraCombo. It first makes sure the list is dropped down. When
    ''' validating, if text was typed but no row is selected, it selects the first row, puts that
    ''' row's first cell text in the combo and marks the key handled. Empty text or an empty list
    ''' leaves the combo as it is.
    ''' </summary>
    Public Sub gp_ddkeyup(ByRef e As System.Windows.Forms.KeyEventArgs, ByRef ddControlName As UltraCombo, Optional ByVal pDoValidate As Boolean = True)
        If Not ddControlName.IsDroppedDown Then
            ddControlName.PerformAction(UltraComboAction.Dropdown)
        End If
        If pDoValidate Then
            If Not ddControlName.Text.Trim = "" And ddControlName.Rows.Count > 0 Then
                If ddControlName.SelectedRow Is Nothing Then
                    e.Handled = True
                    ddControlName.Rows(0).Selected = True
                    ddControlName.Text = ddControlName.Rows(0).Cells(0).Text & ""
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Finds the typed text in the grid's DataTable, or in the result of pSQL run on cnGlobal. It
    ''' tries a prefix match and then a contains match on SearchField1, then the same on
    ''' SearchField2, then on SearchField3 and SearchField4 when they are given. The first match's
    ''' SearchField1 value is then used to locate and select the grid row. It returns True once the
    ''' data matches, even if no grid row could be shown, and False on no match or any exception.
    ''' </summary>
    Public Function gp_FindRow(ByRef gridName As UltraWinGrid.UltraGrid, ByRef objTextBox As Object, ByVal SearchField1 As String, ByVal SearchField2 As String, Optional ByVal SearchField3 As String = "", Optional ByVal SearchField4 As String = "", Optional ByVal pSQL As String = "") As Boolean

        Dim rw As Integer
        Dim gRow As UltraWinGrid.UltraGridRow
        Dim R As DataRow
        Dim Found As Boolean
        Dim rws() As DataRow
        Dim dt As DataTable
        Dim DataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim Frow As Integer
        Dim fVal As String

        Try
            dt = New DataTable
            If pSQL = "" Then
                dt = CType(gridName.DataSource, DataTable)
            Else
                DataAdapter = New System.Data.OleDb.OleDbDataAdapter(pSQL, cnGlobal)
                DataAdapter.Fill(dt)
                DataAdapter.Dispose()
            End If

            If dt Is Nothing Then
                gp_FindRow = False
                Exit Function
            End If
            'Try to Find Record after
            rws = dt.Select("" & SearchField1 & " Like " & "'" & gf_CleanString(objTextBox.Text) + "*" & "'")
            ' The loop jumps out on the first row, so only the first match in table order is used.
            For Each R In rws
                Found = True
                fVal = CStr(R.Item(SearchField1))
                GoTo FoundRow
            Next R
            If Not Found Then
                rws = dt.Select("" & SearchField1 & " Like " & "'" & "*" & gf_CleanString(objTextBox.Text) & "*" & "'")
                For Each R In rws
                    Found = True
                    fVal = CStr(R.Item(SearchField1))
                    GoTo FoundRow
                Next R
            Else
                GoTo FoundRow
            End If

            If Not Found Then
                rws = dt.Select("" & SearchField2 & " Like " & "'" & gf_CleanString(objTextBox.Text) & "*" & "'")
                For Each R In rws
                    Found = True
                    ' A match on a later field still records the SearchField1 value, because the
                    ' grid row is located through that column.
                    fVal = CStr(R.Item(SearchField1))
                    GoTo FoundRow
                Next R
            Else
                GoTo FoundRow
            End If
            If Not Found Then
                rws = dt.Select("" & SearchField2 & " Like " & "'" & "*" & gf_CleanString(objTextBox.Text) & "*" & "'")
                For Each R In rws
                    Found = True
                    fVal = CStr(R.Item(SearchField1))
                    GoTo FoundRow
                Next R
            Else
                GoTo FoundRow
            End If
            If Not SearchField3 = "" Then
                If Not Found Then
                    rws = dt.Select("" & SearchField3 & " Like " & "'" & gf_CleanString(objTextBox.Text) & "*" & "'")
                    For Each R In rws
                        Found = True
                        fVal = CStr(R.Item(SearchField1))
                        GoTo FoundRow
                    Next R
                Else
                    GoTo FoundRow
                End If
                If Not Found Then
                    rws = dt.Select("" & SearchField3 & " Like " & "'" & "*" & gf_CleanString(objTextBox.Text) & "*" & "'")
                    For Each R In rws
                        Found = True
                        fVal = CStr(R.Item(SearchField1))
                        GoTo FoundRow
                    Next R
                Else
                    GoTo FoundRow
                End If
            End If
            If Not SearchField4 = "" Then
                If Not Found Then
                    rws = dt.Select("" & SearchField4 & " Like " & "'" & gf_CleanString(objTextBox.Text) & "*" & "'")
                    For Each R In rws
                        Found = True
                        fVal = CStr(R.Item(SearchField1))
                        GoTo FoundRow
                    Next R
                Else
                    GoTo FoundRow
                End If
                If Not Found Then
                    rws = dt.Select("" & SearchField4 & " Like " & "'" & "*" & gf_CleanString(objTextBox.Text) & "*" & "'")
                    For Each R In rws
                        Found = True
                        fVal = CStr(R.Item(SearchField1))
                        GoTo FoundRow
                    Next R
                Else
                    GoTo FoundRow
                End If
            End If

            ' No field matched in any form, so the grid is left unchanged.
            gp_FindRow = False
            dt = Nothing
            rws = Nothing
            R = Nothing
            Exit Function
FoundRow:
            gp_FindRow = True
            ' An Equals filter on SearchField1 makes the matching row the first visible row; it is
            ' captured and the filters are cleared again, so the grid shows all rows afterwards.
            gridName.Rows.ColumnFilters.Item(SearchField1).FilterConditions.Add(FilterComparisionOperator.Equals, fVal)
            gRow = gridName.Rows.GetRowAtVisibleIndex(0)
            gridName.Rows.ColumnFilters.ClearAllFilters()
            If Not gRow Is Nothing Then
                gridName.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(gRow)
                gridName.Select()
                gridName.ActiveRow = gRow
                ' Only row 0 is deselected explicitly; other rows that were already selected are
                ' not touched.
                gridName.Rows(0).Selected = False
                gridName.Rows(gridName.Rows.IndexOf(gRow)).Selected = True
                Exit Function
            ElseIf pSQL <> "" Then

                For Frow = 0 To gridName.Rows.Count - 1
                    rw = gridName.Rows(Frow).Index
                    If gridName.Rows(Frow).HasChild Then
                        For rw1 As Integer = 0 To gridName.Rows(Frow).ChildBands(0).Rows.Count - 1
                            If fVal.ToUpper = gridName.Rows(Frow).ChildBands(0).Rows(rw1).Cells(SearchField1).Value.ToUpper Then
                                gRow = gridName.Rows(Frow).ChildBands(0).Rows.GetRowAtVisibleIndex(rw1)
                                gridName.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(gRow)
                                gridName.ActiveRow = gRow
                                gridName.Select()
                                gridName.Rows(rw).ChildBands(0).Rows(gRow.Index).Selected = True
                                ' The active row's appearance is set to the system highlight
                                ' colours so that the child row looks selected.
                                gridName.DisplayLayout.Override.ActiveRowAppearance.BackColor = System.Drawing.SystemColors.Highlight
                                gridName.DisplayLayout.Override.ActiveRowAppearance.ForeColor = System.Drawing.SystemColors.HighlightText
                                Exit For
                            End If
                        Next rw1
                    End If
                Next Frow
            End If
            dt = Nothing
            rws = Nothing
            R = Nothing
        Catch ex As System.Exception
            gp_FindRow = False
        End Try
    End Function

    ''' <summary>
    ''' Reads one value from BQSTable by ParamName, which is AppName_KeyName except when the key is
    ''' BQDBPASSWORD or AppName is empty. For example, "Alerts" and "Port" give "Alerts_Port".
    ''' cnGlobal is opened if it was closed and is left open. A missing row yields Nothing, which
    ''' &amp; "" turns into an empty string; the result is trimmed.
    ''' </summary>
    Public Function gf_GetSettings(ByRef AppName As String, ByRef KeyName As String) As String
        On Error Resume Next

        Dim pSQL As String
        Dim ParamName As String
        Dim CnOpenFlag As Boolean
        Dim dbcom As System.Data.OleDb.OleDbCommand

        With cnGlobal
            CnOpenFlag = False
            If .State = ConnectionState.Closed Then
                gp_cnGlobal(True)
                CnOpenFlag = True
            End If
            If KeyName = "BQDBPASSWORD" Or AppName = "" Then
                ParamName = KeyName
            Else
                ParamName = AppName & "_" & KeyName
            End If
            pSQL = "SELECT ParamValue FROM BQSTable WHERE ParamName = ?"

            dbcom = New System.Data.OleDb.OleDbCommand(pSQL, cnGlobal)
            ' pSQL is cleared before the query, so that if ExecuteScalar fails and Resume Next
            ' skips the assignment, the result is empty rather than the SQL text.
            pSQL = ""
            ' OLE DB binds ? placeholders by position; the parameter name is not matched against
            ' the SQL.
            dbcom.Parameters.AddWithValue("@ParamName", ParamName)
            pSQL = dbcom.ExecuteScalar & ""
            dbcom.Dispose()

            If CnOpenFlag Then
            End If
        End With

        gf_GetSettings = pSQL.Trim
    End Function

    ''' <summary>
    ''' Runs a non-query on cnGlobal, opening it if needed, and returns the affected row count. It
    ''' returns -1 for blank text and also when execution fails, because Resume Next skips the
    ''' assignment.
    ''' </summary>
    Public Function gf_ExecuteQuery(ByVal pString As String) As Integer
        gf_ExecuteQuery = -1
        If pString.Trim = "" Then Exit Function
        On Error Resume Next
        gp_cnGlobal(True)
        Dim DbCom As New System.Data.OleDb.OleDbCommand
        With DbCom
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandText = pString
        End With
        gf_ExecuteQuery = DbCom.ExecuteNonQuery
        DbCom = Nothing
    End Function
    ''' <summary>
    ''' Same as gf_ExecuteQuery but on cnAGGlobal.
    ''' </summary>
    Public Function gf_ExecuteQueryAG(ByVal pString As String) As Integer
        gf_ExecuteQueryAG = -1
        If pString.Trim = "" Then Exit Function
        On Error Resume Next
        gp_cnAGGlobal(True)
        Dim DbCom As New System.Data.OleDb.OleDbCommand
        With DbCom
            .Connection = cnAGGlobal
            .CommandType = CommandType.Text
            .CommandText = pString
        End With
        gf_ExecuteQueryAG = DbCom.ExecuteNonQuery
        DbCom = Nothing
    End Function


    ''' <summary>
    ''' Returns the first column of the first row as a string. A supplied pCN is used as given and
    ''' is not opened here; otherwise cnGlobal is opened and used. Blank text returns an empty
    ''' string.
    ''' </summary>
    Public Function gf_ExecuteQueryScalar(ByVal pString As String, Optional ByRef pCN As System.Data.OleDb.OleDbConnection = Nothing) As String
        gf_ExecuteQueryScalar = ""
        If pString.Trim = "" Then Exit Function
        On Error Resume Next
        If pCN Is Nothing Then
            gp_cnGlobal(True)
        End If

        Dim DbCom As New System.Data.OleDb.OleDbCommand
        With DbCom
            If pCN Is Nothing Then
                .Connection = cnGlobal
            Else
                .Connection = pCN
            End If
            .CommandType = CommandType.Text
            .CommandText = pString
        End With
        Dim obj As Object
        obj = DbCom.ExecuteScalar
        ' With no row, obj is Nothing and ToString fails; Resume Next then leaves the empty
        ' default. A database null gives an empty string through DBNull.ToString.
        gf_ExecuteQueryScalar = obj.ToString
        DbCom = Nothing
    End Function
    ''' <summary>
    ''' Same as gf_ExecuteQueryScalar, but defaults to cnAGGlobal.
    ''' </summary>
    Public Function gf_ExecuteQueryScalarAG(ByVal pString As String, Optional ByRef pCN As System.Data.OleDb.OleDbConnection = Nothing) As String
        gf_ExecuteQueryScalarAG = ""
        If pString.Trim = "" Then Exit Function
        On Error Resume Next
        If pCN Is Nothing Then
            gp_cnAGGlobal(True)
        End If

        Dim DbCom As New System.Data.OleDb.OleDbCommand
        With DbCom
            If pCN Is Nothing Then
                .Connection = cnAGGlobal
            Else
                .Connection = pCN
            End If
            .CommandType = CommandType.Text
            .CommandText = pString
        End With
        Dim obj As Object
        obj = DbCom.ExecuteScalar
        gf_ExecuteQueryScalarAG = obj.ToString
        DbCom = Nothing
    End Function
    ''' <summary>
    ''' Fills a new DataTable from pSQL on pConn. The adapter opens a closed connection for the fill
    ''' and closes it again. Exceptions are swallowed, so the caller receives Nothing on failure.
    ''' </summary>
    Public Function gf_GetDataTable(ByVal pSQL As String, ByRef pConn As System.Data.OleDb.OleDbConnection) As DataTable

        Dim wadp As System.Data.OleDb.OleDbDataAdapter
        Dim wcom As System.Data.OleDb.OleDbCommand
        Try
            wcom = New System.Data.OleDb.OleDbCommand
            With wcom
                .CommandType = CommandType.Text
                .Connection = pConn
                .CommandText = pSQL
            End With
            Dim wtable As New System.Data.DataTable
            wadp = New System.Data.OleDb.OleDbDataAdapter(wcom)
            wadp.Fill(wtable)
            Return wtable
        Catch ex As System.Exception
            'Ignore Errors
        Finally
            ' Disposing the adapter and command does not affect the returned table, which holds
            ' its own rows.
            wadp.Dispose()
            wcom.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL or DataTable filter
    ''' literal: "it's" becomes "it''s". Empty input leaves ConvString unassigned, so Nothing is
    ''' returned.
    ''' </summary>
    Public Function gf_CleanString(ByVal sInput As String) As String

        Dim z As Short
        Dim NumChar As Short
        Dim ConvString As String

        For z = 1 To Len(sInput)
            If Mid(sInput, z, 1) = "'" Then
                ConvString = ConvString & "''"
            Else
                ConvString = ConvString & Mid(sInput, z, 1)
            End If
        Next z

        Return (ConvString)
    End Function
    ''' <summary>
    ''' Gives a tab control hot tracking, OS themes, the Office2007 view and the NoFocusRect draw
    ''' filter. The active tab gets the same warm gradient that gp_SetColorScheme uses for selected
    ''' rows.
    ''' </summary>
    Public Sub gp_SetTabs(ByVal ctrl As Infragistics.Win.UltraWinTabControl.UltraTabControl)

        With ctrl
            .DrawFilter = New NoFocusRect
            .UseHotTracking = Infragistics.Win.DefaultableBoolean.True
            .Style = CType(13, Infragistics.Win.UltraWinTabControl.UltraTabControlStyle)
            .UseOsThemes = Infragistics.Win.DefaultableBoolean.True
            .ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
            .ActiveTabAppearance.BackColor = System.Drawing.Color.FromArgb(251, 230, 148)
            .ActiveTabAppearance.BackColor2 = System.Drawing.Color.FromArgb(238, 149, 21)
            .HotTrackAppearance.BackColor = System.Drawing.Color.Gold
            .HotTrackAppearance.BackColor2 = System.Drawing.Color.LemonChiffon

            .TabHeaderAreaAppearance.BackColor = System.Drawing.Color.WhiteSmoke
        End With

    End Sub
    ''' <summary>
    ''' Applies one look to an UltraGrid or UltraCombo through late binding, since ctrl is Object
    ''' under Option Strict Off. Bands 0 to MaxBandNumber must exist, or indexing Bands(G) throws.
    ''' With isEditable False, cells cannot be added, deleted or edited, and a click selects the
    ''' whole row.
    ''' </summary>
    Public Sub gp_SetColorScheme(ByVal ctrl As Object, Optional ByVal AutoFitColumns As Boolean = False, Optional ByVal DoResize As Boolean = False, Optional ByVal ShowRowSelector As Boolean = True, Optional ByVal isEditable As Boolean = True, Optional ByVal CellHighlight As Short = 10, Optional ByVal MaxBandNumber As Short = 0)

        ctrl.UseFlatMode = Infragistics.Win.DefaultableBoolean.True

        ctrl.DrawFilter = New NoRowBorders_DrawFilter

        ctrl.UseOsThemes = Infragistics.Win.DefaultableBoolean.True
        Dim oGrid As Object
        Dim isUltraCombo As Boolean = False
        Dim ugrdList As UltraGridColumn
        Dim B As Short
        Dim G As Short
        Dim C As Short
        Dim COL As Short

        If TypeOf ctrl Is UltraCombo Then isUltraCombo = True

        oGrid = ctrl.DisplayLayout
        With oGrid.Override
            .BorderStyleRow = UIElementBorderStyle.None
            .BorderStyleCell = UIElementBorderStyle.None
            .TemplateAddRowAppearance.BackColor = Color.LightYellow
            If Not isEditable Then
                .SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
                .SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
                .SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
                .AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
                .AllowDelete = Infragistics.Win.DefaultableBoolean.False
                .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            End If
        End With
        With oGrid.Appearance
            .BackColor = Color.White
            .BackColorDisabled = Color.WhiteSmoke
            .FontData.Name = "Verdana"
            .FontData.SizeInPoints = 8
        End With

        With oGrid.Override
            .MinRowHeight = 16
            .DefaultRowHeight = 18
        End With

        ' The band range is inclusive: the default 0 styles only the root band, and 1 styles the
        ' root band and its first child band.
        For G = 0 To MaxBandNumber

            For Each ugrdList In oGrid.Bands(G).Columns
                ugrdList.Header.Appearance.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
            Next

        Next G
        With oGrid
            For G = 0 To MaxBandNumber
                With .Bands(G).Override.HeaderAppearance
                    .ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
                    .BackColor = Color.White
                    .BackColor2 = Color.LightSteelBlue
                    .BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
                End With
                .Bands(G).Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
                .Bands(G).Override.HeaderAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.False
                .Bands(G).Override.HeaderAppearance.FontData.SizeInPoints = 8.5
                .Bands(G).Override.HeaderAppearance.FontData.Name = "Arial"
                .Bands(G).Override.HeaderAppearance.ForeColor = Color.Black
            Next G

            .Override.CellAppearance.BorderColor = Color.Gainsboro
            .CaptionAppearance.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
            .CaptionAppearance.BackColor = Color.White
            .CaptionAppearance.BackColor2 = Color.LightSteelBlue
            .CaptionAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
            .UseFixedHeaders = False

            If isEditable Then
                .Override.EditCellAppearance.BackColor = System.Drawing.Color.FromArgb(CType(255, System.Byte), CType(255, System.Byte), CType(192, System.Byte))
                .Override.EditCellAppearance.FontData.SizeInPoints = 10.0!
            End If

            For G = 0 To MaxBandNumber
                With .Bands(G).Override.RowAlternateAppearance
                    .BackColor = Color.White
                    .BackColor2 = Color.GhostWhite
                    .BackHatchStyle = Infragistics.Win.BackHatchStyle.NarrowHorizontal
                    .BorderColor = Color.Transparent
                End With
                With .Bands(G).Override.RowAppearance
                    .BackColor = Color.White
                End With
                .Bands(G).Override.RowAlternateAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.None
                .Bands(G).Override.RowAppearance.BorderColor = Color.Gainsboro
            Next G

            ' Row selectors get the same white-to-steel-blue gradient as headers and captions.
            If ShowRowSelector Then
                .Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True
                .Override.RowSelectorAppearance.BackColor = Color.White
                .Override.RowSelectorAppearance.BackColor2 = Color.LightSteelBlue
                .Override.RowSelectorAppearance.BackGradientStyle = CType(20, Infragistics.Win.GradientStyle)
            Else
                .Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
            End If

            For G = 0 To MaxBandNumber
                With .Bands(G).Override.SelectedRowAppearance
                    .BackColor = Color.FromArgb(251, 230, 148)
                    .BackColor2 = Color.FromArgb(238, 149, 21)
                    .BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
                    .ForeColor = Color.Navy
                    .BackHatchStyle = Infragistics.Win.BackHatchStyle.None
                End With
            Next G

            If AutoFitColumns Then
                .AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
            End If

        End With


        ' Combo-only properties are set last and only for an UltraCombo; through late binding they
        ' would throw on a grid.
        If isUltraCombo Then

            ctrl.BorderStyle = UIElementBorderStyle.Default
            ctrl.CharacterCasing = CharacterCasing.Normal
            ctrl.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
            ctrl.Appearance.BackColor = Color.White

        End If

    End Sub
    ''' <summary>
    ''' For InitializeLayout handlers: makes the grid read-only, with row selection on click,
    ''' left-aligned bold headers, single-column sorting and no row selectors. It changes only the
    ''' layout's Override.
    ''' </summary>
    Public Sub fp_SetGridlayout(ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)

        With e.Layout.Override

            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            .HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .HeaderAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
            .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
            .RowSelectors = Infragistics.Win.DefaultableBoolean.False
        End With

    End Sub

    ''' <summary>
    ''' Plays the file with the SND_ASYNC flag, so the call returns at once while the sound plays;
    ''' any failure is ignored.
    ''' </summary>
    Public Sub gp_playSound(ByRef sndFile As String)
        Try
            Dim intflag As Short
            intflag = CShort(regDeclarations.sndPlaySound(sndFile, regDeclarations.SND_ASYNC))
        Catch ex As System.Exception
            'Catch silently and don't play sound
        End Try
    End Sub
    ''' <summary>
    ''' Draw filter for grid cells. It suppresses each cell's own fill and borders and draws only a
    ''' solid right-hand border, so a grid shows vertical column lines and no row lines. It takes
    ''' effect once assigned to a control's DrawFilter, as gp_SetColorScheme does.
    ''' </summary>
    Public Class NoRowBorders_DrawFilter
        Implements IUIElementDrawFilter

        Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, _
        ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements _
        Infragistics.Win.IUIElementDrawFilter.DrawElement

            Select Case drawPhase
                Case Infragistics.Win.DrawPhase.BeforeDrawFill
                    ' Returning True marks the phase as handled, so the cell's default background
                    ' fill is skipped.
                    Return True
                Case Infragistics.Win.DrawPhase.BeforeDrawBorders ' No Borders
                    Dim ce As Infragistics.Win.UltraWinGrid.CellUIElement = CType(drawParams.Element, _
                        Infragistics.Win.UltraWinGrid.CellUIElement)
                    ' The rectangle is grown by one pixel above and below, so the right borders of
                    ' stacked cells join into an unbroken column line.
                    drawParams.DrawBorders(Infragistics.Win.UIElementBorderStyle.Solid, _
                        Windows.Forms.Border3DSide.Right, Rectangle.Inflate(ce.Rect, 0, 1))
                    Return True

            End Select

        End Function

        Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements _
        Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter

            ' Elements that are not cells fall through and return the default of no phases, so
            ' DrawElement is never called for them.
            If TypeOf drawParams.Element Is Infragistics.Win.UltraWinGrid.CellUIElement Then
                ' Only work with Cells
                Return DrawPhase.BeforeDrawBorders Or DrawPhase.BeforeDrawFill
            End If

        End Function

    End Class

End Module
