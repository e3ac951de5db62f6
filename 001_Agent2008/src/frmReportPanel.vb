' Provides the dialog that saves the reports form's current criteria, report location, database
' connection and, optionally, schedule as a new memorized report. The Load handler fills table
' "Qry" from the Report table through an adapter and command builder. The OK handler checks the
' typed name and then calls ff_savenew, which copies the reports form's controls into a new row,
' inserts it through that adapter, reloads the table as "Qry2" and rebinds the reports form's name
' combo. When automation is ticked, it also adds a linked row to the shared Autorunstng table.
' Load must run before any save, because saving relies on "Qry" and on the adapter that Load
' builds; Closed disposes both.
Imports System.Data.OleDb

Public Class frmReportPanel
    Inherits System.Windows.Forms.Form
    Dim _callingForm As String
    Dim _FormName As String
    Dim _newLabel As String
    ''' <summary>
    ''' Load builds this adapter over the Report table, and its command builder supplies the insert
    ''' command that ff_savenew uses when it calls Update. ff_savenew replaces it with a new adapter
    ''' after the insert.
    ''' </summary>
    Dim dataAdapter As New OleDbDataAdapter
    ''' <summary>
    ''' Holds "Qry", the rows loaded at Load plus any added here, and, after a save, "Qry2", the
    ''' reloaded copy that the reports form's combo is bound to.
    ''' </summary>
    Dim datasource As New DataSet
    Dim cmdBuilder As New OleDbCommandBuilder
    Dim dataAdapter_Setting As New OleDbDataAdapter
    Dim cmdBuilder_Setting As New OleDbCommandBuilder
    Dim _tableSource As String
    Dim _errMessage As String
    Dim _OKSelected As Boolean
    Dim _selectedID As String
    Dim _newStatus As String
    ''' <summary>
    ''' _top and _left are applied in Load, so callers must set dialogTop and dialogLeft before the
    ''' form is shown for the position to take effect.
    ''' </summary>
    Dim _top As Integer
    Dim _left As Integer


    Public Property callingForm() As String
        Get
            callingForm = _callingForm
        End Get
        Set(ByVal value As String)
            _callingForm = value
        End Set
    End Property
    Public Property errMessage() As String
        Get
            errMessage = _errMessage
        End Get
        Set(ByVal value As String)
            _errMessage = value
        End Set
    End Property

    Public Property newStatus() As String
        Get
            newStatus = _newStatus
        End Get
        Set(ByVal value As String)
            _newStatus = value
        End Set
    End Property

    Public Property dialogTop() As Integer
        Get
            dialogTop = _top
        End Get
        Set(ByVal value As Integer)
            _top = value
        End Set
    End Property

    Public Property dialogLeft() As Integer
        Get
            dialogLeft = _left
        End Get
        Set(ByVal value As Integer)
            _left = value
        End Set
    End Property
    ''' <summary>
    ''' Checks the name first. Only a return of -1 from ff_savenew closes the dialog; a return of 0
    ''' (blank name, duplicate name or error) leaves it open so the user can correct the name or
    ''' cancel.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim li_temp As Short
        Try

            If Trim(txtNewQueryName.Text) = "" Then
                MessageBox.Show("Please provide a name for the Memorized Report Settings.", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtNewQueryName.Focus()
                Exit Sub
            End If
            ' Only the first character is tested, because IndexOf(str) = 0 means the trimmed name
            ' starts with str: "#Sales" and " .x" are rejected, but "Sales#1" is accepted.
            Dim s As String() = {".", "!", "@", "#", "$", "%", "^", "&", "*", ",", "/", ";"}
            For Each str As String In s
                If Trim(txtNewQueryName.Text).IndexOf(str) = 0 Then
                    MessageBox.Show("Memorised report name cannot begin with a special character!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtNewQueryName.Focus()
                    Exit Sub
                End If
            Next
            Cursor.Current = Cursors.WaitCursor
            ' ff_savenew reports success as -1 and failure as 0.
            li_temp = ff_savenew()
            If li_temp = -1 Then
                Me.Refresh()
                MessageBox.Show("Memorized Report Settings were saved successfully", "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                ' A successful save re-enables the reports form's "kSave" toolbar tool.
                frmReports.DefInstance.TB.Tools("kSave").SharedProps.Enabled = True
                Me.Close()
            ElseIf li_temp = 0 Then
                Me.Refresh()
            End If
        Catch ex As Exception
            ' Any exception is reported without closing the dialog, and Finally restores the
            ' cursor whichever path was taken.
            gp_ExceptionHandler(ex, False, "VelroVio Agent 2008")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns -1 once the report row is inserted and 0 for a blank name, a duplicate name or any
    ''' exception. The report row is built from the reports form's controls, not from this dialog's
    ''' controls, except for the name.
    ''' </summary>
    Public Function ff_savenew() As Short
        Dim sSQL As String
        Dim li_temp As Short
        Dim QIDtemp As String
        Dim rowlist() As DataRow
        Dim lsFrom, lsTo As String
        Try
            li_temp = 0
            QIDtemp = Trim(txtNewQueryName.Text) & ""
            ' The typed name is pushed into the reports form's combo and read back, so the
            ' duplicate check, the stored QueryName and the later QueryID lookup all use the combo
            ' text.
            frmReports.DefInstance.cmbQueryName.Text = Trim(Me.txtNewQueryName.Text) & ""
            QIDtemp = Trim(frmReports.DefInstance.cmbQueryName.Text) & ""
            If QIDtemp = "" Then
                Exit Function
            End If
            ' Single quotes are doubled for the Select filter, so O'Neil becomes 'O''Neil'. The
            ' match is exact on the whole name, and with the DataTable default of case-insensitive
            ' comparison, "sales" counts as a duplicate of "Sales".
            rowlist = datasource.Tables("Qry").Select("QueryName='" + QIDtemp.Replace("'", "''") + "'")
            ' Both conditions are evaluated because VB And does not short-circuit; a non-empty
            ' rowlist already implies the table has rows.
            If rowlist.Length > 0 And datasource.Tables("Qry").Rows.Count > 0 Then
                li_temp = 0
                MessageBox.Show("You have attempted to use an existing Memorized Report Settings name!" & vbCrLf & _
                "Please enter a different name or click on CANCEL.", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtNewQueryName.Focus()
                Exit Function
            End If

            Dim QRId As DataRow
            QRId = datasource.Tables("Qry").NewRow
            With frmReports.DefInstance
                QRId.Item("QueryName") = Trim(.cmbQueryName.Text) & ""
                QRId.Item("QueryString") = Trim(.txtQuery.Text) & ""
                ' CInt on a Boolean gives -1 for True and 0 for False, so every On and And flag is
                ' stored as -1 or 0.
                QRId.Item("QueryAutomate") = CInt(.chkQueryAutomate.Checked)
                QRId.Item("QueryAppend") = CInt(.chkAppend.Checked)
                QRId.Item("Q1On") = CInt(.chk1.Checked)
                QRId.Item("Q1And") = CInt(.opt1a.Checked)
                QRId.Item("QueryReportPath") = gs_ReportDir
                QRId.Item("Q1Field") = Trim(.cmbField1.Text) & ""
                QRId.Item("Q1RangeType") = .cmbDate1.Text

                ' Dates are stored as unpadded month/day/year text; day 5 of month 7 becomes
                ' "7/5/" followed by the year.
                lsFrom = Month(.dateFrom1.Value).ToString & "/" & Microsoft.VisualBasic.Day(.dateFrom1.Value).ToString & "/" & Year(.dateFrom1.Value).ToString
                lsTo = Month(.dateTo1.Value).ToString & "/" & Microsoft.VisualBasic.Day(.dateTo1.Value).ToString & "/" & Year(.dateTo1.Value).ToString
                QRId.Item("Q1From") = lsFrom
                QRId.Item("Q1To") = lsTo
                ' Range mode stores the option button's Boolean, but it is forced to False when no
                ' range type was chosen, so a checked option with an empty cmbDate1 saves as off.
                QRId.Item("Q1Rangeon") = .opt1a.Checked
                If .opt1a.Checked And Trim(.cmbDate1.Text) = "" Then
                    QRId.Item("Q1Rangeon") = False
                End If

                QRId.Item("Q2On") = CInt(.chk2.Checked)
                QRId.Item("Q2And") = CInt(.opt2a.Checked)
                QRId.Item("Q2Field") = Trim(.cmbField2.Text) & ""
                QRId.Item("Q2RangeType") = .cmbDate2.Text
                lsFrom = Month(.dateFrom2.Value).ToString & "/" & Microsoft.VisualBasic.Day(.dateFrom2.Value).ToString & "/" & Year(.dateFrom2.Value).ToString
                lsTo = Month(.dateTo2.Value).ToString & "/" & Microsoft.VisualBasic.Day(.dateTo2.Value).ToString & "/" & Year(.dateTo2.Value).ToString
                QRId.Item("Q2From") = lsFrom
                QRId.Item("Q2To") = lsTo
                QRId.Item("Q2Rangeon") = .opt2a.Checked
                If .opt2a.Checked And Trim(.cmbDate2.Text) = "" Then
                    QRId.Item("Q2Rangeon") = False
                End If
                ' Criteria 3 to 6 store the raw text of their From and To combos rather than
                ' formatted dates.
                QRId.Item("Q3On") = CInt(.chk3.Checked)
                QRId.Item("Q4On") = CInt(.chk4.Checked)
                QRId.Item("Q5On") = CInt(.chk5.Checked)
                QRId.Item("Q6On") = CInt(.chk6.Checked)
                QRId.Item("Q3And") = CInt(.opt3a.Checked)
                QRId.Item("Q4And") = CInt(.opt4a.Checked)
                QRId.Item("Q5And") = CInt(.opt5a.Checked)
                QRId.Item("Q6And") = CInt(.opt6a.Checked)
                QRId.Item("Q3Field") = Trim(.cmbField3.Text) & ""
                QRId.Item("Q4Field") = Trim(.cmbField4.Text) & ""
                QRId.Item("Q5Field") = Trim(.cmbField5.Text) & ""
                QRId.Item("Q6Field") = Trim(.cmbField6.Text) & ""
                QRId.Item("Q3From") = Trim(.cmbFrom3.Text) & ""
                QRId.Item("Q4From") = Trim(.cmbFrom4.Text) & ""
                QRId.Item("Q5From") = Trim(.cmbFrom5.Text) & ""
                QRId.Item("Q6From") = Trim(.cmbFrom6.Text) & ""
                QRId.Item("Q3To") = Trim(.cmbTo3.Text) & ""
                QRId.Item("Q4To") = Trim(.cmbTo4.Text) & ""
                QRId.Item("Q5To") = Trim(.cmbTo5.Text) & ""
                QRId.Item("Q6To") = Trim(.cmbTo6.Text) & ""
                QRId.Item("QueryReportName") = Trim(fs_ReportWanted) & ""
                QRId.Item("QSand") = CInt(.optQSa.Checked)
                QRId.Item("QSOn") = CInt(.optQSo.Checked)
                ' Each database option writes its own IsBQDB code: 1 for this one, 0 for the next,
                ' then 2 and 3 for the two SQL choices. If no option is checked, the DB columns
                ' keep the new row's defaults.
                If .rbUseBQAccessDB.Checked Then
                    If .txtDBName.Text <> "" Then
                        QRId.Item("DBName") = Trim(.txtDBName.Text) & ""
                        QRId.Item("IsBQDB") = 1

                        If .txtPwd.Text <> "" Then
                            ' A non-empty password is stored only after passing through DoEncrypt;
                            ' an empty one is stored as an empty string.
                            QRId.Item("DBPwd") = DoEncrypt(.txtPwd.Text)
                        Else
                            QRId.Item("DBPwd") = ""
                        End If
                    Else
                        ' A blank database name under this option falls back to gs_DBDir instead
                        ' of being left empty.
                        QRId.Item("DBName") = gs_DBDir
                        QRId.Item("IsBQDB") = 1
                    End If
                End If

                If .rbUseAccessDB.Checked Then
                    If .txtDBName.Text <> "" Then
                        QRId.Item("DBName") = Trim(.txtDBName.Text) & ""
                        QRId.Item("IsBQDB") = 0

                        If .txtPwd.Text <> "" Then
                            QRId.Item("DBPwd") = DoEncrypt(.txtPwd.Text)
                        Else
                            QRId.Item("DBPwd") = ""
                        End If
                    Else
                        QRId.Item("DBName") = ""
                        QRId.Item("IsBQDB") = 0
                    End If
                End If

                ' The SQL choices also record server name and user id; a blank database selection
                ' clears all four connection columns.
                If .rbUseBQSQLDB.Checked Then
                    If .cmbSQLDB.Text.Trim <> "" Then
                        QRId.Item("DBName") = Trim(.cmbSQLDB.Text) & ""
                        QRId.Item("IsBQDB") = 2
                        QRId.Item("DBSQLServerName") = .txtDBSQLServerName.Text
                        QRId.Item("DBSQLUserID") = .txtSQLUserID.Text

                        If .txtSQLUserPwd.Text <> "" Then
                            QRId.Item("DBPwd") = DoEncrypt(.txtSQLUserPwd.Text)
                        Else
                            QRId.Item("DBPwd") = ""
                        End If
                    Else
                        QRId.Item("DBName") = ""
                        QRId.Item("IsBQDB") = 2
                        QRId.Item("DBSQLServerName") = ""
                        QRId.Item("DBSQLUserID") = ""
                        QRId.Item("DBPwd") = ""
                    End If
                End If

                If .rbUseSQLDB.Checked Then
                    If .cmbSQLDB.Text.Trim <> "" Then
                        QRId.Item("DBName") = Trim(.cmbSQLDB.Text) & ""
                        QRId.Item("IsBQDB") = 3
                        QRId.Item("DBSQLServerName") = .txtDBSQLServerName.Text
                        QRId.Item("DBSQLUserID") = .txtSQLUserID.Text

                        If .txtSQLUserPwd.Text <> "" Then
                            QRId.Item("DBPwd") = DoEncrypt(.txtSQLUserPwd.Text)
                        Else
                            QRId.Item("DBPwd") = ""
                        End If
                    Else
                        QRId.Item("DBName") = ""
                        QRId.Item("IsBQDB") = 3
                        QRId.Item("DBSQLServerName") = ""
                        QRId.Item("DBSQLUserID") = ""
                        QRId.Item("DBPwd") = ""
                    End If
                End If

                ' Adding the row gives it the Added state, which is what makes the HasChanges test
                ' below true.
                datasource.Tables("Qry").Rows.Add(QRId)
            End With

            ' Update sends the added row through the builder-generated insert; AcceptChanges then
            ' marks it Unchanged so a later Update will not insert it again.
            If datasource.HasChanges(DataRowState.Added) Then
                dataAdapter.Update(datasource.Tables("Qry"))
                datasource.Tables("Qry").AcceptChanges()
            End If
            ' Success is fixed here, before the reload and scheduling; an exception after this
            ' point reaches Catch and returns 0 even though the report row is already stored.
            li_temp = -1
            'Populate again.
            sSQL = "SELECT * FROM [Report] ORDER  BY [QueryName];"
            ' The reload uses a fresh adapter so that the combo's new source includes values
            ' assigned by the database, such as QueryID. MissingSchemaAction is set only after
            ' Fill and FillSchema, so it affects later fills only.
            dataAdapter = New OleDbDataAdapter(sSQL, ConAG)
            cmdBuilder = New OleDbCommandBuilder(dataAdapter)

            dataAdapter.Fill(datasource, "Qry2")
            dataAdapter.FillSchema(datasource, SchemaType.Source, "Qry2")
            dataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey

            frmReports.DefInstance.cmbQueryName.DataSource = datasource.Tables("Qry2")
            frmReports.DefInstance.cmbQueryName.DisplayMember = "QueryName"
            frmReports.DefInstance.cmbQueryName.ValueMember = "QueryName"
            Dim rwNewMemReport() As DataRow
            Dim strQueryID As String
            ' The new QueryID is found by name in the reloaded rows; if no row matches, strQueryID
            ' stays Nothing.
            rwNewMemReport = datasource.Tables("Qry2").Select("QueryName='" + QIDtemp.Replace("'", "''") + "'")
            If rwNewMemReport.Length > 0 Then
                strQueryID = CStr(rwNewMemReport(0).Item("QueryID"))
            End If
            rwNewMemReport = Nothing
            'Decide whether to autopopulate the Autorunstng table.
            Dim URow As DataRow
            With frmReports.DefInstance
                ' The reports form's email body is reset to fixed text every time; that text is
                ' what the schedule row stores.
                .txtEmailbody.Text = "This report was generated automatically by VelroVio Agent." & vbCrLf & vbCrLf
                .txtEmailbody.Text = .txtEmailbody.Text + ("To view the report, please click on the attached file." & vbCrLf & vbCrLf)
                .txtEmailbody.Text = .txtEmailbody.Text + ("Thank You. ")
                ' A schedule row is written only when automation is ticked; otherwise the save
                ' ends after the reload.
                If .chkQueryAutomate.CheckState = CheckState.Checked Then
                    'Add to Autorunstng.
                    System.Windows.Forms.Application.DoEvents()
                    URow = dSet.Tables("Autorunstng").NewRow
                    ' Frequency codes run from 1 to 9. ProcessOn is stored one period earlier than
                    ' the date picked: for WEEKLY a picked date D is stored as D minus 7 days.
                    ' NEVER keeps D, and any unlisted text also gets code 9 but D minus 365 days.
                    Select Case UCase(.cmbFreq.Text)
                        Case "DAILY"
                            URow.Item("Frequency") = 1
                            ' OLE Automation dates count whole days, so subtracting 1 from
                            ' ToOADate moves the date back one day.
                            URow.Item("ProcessOn") = DateTime.FromOADate(DateValue(CStr(.cmbProcessOn.Value)).ToOADate - 1)
                        Case "WEEKLY"
                            URow.Item("Frequency") = 2
                            URow.Item("ProcessOn") = DateTime.FromOADate(DateValue(CStr(.cmbProcessOn.Value)).ToOADate - 7)
                        Case "BI-WEEKLY"
                            URow.Item("Frequency") = 3
                            URow.Item("ProcessOn") = DateTime.FromOADate(DateValue(CStr(.cmbProcessOn.Value)).ToOADate - 14)
                        Case "HALF-MONTH"
                            URow.Item("Frequency") = 4
                            URow.Item("ProcessOn") = DateTime.FromOADate(DateValue(CStr(.cmbProcessOn.Value)).ToOADate - 15)
                        Case "MONTHLY"
                            URow.Item("Frequency") = 5
                            ' Month periods use DateAdd, which clamps to the month's last day: the
                            ' 31st minus one month lands on the 30th when the prior month has 30
                            ' days.
                            URow.Item("ProcessOn") = DateAdd(DateInterval.Month, -1, DateValue(CStr(.cmbProcessOn.Value)))
                        Case "BI-MONTHLY"
                            URow.Item("Frequency") = 6
                            URow.Item("ProcessOn") = DateAdd(DateInterval.Month, -2, DateValue(CStr(.cmbProcessOn.Value)))
                        Case "QUARTERLY"
                            URow.Item("Frequency") = 7
                            URow.Item("ProcessOn") = DateAdd(DateInterval.Month, -3, DateValue(CStr(.cmbProcessOn.Value)))
                        Case "YEARLY"
                            URow.Item("Frequency") = 8
                            URow.Item("ProcessOn") = DateAdd(DateInterval.Month, -12, DateValue(CStr(.cmbProcessOn.Value)))
                        Case "NEVER"
                            URow.Item("Frequency") = 9
                            URow.Item("ProcessOn") = DateValue(CStr(.cmbProcessOn.Value))
                        Case Else
                            URow.Item("Frequency") = 9
                            URow.Item("ProcessOn") = DateTime.FromOADate(DateValue(CStr(.cmbProcessOn.Value)).ToOADate - 365)
                    End Select
                    ' Action columns store the CheckState value: 0 for unchecked, 1 for checked, 2
                    ' for indeterminate.
                    URow.Item("ActionPrint") = .chkprint.CheckState
                    URow.Item("ActionClientGps") = .chkClientGps.CheckState
                    URow.Item("PrinterName") = Trim(.cmbPrinterName.Text) & ""
                    URow.Item("ActionEmaiLEmplTitle") = .chktitle.CheckState
                    URow.Item("EmailEmplTitles") = Trim(.txtEmailTitles.Text) & ""
                    URow.Item("ActionEmail") = .chkEmail.CheckState
                    URow.Item("EmailTo") = Trim(.txtEmailAddresses.Text)
                    URow.Item("ActionPreview") = .chkPreview.CheckState
                    URow.Item("ActionEmpGps") = .chkEmpGps.CheckState
                    URow.Item("EmailEmpGps") = Trim(.txtEmailEmpGps.Text)
                    URow.Item("ActionClientGps") = .chkClientGps.CheckState
                    URow.Item("EmailClientGps") = Trim(.txtEmailClientGps.Text)
                    URow.Item("ActionEmaiLEmplTitle") = .chktitle.CheckState
                    URow.Item("EmailEmplTitles") = Trim(.txtEmailTitles.Text)
                    URow.Item("Emailbody") = .txtEmailbody.Text
                    ' This QueryID is the only link between the schedule row and the report row
                    ' saved above.
                    URow.Item("QueryID") = strQueryID
                    dSet.Tables("Autorunstng").Rows.Add(URow)
                    ' HasChanges is tested on the whole dSet, so pending changes in its other
                    ' tables also trigger this Update, but only Autorunstng is sent and accepted.
                    If dSet.HasChanges(DataRowState.Added) Or dSet.HasChanges(DataRowState.Modified) Then
                        fa_Autorunstng.Update(dSet.Tables("Autorunstng"))
                        dSet.Tables("Autorunstng").AcceptChanges()
                    End If
                    li_temp = -1
                End If
            End With
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "VelroVio Agent 2008")
            li_temp = 0
        End Try
        ff_savenew = li_temp
    End Function

    ''' <summary>
    ''' Saves the same name, query string, report location and database settings as ff_savenew, but
    ''' none of the criteria columns. It always adds a schedule row with Frequency 0, preview on and
    ''' every other action off. It returns True on success and False for a blank or duplicate name
    ''' or an error.
    ''' </summary>
    Private Function ff_Save() As Boolean

        Dim sSQL As String
        Dim li_temp As Boolean
        Dim QIDtemp As String
        Dim rowlist() As DataRow
        Try
            li_temp = False
            QIDtemp = Trim(txtNewQueryName.Text) & ""
            frmReports.DefInstance.cmbQueryName.Text = Trim(Me.txtNewQueryName.Text) & ""
            QIDtemp = Trim(frmReports.DefInstance.cmbQueryName.Text) & ""
            If QIDtemp = "" Then
                Exit Function
            End If
            rowlist = datasource.Tables("Qry").Select("QueryName='" + QIDtemp.Replace("'", "''") + "'")
            If rowlist.Length > 0 And datasource.Tables("Qry").Rows.Count > 0 Then
                li_temp = False
                MessageBox.Show("You have attempted to use an existing Memorized Report Settings name!" & vbCrLf & _
                "Please enter a different name or click on CANCEL.", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtNewQueryName.Focus()
                Exit Function
            End If

            Dim QRId As DataRow
            QRId = datasource.Tables("Qry").NewRow
            With frmReports.DefInstance
                QRId.Item("QueryName") = Trim(.cmbQueryName.Text) & ""
                QRId.Item("QueryString") = Trim(.txtQuery.Text) & ""

                QRId.Item("QueryReportPath") = gs_ReportDir
                ' Unlike ff_savenew, the report name is stored without trimming.
                QRId.Item("QueryReportName") = fs_ReportWanted & ""
                If .rbUseBQAccessDB.Checked Then
                    If .txtDBName.Text <> "" Then
                        QRId.Item("DBName") = Trim(.txtDBName.Text) & ""
                        QRId.Item("IsBQDB") = 1

                        If .txtPwd.Text <> "" Then
                            QRId.Item("DBPwd") = DoEncrypt(.txtPwd.Text)
                        Else
                            QRId.Item("DBPwd") = ""
                        End If
                    Else
                        QRId.Item("DBName") = gs_DBDir
                        QRId.Item("IsBQDB") = 1
                    End If
                End If

                If .rbUseAccessDB.Checked Then
                    If .txtDBName.Text <> "" Then
                        QRId.Item("DBName") = Trim(.txtDBName.Text) & ""
                        QRId.Item("IsBQDB") = 0

                        If .txtPwd.Text <> "" Then
                            QRId.Item("DBPwd") = DoEncrypt(.txtPwd.Text)
                        Else
                            QRId.Item("DBPwd") = ""
                        End If
                    Else
                        QRId.Item("DBName") = ""
                        QRId.Item("IsBQDB") = 0
                    End If
                End If

                If .rbUseBQSQLDB.Checked Then
                    If .cmbSQLDB.Text.Trim <> "" Then
                        QRId.Item("DBName") = Trim(.cmbSQLDB.Text) & ""
                        QRId.Item("IsBQDB") = 2
                        QRId.Item("DBSQLServerName") = .txtDBSQLServerName.Text
                        QRId.Item("DBSQLUserID") = .txtSQLUserID.Text

                        If .txtSQLUserPwd.Text <> "" Then
                            QRId.Item("DBPwd") = DoEncrypt(.txtSQLUserPwd.Text)
                        Else
                            QRId.Item("DBPwd") = ""
                        End If
                    Else
                        QRId.Item("DBName") = ""
                        QRId.Item("IsBQDB") = 2
                        QRId.Item("DBSQLServerName") = ""
                        QRId.Item("DBSQLUserID") = ""
                        QRId.Item("DBPwd") = ""
                    End If
                End If

                If .rbUseSQLDB.Checked Then
                    If .cmbSQLDB.Text.Trim <> "" Then
                        QRId.Item("DBName") = Trim(.cmbSQLDB.Text) & ""
                        QRId.Item("IsBQDB") = 3
                        QRId.Item("DBSQLServerName") = .txtDBSQLServerName.Text
                        QRId.Item("DBSQLUserID") = .txtSQLUserID.Text

                        If .txtSQLUserPwd.Text <> "" Then
                            QRId.Item("DBPwd") = DoEncrypt(.txtSQLUserPwd.Text)
                        Else
                            QRId.Item("DBPwd") = ""
                        End If
                    Else
                        QRId.Item("DBName") = ""
                        QRId.Item("IsBQDB") = 3
                        QRId.Item("DBSQLServerName") = ""
                        QRId.Item("DBSQLUserID") = ""
                        QRId.Item("DBPwd") = ""
                    End If
                End If

                datasource.Tables("Qry").Rows.Add(QRId)
            End With

            If datasource.HasChanges(DataRowState.Added) Then
                dataAdapter.Update(datasource.Tables("Qry"))
                datasource.Tables("Qry").AcceptChanges()
            End If
            li_temp = True
            'Populate again.
            sSQL = "SELECT * FROM [Report] ORDER  BY [QueryName];"
            dataAdapter = New OleDbDataAdapter(sSQL, ConAG)
            cmdBuilder = New OleDbCommandBuilder(dataAdapter)

            dataAdapter.Fill(datasource, "Qry2")
            dataAdapter.FillSchema(datasource, SchemaType.Source, "Qry2")
            dataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey

            frmReports.DefInstance.cmbQueryName.DataSource = datasource.Tables("Qry2")
            frmReports.DefInstance.cmbQueryName.DisplayMember = "QueryName"
            frmReports.DefInstance.cmbQueryName.ValueMember = "QueryName"
            Dim rwNewMemReport() As DataRow
            Dim strQueryID As String
            rwNewMemReport = datasource.Tables("Qry2").Select("QueryName='" + QIDtemp.Replace("'", "''") + "'")
            If rwNewMemReport.Length > 0 Then
                strQueryID = CStr(rwNewMemReport(0).Item("QueryID"))
            End If
            rwNewMemReport = Nothing
            'Decide whether to autopopulate the Autorunstng table.
            Dim URow As DataRow
            With frmReports.DefInstance
                .txtEmailbody.Text = "This report was generated automatically by VelroVio Agent." & vbCrLf & vbCrLf
                .txtEmailbody.Text = .txtEmailbody.Text + ("To view the report, please click on the attached file." & vbCrLf & vbCrLf)
                .txtEmailbody.Text = .txtEmailbody.Text + ("Thank You. ")

                'Add to Autorunstng.

                URow = dSet.Tables("Autorunstng").NewRow
                URow.Item("Frequency") = 0
                URow.Item("ActionPrint") = 0
                URow.Item("PrinterName") = Trim(.cmbPrinterName.Text) & ""
                URow.Item("ActionEmail") = 0
                ' -1 is the stored form of True, so preview is the only action enabled by default.
                URow.Item("ActionPreview") = -1
                URow.Item("ActionEmpGps") = 0
                URow.Item("EmailEmpGps") = ""
                URow.Item("ActionClientGps") = 0
                URow.Item("EmailClientGps") = ""
                URow.Item("ActionEmaiLEmplTitle") = 0
                URow.Item("EmailEmplTitles") = ""
                URow.Item("Emailbody") = .txtEmailbody.Text
                URow.Item("QueryID") = strQueryID
                dSet.Tables("Autorunstng").Rows.Add(URow)
                If dSet.HasChanges(DataRowState.Added) Or dSet.HasChanges(DataRowState.Modified) Then
                    fa_Autorunstng.Update(dSet.Tables("Autorunstng"))
                    dSet.Tables("Autorunstng").AcceptChanges()
                End If
                li_temp = True
            End With
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "VelroVio Agent 2008")
            ' Assigning 0 to the Boolean result yields False.
            li_temp = 0
        End Try

        ff_Save = li_temp
    End Function

    ''' <summary>
    ''' Closing without saving leaves "Qry" unchanged and the reports form untouched, except that no
    ''' name is copied into its combo.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Positions the dialog from the values set through dialogLeft and dialogTop, then loads the
    ''' Report table into "Qry". FillSchema adds column types and key information so that NewRow and
    ''' Select in the save routines see the full column set.
    ''' </summary>
    Private Sub frmReportPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.Left = _left
            Me.Top = _top
            txtNewQueryName.Focus()
            Dim strSQL As String
            strSQL = "SELECT * FROM [Report] ORDER BY [QueryName];"
            dataAdapter = New OleDbDataAdapter(strSQL, ConAG)
            ' Creating the command builder over this adapter is what lets dataAdapter.Update
            ' insert new rows without a hand-written insert command.
            cmdBuilder = New OleDbCommandBuilder(dataAdapter)
            dataAdapter.Fill(datasource, "Qry")
            dataAdapter.FillSchema(datasource, SchemaType.Source, "Qry")
            dataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "VelroVio Agent 2008")
        End Try
    End Sub

    ''' <summary>
    ''' Releases the adapters, the dataset and the builders and sets each field to Nothing, so the
    ''' form cannot run another save after it has closed.
    ''' </summary>
    Private Sub frmReportPanel_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            dataAdapter.Dispose()
            dataAdapter = Nothing
            datasource.Dispose()
            datasource = Nothing
            cmdBuilder.Dispose()
            cmdBuilder = Nothing

            dataAdapter_Setting.Dispose()
            dataAdapter_Setting = Nothing
            cmdBuilder_Setting.Dispose()
            cmdBuilder_Setting = Nothing
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "VelroVio Agent 2008")
        End Try
    End Sub

End Class
