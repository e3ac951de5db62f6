' Loads a saved report query, chosen by name in the query combo box, back into the report form. It
' reads the matching row from the query table, points the report list at that query's report
' folder, restores the database choice and builds the connection string used for reports. It then
' reloads custom labels and the filter combos and copies every saved filter value into its
' control. For automated queries it also restores the schedule and delivery options from the
' auto-run table. The method relies on shared form state: the dataset dSet, the cached folder in
' fs_QueryReportPath, fs_ReportWanted and ls_ConnectStringForReports.
Imports System.IO

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form from the saved query whose name is in cmbQueryName. An empty name only clears
    ''' the form, and an unknown name restores the label and stops.
    ''' </summary>
    Private Sub fp_RetrieveQuery()
        ' Any statement that raises an error is skipped and the next one runs, so a bad or missing
        ' column leaves that control as it was instead of ending the load.
        On Error Resume Next

        Dim lb_IsDBBQ As Boolean
        Dim li_Temp As Short
        Dim ls_TableName As String, ls_FilterName As String, ls_reportdir As String
        Dim ls_SQLDB As String

        Dim ls_Password As String
        Dim dt_DateFrom1, dt_DateTo1, dt_DateFrom2, dt_DateTo2 As Date
        Dim larr_DateFrom1() As String, larr_DateTo1() As String, larr_DateFrom2() As String, larr_DateTo2() As String
        Dim dr_FilterSet() As DataRow, dr_CheckQuery() As System.Data.DataRow
        ls_Password = ""
        lb_IsDBBQ = False

        ' Appending an empty string turns a null Text into "", so the empty-name test below is
        ' enough.
        ls_FilterName = Microsoft.VisualBasic.Trim(cmbQueryName.Text) & ""
        ' The flag is True only while fp_Clear runs, so code that reads it can tell this clear
        ' came from choosing a query.
        fb_FromCombo = True
        fp_Clear()
        fb_FromCombo = False

        If ls_FilterName <> "" Then
            ' Refreshes the Qry table from the adapter so the search below sees saved queries as
            ' they are now.
            OleDbDataAdapter1.Fill(dSet, "Qry")
            ' Single quotes are doubled for the DataTable.Select expression, so a name such as
            ' O'Neil becomes 'O''Neil' and does not end the literal early.
            dr_FilterSet = dSet.Tables("Qry").Select("QueryName='" & Replace(ls_FilterName, "'", "''") & "'")
            ' No saved query has this name, so the label goes back to the last report and nothing
            ' else is loaded.
            If dr_FilterSet.Length = 0 Then lblReport.Text = fs_ReportWanted : Exit Sub
            ls_TableName = dr_FilterSet(0).Item("QueryID") & ""
            If dr_FilterSet.Length > 0 Then
                ls_TableName = dr_FilterSet(0).Item("QueryID") & ""
                ls_reportdir = dr_FilterSet(0).Item("QueryReportpath") & ""
                gs_ReportDir = ls_reportdir
                ' Same folder as the last load, so the report list is not rebuilt.
                If fs_QueryReportPath = ls_reportdir Then
                Else
                    ' GetDirectories returns an empty array when the folder has no subfolders, and
                    ' UBound of an empty array is -1. That case gives a flat file list; any
                    ' subfolder switches to grouped reports.
                    If UBound(Directory.GetDirectories(ls_reportdir)) < 0 Then
                        IsSubDir_Reports = False
                        fp_FillReportList(ls_reportdir)
                    Else
                        IsSubDir_Reports = True
                        ' The grid's CellListSelect event is turned off while the groups are
                        ' filled, so filling the list does not fire selection handlers. It is
                        ' turned back on right after.
                        gridFileList.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.CellListSelect, False)
                        f_subFillReportGrps(ls_reportdir)
                        gridFileList.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.CellListSelect, True)
                    End If
                    ' Caches the folder so the next load of a query with the same path skips the
                    ' rebuild.
                    fs_QueryReportPath = ls_reportdir
                End If

                fs_ReportWanted = dr_FilterSet(0).Item("QueryReportName") & ""
                lblReport.Text = fs_ReportWanted

                ' IsBQDB picks the database kind. Codes 0 and 1 are Access files (they get the Jet
                ' provider below), and 2 and 3 are SQL Server. Codes 1 and 2 also set lb_IsDBBQ.
                ' Each case blanks the fields of the other kind.
                Select Case dr_FilterSet(0).Item("IsBQDB")
                    Case 0
                        rbUseAccessDB.Checked = True
                        txtDBName.Text = dr_FilterSet(0).Item("DBName") & ""
                        txtDBSQLServerName.Text = ""
                        txtSQLUserID.Text = ""
                        txtSQLUserPwd.Text = ""
                        ls_Password = dr_FilterSet(0).Item("DBPwd") & ""
                        If ls_Password <> "" Then
                            ' The stored password is decrypted before it goes into the box.
                            ' DoEvents lets the form handle pending messages before loading goes
                            ' on.
                            txtPwd.Text = DoDecrypt(ls_Password)
                            Application.DoEvents()
                        Else
                            txtPwd.Text = ""
                            Application.DoEvents()
                        End If
                        lb_IsDBBQ = False
                    Case 1
                        rbUseBQAccessDB.Checked = True

                        txtDBName.Text = dr_FilterSet(0).Item("DBName") & ""
                        txtDBSQLServerName.Text = ""
                        txtSQLUserID.Text = ""
                        txtSQLUserPwd.Text = ""
                        ls_Password = dr_FilterSet(0).Item("DBPwd") & ""
                        If ls_Password <> "" Then
                            txtPwd.Text = DoDecrypt(ls_Password)
                            Application.DoEvents()
                        Else
                            txtPwd.Text = ""
                            Application.DoEvents()
                        End If
                        lb_IsDBBQ = True

                    Case 2
                        rbUseBQSQLDB.Checked = True
                        ' For SQL Server, DBName is the catalog, so it goes to cmbSQLDB and not
                        ' txtDBName.
                        cmbSQLDB.text = dr_FilterSet(0).Item("DBName") & ""
                        txtDBSQLServerName.Text = dr_FilterSet(0).Item("DBSQLServerName") & ""
                        txtSQLUserID.Text = dr_FilterSet(0).Item("DBSQLUserID") & ""
                        txtPwd.Text = ""
                        ls_Password = dr_FilterSet(0).Item("DBPwd") & ""
                        If ls_Password <> "" Then
                            txtSQLUserPwd.Text = DoDecrypt(ls_Password)
                            Application.DoEvents()
                        Else
                            txtSQLUserPwd.Text = ""
                            Application.DoEvents()
                        End If

                        lb_IsDBBQ = True
                    Case 3
                        rbUseSQLDB.Checked = True
                        cmbSQLDB.text = dr_FilterSet(0).Item("DBName") & ""
                        txtDBSQLServerName.Text = dr_FilterSet(0).Item("DBSQLServerName") & ""
                        txtSQLUserID.Text = dr_FilterSet(0).Item("DBSQLUserID") & ""
                        txtPwd.Text = ""
                        ls_Password = dr_FilterSet(0).Item("DBPwd") & ""

                        If ls_Password <> "" Then
                            txtSQLUserPwd.Text = DoDecrypt(ls_Password)
                            Application.DoEvents()
                        Else
                            txtSQLUserPwd.Text = ""
                            Application.DoEvents()
                        End If
                        lb_IsDBBQ = False
                End Select
                ' A query with no database name falls back to the global database path and
                ' connection string and selects the Access option for it.
                ls_SQLDB = dr_FilterSet(0).Item("DBName") & ""
                If ls_SQLDB = "" Then
                    txtDBName.Text = gs_DBDir
                    rbUseBQAccessDB.Checked = True
                    ls_ConnectStringForReports = gs_ConnectString
                Else
                    Select Case dr_FilterSet(0).Item("IsBQDB")
                        Case 0, 1
                            FrameSelectACCDB.Enabled = True
                            FrameSelectSQLDB.Enabled = False
                            ' Built from the text boxes, so it uses the password already decrypted
                            ' above.
                            ls_ConnectStringForReports = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtDBName.Text & ";Jet OLEDB:Database Password=" & txtPwd.Text
                        Case 2, 3
                            FrameSelectSQLDB.Enabled = True
                            FrameSelectACCDB.Enabled = False
                            ' Any registry value other than "0" selects Windows authentication. An
                            ' empty read counts too, since "" <> "0". Only "0" puts the stored
                            ' user ID and password into the string.
                            If gf_GetfromReg("Software\BRINOMEX\AG90", "UseWinAuth") <> "0" Then
                                ls_ConnectStringForReports = "Provider=SQLOLEDB;Data Source=" & txtDBSQLServerName.Text & ";Initial Catalog=" & cmbSQLDB.text & ";Integrated Security = SSPI;"
                            Else
                                ls_ConnectStringForReports = "Provider=SQLOLEDB;Data Source=" & txtDBSQLServerName.Text & ";Initial Catalog=" & cmbSQLDB.text & ";User ID=" & txtSQLUserID.Text & ";Password=" & txtSQLUserPwd.Text & ""
                            End If
                    End Select
                End If

            End If

            ' lb_IsDBBQ is True only for codes 1 and 2. Only those load custom labels with True
            ' and then read company info and activity defaults.
            If lb_IsDBBQ Then
                Call mdlGCustomLabels.gp_FillCustomLabelsArrays("ALL", "REPORTS", True)
                ' lb_RptErr is read right after the label load. It is reset before the message so
                ' a later attempt starts clear. The exit happens before any filter control is
                ' filled.
                If lb_RptErr = True Then
                    lb_RptErr = False
                    MessageBox.Show("Agent was unable to connect to the database selected for the Report: (" & fs_ReportWanted & ")" & Chr(13) + Chr(10) & "Please make sure all database credentials are correct in Reports Scheduler database options section for this report", "BillQuick Agent 2008", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Call gp_GetCompanyInfo()
                Call gp_GetActivityDefaults()
            Else
                mdlGCustomLabels.gp_FillCustomLabelsArrays("ALL", "REPORTS", False)
            End If
            ' The filter combos are filled only after the connection and labels are set, and
            ' before their saved values are written in below.
            Call fp_FillFilterByCombos()
            cmbQueryName.Text = dr_FilterSet(0).Item("QueryName") & ""
            Dim ls_DBQueryString As String = dr_FilterSet(0).Item("QueryString") & ""
            ' Collapses doubled quotes in the stored query text, so Name=''X'' shows as Name='X'.
            ls_DBQueryString = ls_DBQueryString.Replace("''", "'")
            txtQuery.Text = ls_DBQueryString
            ' Flags are stored as booleans. CShort(True) is -1, and -1 * -1 = 1 =
            ' CheckState.Checked; False gives 0 = Unchecked.
            li_Temp = CShort(dr_FilterSet(0).Item("QueryAutomate")) * -1
            chkQueryAutomate.CheckState = li_Temp
            li_Temp = CShort(dr_FilterSet(0).Item("QueryAppend")) * -1
            chkAppend.CheckState = li_Temp

            'Fill the Dialog Options Now
            li_Temp = CShort(dr_FilterSet(0).Item("Q1On")) * -1
            chk1.CheckState = li_Temp
            ' The And/Or pair acts as radio buttons. When the saved value is False, the Or button
            ' is set explicitly so one of the two is always on.
            opt1a.Checked = dr_FilterSet(0).Item("Q1And")

            If opt1a.Checked = False Then
                opt1o.Checked = True
            End If
            cmbDate1.text = dr_FilterSet(0).Item("Q1RangeType") & ""
            cmbDate2.text = dr_FilterSet(0).Item("Q2RangeType") & ""
            cmbField1.text = dr_FilterSet(0).Item("Q1Field") & ""

            ' ls_Password is reused here as scratch text for the date. Dates are stored as
            ' month/day/year split on "/". Part 2 is the year, part 0 the month and part 1 the
            ' day, in the order DateSerial expects.
            ls_Password = dr_FilterSet(0).Item("Q1From") & ""
            If ls_Password.Trim <> "" Then
                larr_DateFrom1 = ls_Password.Split("/"c)
                dt_DateFrom1 = DateSerial(Integer.Parse(larr_DateFrom1(2)), Integer.Parse(larr_DateFrom1(0)), Integer.Parse(larr_DateFrom1(1)))
                ' Converting through the short date text gives a Date with no time of day before
                ' it is shown.
                dt_DateFrom1 = CDate(dt_DateFrom1.ToShortDateString)
                dateFrom1.Text = dt_DateFrom1
            End If

            ' Same month/day/year parsing for the end of the first date range.
            ls_Password = dr_FilterSet(0).Item("Q1To") & ""
            If ls_Password.Trim <> "" Then
                larr_DateTo1 = ls_Password.Split("/"c)
                dt_DateTo1 = DateSerial(Integer.Parse(larr_DateTo1(2)), Integer.Parse(larr_DateTo1(0)), Integer.Parse(larr_DateTo1(1)))
                dt_DateTo1 = CDate(dt_DateTo1.ToShortDateString)
                dateTo1.Text = dt_DateTo1
            End If

            ' The second filter row repeats the first: enabled flag, And/Or choice, field and a
            ' month/day/year date range.
            li_Temp = CShort(dr_FilterSet(0).Item("Q2On")) * -1
            chk2.CheckState = li_Temp
            opt2a.Checked = dr_FilterSet(0).Item("Q2And")
            If opt2a.Checked = False Then
                opt2o.Checked = True
            End If
            'Fill the Dialog Options Now
            cmbField2.text = dr_FilterSet(0).Item("Q2Field") & ""

            ' An empty or blank stored date leaves the date control untouched.
            ls_Password = dr_FilterSet(0).Item("Q2From") & ""
            If ls_Password.Trim <> "" Then
                larr_DateFrom2 = ls_Password.Split("/"c)
                dt_DateFrom2 = DateSerial(Integer.Parse(larr_DateFrom2(2)), Integer.Parse(larr_DateFrom2(0)), Integer.Parse(larr_DateFrom2(1)))
                dt_DateFrom2 = CDate(dt_DateFrom2.ToShortDateString)
                dateFrom2.Text = dt_DateFrom2
            End If

            ls_Password = dr_FilterSet(0).Item("Q2To") & ""
            If ls_Password.Trim <> "" Then
                larr_DateTo2 = ls_Password.Split("/"c)
                dt_DateTo2 = DateSerial(Integer.Parse(larr_DateTo2(2)), Integer.Parse(larr_DateTo2(0)), Integer.Parse(larr_DateTo2(1)))
                dt_DateTo2 = CDate(dt_DateTo2.ToShortDateString)
                dateTo2.Text = dt_DateTo2
            End If

            ' Rows 3 to 6 use the same -1/0 flag conversion as the earlier rows.
            li_Temp = CShort(dr_FilterSet(0).Item("Q3On")) * -1
            chk3.CheckState = li_Temp
            li_Temp = CShort(dr_FilterSet(0).Item("Q4On")) * -1
            chk4.CheckState = li_Temp
            li_Temp = CShort(dr_FilterSet(0).Item("Q5On")) * -1
            chk5.CheckState = li_Temp
            li_Temp = CShort(dr_FilterSet(0).Item("Q6On")) * -1
            chk6.CheckState = li_Temp
            opt3a.Checked = dr_FilterSet(0).Item("Q3And")
            If opt3a.Checked = False Then
                opt3o.Checked = True
            End If
            opt4a.Checked = dr_FilterSet(0).Item("Q4And")
            If opt4a.Checked = False Then
                opt4o.Checked = True
            End If
            opt5a.Checked = dr_FilterSet(0).Item("Q5And")
            If opt5a.Checked = False Then
                opt5o.Checked = True
            End If
            opt6a.Checked = dr_FilterSet(0).Item("Q6And")
            If opt6a.Checked = False Then
                opt6o.Checked = True
            End If
            ' A row's value lists are filled only when it has a field, and before the From/To text
            ' is written below.
            cmbField3.text = dr_FilterSet(0).Item("Q3Field") & ""
            If cmbField3.text.Trim <> "" Then
                fp_FillCombos(cmbField3)
            End If

            cmbField4.text = dr_FilterSet(0).Item("Q4Field") & ""
            If cmbField4.text.Trim <> "" Then
                fp_FillCombos(cmbField4)
            End If
            cmbField5.text = dr_FilterSet(0).Item("Q5Field") & ""
            If cmbField5.text.Trim <> "" Then
                fp_FillCombos(cmbField5)
            End If
            cmbField6.text = dr_FilterSet(0).Item("Q6Field") & ""
            If cmbField6.text.Trim <> "" Then
                fp_FillCombos(cmbField6)
            End If

            ' From/To values for rows 3 to 6 are copied as plain text. Unlike rows 1 and 2, they
            ' are not parsed as dates.
            cmbFrom3.text = dr_FilterSet(0).Item("Q3From") & ""
            cmbFrom4.text = dr_FilterSet(0).Item("Q4From") & ""
            cmbFrom5.text = dr_FilterSet(0).Item("Q5From") & ""
            cmbFrom6.text = dr_FilterSet(0).Item("Q6From") & ""
            cmbTo3.text = dr_FilterSet(0).Item("Q3To") & ""
            cmbTo4.text = dr_FilterSet(0).Item("Q4To") & ""
            cmbTo5.text = dr_FilterSet(0).Item("Q5To") & ""
            cmbTo6.text = dr_FilterSet(0).Item("Q6To") & ""
            ' The report name is read again here and the label refreshed.
            fs_ReportWanted = dr_FilterSet(0).Item("QueryReportName") & ""
            ' The two options are set from separate columns, QSand and QSOn.
            optQSa.Checked = dr_FilterSet(0).Item("QSand")
            optQSo.Checked = dr_FilterSet(0).Item("QSOn")
            lblReport.Text = fs_ReportWanted
            ' The filter list is rebuilt only after every filter control holds its saved value.
            Call fp_GetFilterList()
            Application.DoEvents()
            ' Delivery options load only for automated queries.
            If chkQueryAutomate.CheckState = CheckState.Checked Then
                ' The auto-run settings are looked up in dSet by QueryID, from rows already loaded
                ' into that table. The ID gets the same quote doubling as the name.
                dr_CheckQuery = dSet.Tables("Autorunstng").Select("QueryID='" & Replace(ls_TableName, "'", "''") & "'")
                ' A missing result jumps straight to the end of the method.
                If dr_CheckQuery Is Nothing Then GoTo ExitRenewing
                If dr_CheckQuery.Length > 0 Then
                    ' Frequency codes 1 to 9 map to the names shown in cmbFreq. Any other code
                    ' leaves the combo unchanged.
                    Select Case UCase(dr_CheckQuery(0).Item("Frequency"))
                        Case "1"
                            cmbFreq.text = "Daily"
                        Case "2"
                            cmbFreq.text = "Weekly"
                        Case "3"
                            cmbFreq.text = "Bi-Weekly"
                        Case "4"
                            cmbFreq.text = "Half-Month"
                        Case "5"
                            cmbFreq.text = "Monthly"
                        Case "6"
                            cmbFreq.text = "Bi-Monthly"
                        Case "7"
                            cmbFreq.text = "Quarterly"
                        Case "8"
                            cmbFreq.text = "Yearly"
                        Case "9"
                            cmbFreq.text = "Never"
                    End Select
                    ' Each action flag is checked only when it is stored as -1. Any other value, 0
                    ' included, unchecks it.
                    If dr_CheckQuery(0).Item("ActionPreview") = -1 Then
                        chkPreview.CheckState = CheckState.Checked
                    Else
                        chkPreview.CheckState = CheckState.Unchecked
                    End If
                    If dr_CheckQuery(0).Item("ActionPrint") = -1 Then
                        chkprint.CheckState = CheckState.Checked
                    Else
                        chkprint.CheckState = CheckState.Unchecked
                    End If
                    If dr_CheckQuery(0).Item("ActionEmail") = -1 Then
                        chkEmail.CheckState = CheckState.Checked
                    Else
                        chkEmail.CheckState = CheckState.Unchecked
                    End If
                    If dr_CheckQuery(0).Item("ActionEmpGps") = -1 Then
                        chkEmpGps.CheckState = CheckState.Checked
                    Else
                        chkEmpGps.CheckState = CheckState.Unchecked
                    End If
                    If dr_CheckQuery(0).Item("ActionClientGps") = -1 Then
                        chkClientGps.CheckState = CheckState.Checked
                    Else
                        chkClientGps.CheckState = CheckState.Unchecked
                    End If
                    If dr_CheckQuery(0).Item("ActionEmailEmplTitle") = -1 Then
                        chktitle.CheckState = CheckState.Checked
                    Else
                        chktitle.CheckState = CheckState.Unchecked
                    End If
                    ' Group and title lists go into both a text box and its combo, so each shows
                    ' the same saved text.
                    txtEmailAddresses.Text = dr_CheckQuery(0).Item("EmailTo") & ""
                    txtEmailEmpGps.Text = dr_CheckQuery(0).Item("EmailEmpGps") & ""
                    cmbEmpGps.text = dr_CheckQuery(0).Item("EmailEmpGps") & ""
                    txtEmailClientGps.Text = dr_CheckQuery(0).Item("EmailClientGps") & ""
                    cmbClientGps.text = dr_CheckQuery(0).Item("EmailClientGps") & ""
                    txtEmailTitles.Text = dr_CheckQuery(0).Item("EmailEmplTitles")
                    cmbEmpTitles.text = dr_CheckQuery(0).Item("EmailEmplTitles") & ""
                    cmbPrinterName.Text = dr_CheckQuery(0).Item("PrinterName")

                    ' The process date is shown as a short date with no time.
                    cmbProcessOn.Value = FormatDateTime(dr_CheckQuery(0).Item("ProcessOn"), DateFormat.ShortDate)
                    ' A null email body gets a standard three-paragraph message. A stored body,
                    ' even an empty one, is used as it is.
                    If IsDBNull(dr_CheckQuery(0).Item("Emailbody")) Then
                        txtEmailbody.Text = "This report was generated automatically by BillQuick Agent." & vbCrLf & vbCrLf
                        txtEmailbody.Text = txtEmailbody.Text & "To view the report, please click on the attached file." & vbCrLf & vbCrLf
                        txtEmailbody.Text = txtEmailbody.Text & "Thank You. "
                    Else
                        txtEmailbody.Text = dr_CheckQuery(0).Item("Emailbody") & ""
                    End If
                End If
            End If
        End If

' Jump target for ending the load when the auto-run lookup returns nothing.
ExitRenewing:
    End Sub
End Class
