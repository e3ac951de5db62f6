' Runs configurable database alerts. SendAlerts reads alert definitions from AlertBaseTable and
' AlertDetails through the agent connection. It fills each stored SELECT formula's placeholders
' and the filter fragments from fp_BuildFilters, rewrites Access syntax when the provider is SQL
' Server, and runs the query on the application connection. Any returned row fires the alert,
' within a daily message limit, as a frmAlertMsg form, an email sent by fp_SendEmailAlert, or
' both; the send date and count are then written back. InitializeVariables copies the shared
' settings fields into module globals, so both entry points call it first.
Option Strict Off
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Globalization
''' <summary>
''' All members are Shared, so the configuration fields act as process-wide settings. Set them
''' before calling ShowUI or SendAlerts, because each of those copies them into the globals when it
''' starts, and later edits are not seen until the next call.
''' </summary>
Public Class clsBQAlert

    ''' <summary>
    ''' Only "SQL", in any letter case, switches the generated SQL to SQL Server forms such as
    ''' quoted dates and the function rewrites in SendAlerts. Every other value, including the
    ''' default, gets Access forms such as #date# literals.
    ''' </summary>
    Public Shared pDataProvider As String = "JET" 'JET for an Access database, SQL for SQL Server
    Public Shared pConnectString As String 'Replace with the BillQuick Application Connection String
    Public Shared pSMTPServer As String 'Replace with the your outgoing mail server name
    ''' <summary>
    ''' fp_SendEmailAlert tests this field itself rather than its global copy, with a case-sensitive
    ''' match. "SMTP" sends through System.Net.Mail and "MAPI" through the MAPI controls; any other
    ''' value builds the address list but sends nothing.
    ''' </summary>
    Public Shared pUseForEmail As String = "MAPI" 'Replace with MAPI or SMTP
    Public Shared pConnectStringAG As String 'Replace with the BillQuick Agent Connection String
    Public Shared pSMTPUserID As String 'Replace with your SMTP User ID, if required.  blank otherwise
    Public Shared pSMTPPassword As String 'Replace with your SMTP Password, if required.  blank otherwise
    Public Shared pSMTPNeedsLogin As Boolean 'if required, replace pSMTPNeedsLogin = false with pSMTPNeedsLogin = true
    Public Shared pSMTPFromEmailAddress As String 'replace with your SMTP from email.  You can also override with each message.
    Public Shared pSMTPPort As String   'Replace with your SMTP Server port. Default 25.
    Public Shared pHelpFilePath As String  'folder where the help file is present.
    ''' <summary>
    ''' lp_MessageText puts one of these three labels over the result list of the alert form, picked
    ''' by which group the alert ID belongs to.
    ''' </summary>
    Public Shared ProjectCustomLabel As String = "Project"
    Public Shared EmployeeCustomLabel As String = "Employee"
    Public Shared ClientCustomLabel As String = "Client"

    ''' <summary>
    ''' Copies each configuration field into its module-level global, which the connection, query
    ''' and mail helpers read. The copy is one-way and runs on every entry call, so a global changed
    ''' elsewhere is overwritten by the field value the next time ShowUI or SendAlerts runs.
    ''' </summary>
    Friend Shared Sub InitializeVariables()

        'DO NOT CHANGE CODE BELOW
        gs_ConnectString = pConnectString
        gs_DataProvider = pDataProvider
        gs_SMTPServer = pSMTPServer
        gs_ConnectStringAG = pConnectStringAG
        gs_SMTPUserID = pSMTPUserID
        gs_SMTPPassword = pSMTPPassword
        gb_SMTPNeedsLogin = pSMTPNeedsLogin
        gs_SMTPFromEmailAddress = pSMTPFromEmailAddress
        gs_SMTPPort = pSMTPPort
        gs_UseForEmail = pUseForEmail
        gs_HelpFile = pHelpFilePath
        'DO NOT CHANGE CODE ABOVE

    End Sub

    ''' <summary>
    ''' Refreshes the globals and then opens the alert setup form modally, so the call returns only
    ''' when the form closes.
    ''' </summary>
    Public Shared Sub ShowUI()
        InitializeVariables()
        Dim myFrm = New frmAgentAlert
        myFrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' With no argument, every alert detail whose Active flag is 1 is processed; with an argument,
    ''' only the AlertDetails row of that ID, active or not. Each alert's stored query is completed
    ''' and run, and a non-empty result fires the on-screen and email outputs and records the send.
    ''' Errors are not returned to the caller but shown in a message box.
    ''' </summary>
    Public Shared Sub SendAlerts(Optional ByVal pAlertID As String = "")
        InitializeVariables()
        Dim sID As String
        Dim sSelectAlertText As String
        Dim emailAddress As String
        Dim onscreenAddress As String
        Dim MaxMessagesToUser As String
        Dim sMaxMsg As String
        Dim sCompFieldName As String
        Dim sCompFieldType As String
        Dim sValue As String
        Dim IgnoreLastScanDate As String
        Dim Notes As String
        Dim AlertID As String
        Dim sDateFieldName As String
        Dim my_vac As String
        Dim my_sick As String
        Dim my_hol As String
        Dim my_comp As String
        Dim sSQLRS1 As String
        Dim sOP As String
        Dim myCompOp As String
        Dim EMailSendCount As String
        Dim sYesSendQueryAction As Boolean
        Dim Subject, Body, CGID, EGID As String
        Dim HasCGAlert, HasEGAlert, HasVGAlert, EmployeeEmails As String
        Dim HasOtherEmailAlert, OtherEmailAddresses As String
        Dim VGID As String
        Dim DataTableAInfo As DataTable
        Dim dt As DataTable
        Dim filter As String
        Dim sortString As String
        Try
            sSelectAlertText = "SELECT AlertBaseTable.*,AlertDetails.* "
            sSelectAlertText &= "FROM AlertBaseTable INNER JOIN AlertDetails ON AlertBaseTable.AlertID = AlertDetails.AlertID"
            If pAlertID <> "" Then
                ' CLng makes a non-numeric argument throw before any database work, which lands in
                ' the Catch; "12" becomes WHERE (((AlertDetails.AlertDetailsID)=12));.
                sSelectAlertText &= " WHERE (((AlertDetails.AlertDetailsID)=" & CLng(pAlertID) & "));"
            Else
                sSelectAlertText &= " WHERE (((AlertDetails.Active)=1));"
            End If


            ' The agent connection reads the alert setup and takes the update of the send record.
            ' The application connection opened next runs the alert queries and recipient lookups.
            ' Both are closed again with False after the loop.
            gp_cnAGGlobal(True)

            dt = gf_GetDataTable(sSelectAlertText, cnAGGlobal)
            If Not dt Is Nothing Then

                ' The application connection is opened only when the alert list was read.
                gp_cnGlobal(True)
            End If

            'Get Employee Settings
            Dim sSql As String
            ' Each activity code comes from the settings. When a setting is blank, the default is
            ' the GEN: token itself, so the later Replace of that token leaves the query
            ' unchanged.
            sSql = gf_GetSettings("ACTIVITY", "VAC")
            If sSql <> "" Then
                my_vac = sSql
            Else
                my_vac = "GEN:VAC"
            End If
            sSql = gf_GetSettings("ACTIVITY", "SICK")
            If sSql <> "" Then
                my_sick = sSql
            Else
                my_sick = "GEN:SICK"
            End If
            sSql = gf_GetSettings("ACTIVITY", "HOL")
            If sSql <> "" Then
                my_hol = sSql
            Else
                my_hol = "GEN:HOL"
            End If
            sSql = gf_GetSettings("ACTIVITY", "COMP")
            If sSql <> "" Then
                my_comp = sSql
            Else
                my_comp = "GEN:COMP"
            End If

            For ii = 0 To dt.Rows.Count - 1
                ' Missing columns become empty strings through & "", so the checks below compare
                ' against "" rather than meeting DBNull.
                sSQLRS1 = dt.Rows(ii)("SELECTFormula") & ""
                sCompFieldName = dt.Rows(ii)("UsesCompField") & ""
                sCompFieldType = dt.Rows(ii)("CompFieldType") & ""
                sValue = dt.Rows(ii)("CompValue") & ""
                ' Turns a decimal comma into a point so the value reads as a SQL number, e.g. 1,5
                ' becomes 1.5. It applies to every comparison type, so a text value containing
                ' commas changes too.
                sValue = sValue.Replace(",", ".")

                sOP = dt.Rows(ii)("CompFieldOperator") & ""
                Notes = dt.Rows(ii)("AlertName") & ""
                sID = dt.Rows(ii)("AlertDetailsID") & ""
                IgnoreLastScanDate = dt.Rows(ii)("IgnoreLastScanDate") & ""
                sMaxMsg = dt.Rows(ii)("MaxMessages") & ""
                AlertID = dt.Rows(ii)("AlertDetails.AlertID") & ""
                ' A blank MaxMessages allows five sends per day.
                If sMaxMsg = "" Then sMaxMsg = "5"
                sDateFieldName = dt.Rows(ii)("LastAlertSentOn") & ""
                ' A never-sent alert, or one set to ignore the last scan (blank or "1"), uses
                ' 01/01/1900 for {LastScan}, so the query gets that date rather than the last
                ' send.
                If sDateFieldName = "" Or IgnoreLastScanDate = "" Or IgnoreLastScanDate = "1" Then
                    sDateFieldName = "01/01/1900"
                End If
                ' The stored last-sent date is kept because the daily-limit check below needs it.
                ' The quoted copy is only for the query text.
                Dim oldLastAlertDate As String
                oldLastAlertDate = dt.Rows(ii)("LastAlertSentOn") & ""
                ' CDate parses the stored or default date, and MakeUSDATE gives the text placed
                ' between the provider's delimiters below.
                sDateFieldName = MakeUSDATE(CDate(sDateFieldName))
                EMailSendCount = dt.Rows(ii)("SendCount") & ""
                If EMailSendCount = "" Then EMailSendCount = "0"
                emailAddress = dt.Rows(ii)("HasEmailAddressAlert") & ""
                onscreenAddress = dt.Rows(ii)("HasOnScreenAlert") & ""
                ' With both outputs switched off ("0") the alert is skipped entirely: no query, no
                ' form, no mail and no update of its send record. A blank flag is not "0", so it
                ' counts as on.
                If emailAddress = "0" And onscreenAddress = "0" Then
                Else
                    ' When a comparison field is used, the value is quoted by type. "S" becomes a
                    ' quoted string with doubled apostrophes (O'Neil gives 'O''Neil'). "D" becomes
                    ' #value# for Access or a quoted string for SQL Server. Any other type, such
                    ' as a number, is inserted bare.
                    If Not sCompFieldName = "0" Then
                        Select Case sCompFieldType
                            Case "S"
                                sValue = "'" & lf_SqlText(sValue) & "' "
                            Case "D"
                                If Not (gs_DataProvider.ToUpper = "SQL") Then
                                    sValue = "#" & sValue & "#"
                                Else
                                    sValue = " '" & lf_SqlText(sValue) & "'"
                                End If
                        End Select
                    End If

                    ' The last-scan date gets the same delimiters as a date comparison value: #
                    ' for Access and apostrophes for SQL Server.
                    If Not (gs_DataProvider.ToUpper = "SQL") Then
                        sDateFieldName = "#" & sDateFieldName & "#"
                    Else
                        sDateFieldName = "'" & sDateFieldName & "'"
                    End If

                    ' The stored formula is a template. CR and LF each become a space, so a CRLF
                    ' pair gives two spaces, and then {Operator}, {OperatorValue} and {LastScan}
                    ' are filled in. A placeholder absent from a formula is simply not filled.
                    sSelectAlertText = sSQLRS1
                    sSelectAlertText = sSelectAlertText.Replace(vbLf, " ")
                    sSelectAlertText = sSelectAlertText.Replace(vbCr, " ")
                    sSelectAlertText = sSelectAlertText.Replace("{Operator}", sOP)
                    sSelectAlertText = sSelectAlertText.Replace("{OperatorValue}", sValue)
                    sSelectAlertText = sSelectAlertText.Replace("{LastScan}", sDateFieldName)
                    ' From here sDateFieldName holds the unquoted stored LastAlertSentOn, possibly
                    ' blank, which the daily-limit check reads. The 1900 default used for the
                    ' query does not carry over.
                    sDateFieldName = oldLastAlertDate
                    oldLastAlertDate = Nothing

                    Dim sWHEREFilter As String = ""
                    Dim sHAVINGFilter As String = ""
                    ' fp_BuildFilters returns the optional user filters as fragments that start
                    ' with AND or OR. For an alert with no filters, both placeholders are replaced
                    ' by an empty string.
                    fp_BuildFilters(sID, sWHEREFilter, sHAVINGFilter)
                    sSelectAlertText = sSelectAlertText.Replace("{WhereFilter}", sWHEREFilter)
                    sSelectAlertText = sSelectAlertText.Replace("{HavingFilter}", sHAVINGFilter)
                    ' For SQL Server, Access functions in the stored formulas are rewritten by
                    ' exact text match. Each pattern must match the stored text character for
                    ' character, spaces included, or the Access form stays in the query. The
                    ' rewrites for single alert types key on the AlertID of the base alert.
                    If gs_DataProvider.ToUpper = "SQL" Then

                        If AlertID = "1" Then
                            sSelectAlertText = sSelectAlertText.Replace("IIF(ISNULL(Project.calc_TotalLaborBillAmtWOExtra), 0, Project.calc_TotalLaborBillAmtWOExtra)", " ISNULL(Project.calc_TotalLaborBillAmtWOExtra, 0) ")
                            sSelectAlertText = sSelectAlertText.Replace("IIF(ISNULL( Project.calc_TotNonReimbExpCost),0,Project.calc_TotNonReimbExpCost)", "ISNULL(Project.calc_TotNonReimbExpCost, 0) ")
                        End If
                        If AlertID = "30" Then
                            sSelectAlertText = sSelectAlertText.Replace("IIf(SUM(TT2.InvRetainerAmtApplied) is Null, 0, SUM(TT2.InvRetainerAmtApplied))", " CASE WHEN ( SUM(TT2.InvRetainerAmtApplied) Is Null ) THEN 0 ELSE SUM(TT2.InvRetainerAmtApplied) END ")
                            sSelectAlertText = sSelectAlertText.Replace("IIF(SUM(TT1.TransactionPayAmtApplied) is Null, 0, SUM(TT1.TransactionPayAmtApplied))", " CASE WHEN ( SUM(TT1.TransactionPayAmtApplied)Is Null ) THEN 0 ELSE SUM(TT1.TransactionPayAmtApplied) END ")
                        End If
                        If AlertID = "28" Or AlertID = "29" Then
                            sSelectAlertText = sSelectAlertText.Replace("(IIF(Not Null, SUM(TransactionInvBillAmt) , 0) - IIF( InvNum <> '0', SUM(TransactionPayAmtApplied) , 0))", " (ISNULL(SUM(TransactionInvBillAmt),0) - CASE WHEN InvNum <> '0' THEN SUM(TransactionPayAmtApplied) ELSE 0 END)")
                            sSelectAlertText = sSelectAlertText.Replace("(IIF( InvNum  = '0', SUM(TransactionPayAmtApplied), 0) -  IIF( InvNum <> '0', SUM(InvRetainerAmtApplied),0))", " (CASE WHEN InvNum  = '0' THEN SUM(TransactionPayAmtApplied) ELSE 0 END - CASE WHEN InvNum <> '0' THEN SUM(InvRetainerAmtApplied)    ELSE 0 END)")
                            sSelectAlertText = sSelectAlertText.Replace("IIF(Not Null, TEBillStatus, 'N')", " COALESCE(TEBillStatus, 'N')")
                        End If

                        ' These rewrites apply to every SQL Server alert: DATEDIFF('d' becomes
                        ' DATEDIFF(day, Now() becomes GetDate(), and Date() becomes today's date
                        ' with the time cut off by flooring the float value of GetDate().
                        sSelectAlertText = sSelectAlertText.Replace("DATEDIFF('d'", "DATEDIFF(day")
                        sSelectAlertText = sSelectAlertText.Replace("Now()", "GetDate()")
                        sSelectAlertText = sSelectAlertText.Replace("Date()", "CAST(FLOOR(CAST(GetDate() AS float)) AS datetime)")
                        ' GetDate() contains Date(), so the previous Replace also turns each
                        ' GetDate() produced from Now() into GetCAST(FLOOR(CAST(GetDate() AS
                        ' float)) AS datetime). Removing the Get prefix leaves Now() as the same
                        ' midnight-of-today expression as Date().
                        sSelectAlertText = sSelectAlertText.Replace("GetCAST", "CAST")

                        If AlertID = "6" Then
                            sSelectAlertText = sSelectAlertText.Replace("IIF(Employee.EmpVac <> null ,Employee.EmpVac,0)", "CASE WHEN (Employee.EmpVac Is not Null) THEN Employee.EmpVac ELSE 0 END")
                        ElseIf AlertID = "3" Then
                            sSelectAlertText = sSelectAlertText.Replace("IIF(ISNULL(TimeExpense.TEBillStatus), 'N', TimeExpense.TEBillStatus)", "ISNULL(TimeExpense.TEBillStatus, 'N')")
                        ElseIf AlertID = "7" Then
                            sSelectAlertText = sSelectAlertText.Replace("IIF(Employee.EmpSick <> null ,Employee.EmpSick,0)", "CASE WHEN (Employee.EmpSick Is not Null) THEN Employee.EmpSick ELSE 0 END")
                        End If
                    End If

                    ' The activity placeholders are replaced for both providers, after the dialect
                    ' rewrites, with the codes read from the settings.
                    sSelectAlertText = sSelectAlertText.Replace("GEN:VAC", my_vac)
                    sSelectAlertText = sSelectAlertText.Replace("GEN:SICK", my_sick)
                    sSelectAlertText = sSelectAlertText.Replace("GEN:HOL", my_hol)
                    sSelectAlertText = sSelectAlertText.Replace("GEN:COMP", my_comp)


                    ' The finished query runs on the application connection; any returned row
                    ' means the alert condition is met.
                    DataTableAInfo = gf_GetDataTable(sSelectAlertText, cnGlobal)
                    If Not DataTableAInfo Is Nothing Then

                        If DataTableAInfo.Rows.Count > 0 Then

                            sYesSendQueryAction = True
                            ' Daily throttle. If the alert already fired today, it fires again
                            ' only while SendCount is below MaxMessages; on any other day it
                            ' fires and its count starts again. For example, with MaxMessages 5
                            ' and SendCount 5 today, the alert is skipped.
                            If Not sDateFieldName = "" Then
                                ' Delimiters are stripped before DateValue parses the stored date.
                                ' DateValue compares calendar days only, so a send at any earlier
                                ' time today counts against the limit.
                                sDateFieldName = sDateFieldName.Replace("'", "")
                                sDateFieldName = sDateFieldName.Replace("#", "")
                                If DateValue(sDateFieldName) = DateValue(Now) Then
                                    If CInt(EMailSendCount) < CInt(sMaxMsg) Then
                                        sYesSendQueryAction = True
                                    Else
                                        sYesSendQueryAction = False
                                    End If
                                Else
                                    sYesSendQueryAction = True
                                    ' A new day restarts the count, so the update below writes
                                    ' SendCount 1.
                                    EMailSendCount = "0"
                                End If
                            Else
                                sYesSendQueryAction = True
                            End If
                            If sYesSendQueryAction = True Then

                                ' The message form is shown modeless, so SendAlerts continues at
                                ' once, and each alert that fires on screen opens its own form.
                                If Not onscreenAddress = "0" Then
                                    Dim myMsgForm As frmAlertMsg
                                    myMsgForm = New frmAlertMsg
                                    lp_MessageText(AlertID, myMsgForm, DataTableAInfo)
                                    myMsgForm.lblAlertMessage.Text = Notes

                                    myMsgForm.Show()
                                    myMsgForm.BringToFront()
                                End If

                                ' Each recipient group ID is read only when its Has flag is not
                                ' "0". Otherwise it stays blank and fp_SendEmailAlert skips that
                                ' group.
                                If Not emailAddress = "0" Then
                                    CGID = ""
                                    EGID = ""
                                    VGID = ""
                                    OtherEmailAddresses = ""
                                    Body = dt.Rows(ii)("EmailMessageBody") & ""
                                    Subject = dt.Rows(ii)("EmailSubject") & ""
                                    HasCGAlert = dt.Rows(ii)("HasCGAlert") & ""

                                    If Not HasCGAlert = "0" Then
                                        CGID = dt.Rows(ii)("CGID") & ""
                                    End If
                                    HasEGAlert = dt.Rows(ii)("HasEGAlert") & ""
                                    If Not HasEGAlert = "0" Then
                                        EGID = dt.Rows(ii)("EGID") & ""
                                    End If
                                    HasVGAlert = dt.Rows(ii)("HasVGAlert") & ""
                                    If Not HasVGAlert = "0" Then
                                        VGID = dt.Rows(ii)("VGID") & ""
                                    End If
                                    HasOtherEmailAlert = dt.Rows(ii)("HasOtherEmailAlert") & ""
                                    If Not HasOtherEmailAlert = "0" Then
                                        OtherEmailAddresses = dt.Rows(ii)("OtherEmailAddresses") & ""
                                    End If
                                    ' VGID is merged into the employee group list, so both are
                                    ' resolved through EmployeeGroupDetail. EGID "E1" and VGID
                                    ' "V2" give "E1;V2", and VGID alone gives "V2".
                                    If Not EGID = "" And Not VGID = "" Then
                                        EGID = EGID & ";" & VGID
                                    ElseIf Not VGID = "" Then
                                        EGID = VGID
                                    End If
                                    fp_SendEmailAlert(Subject, Body, CGID, EGID, OtherEmailAddresses)
                                End If

                                ' Inside this branch at least one output flag is not "0", so the
                                ' send record is updated after every firing, including when
                                ' fp_SendEmailAlert failed and only showed its own message. For
                                ' example, SendCount 2 on today's date is stored as 3.
                                If Not onscreenAddress = "0" Or Not emailAddress = "0" Then
                                    ' The date is written with # delimiters whatever the provider
                                    ' setting, through gf_ExecuteQueryAG on the agent database.
                                    sSelectAlertText = "UPDATE AlertDetails SET LastAlertSentON = #" _
                      & MakeUSDATE(Date.Today) _
                      & "#,SendCount = " & CInt(EMailSendCount) + 1 & " "
                                    sSelectAlertText = sSelectAlertText & " WHERE AlertDetailsID = " & sID & ";"
                                    gf_ExecuteQueryAG(sSelectAlertText)

                                End If
                            End If
                        Else
                        End If
                    End If
                    ' The result table is disposed on each pass, whether or not the alert fired.
                    If Not DataTableAInfo Is Nothing Then DataTableAInfo.Dispose()
                End If
            Next 'Alert
            ' Closing follows the loop and pairs with the True calls made before it.
            dt.Dispose()
            gp_cnGlobal(False)
            gp_cnAGGlobal(False)
        Catch ex As Exception
            Dim exmessage As String
            exmessage = "An Error Occurred in " & " SendAlerts " & " : " & ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace & vbCrLf
            exmessage = exmessage & vbCrLf & "The SQL String used for this action query is " & vbCrLf & vbCrLf & sSelectAlertText
            MessageBox.Show(exmessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Resolves client group IDs and employee group IDs to email addresses on the application
    ''' connection, appends the free-form addresses, and sends one message to the whole
    ''' comma-separated list. An empty list or a missing sender returns without sending. Failures
    ''' are shown in a message box and not passed back to SendAlerts.
    ''' </summary>
    Private Shared Sub fp_SendEmailAlert(ByVal Subject As String, ByVal Body As String, ByVal CGID As String, ByVal EGID As String, ByVal OtherEmailAddresses As String)
        Dim AddressList As String
        Try
            Dim sSQL As String
            If CGID <> "" Then
                Dim sCGIDs, CGIDArr() As String
                Dim cmdClient, cmdEmp As OleDbCommand
                Dim myReaderCG As OleDbDataReader
                ' IDs are split on ";", trimmed and quoted with doubled apostrophes into an IN
                ' list. "C1; C2" becomes ('C1','C2'), and a single "C1" becomes ('C1').
                sCGIDs = "("
                CGIDArr = Split(CGID, ";")
                If CGIDArr.Length > 1 Then
                    For i As Short = 0 To (CGIDArr.Length - 1)
                        sCGIDs &= "'" & CGIDArr(i).Trim.Replace("'", "''") & "',"
                    Next
                    ' Removes the comma left after the last quoted ID.
                    sCGIDs = sCGIDs.Substring(0, sCGIDs.Length - 1)
                Else
                    sCGIDs &= "'" & CGIDArr(0).Trim.Replace("'", "''") & "'"
                End If
                sCGIDs &= ")"
                sSQL = "SELECT Client.ClientEmail FROM Client INNER JOIN "
                sSQL &= "ClientGroupDetail ON Client.ClientID = ClientGroupDetail.ClientID "
                sSQL &= "WHERE ClientGroupDetail.CGID IN " & sCGIDs & ";"

                cmdClient = New OleDbCommand(sSQL, cnGlobal)
                myReaderCG = cmdClient.ExecuteReader()
                While myReaderCG.Read()
                    ' While the list is still empty, the row's value is taken as is, with a null
                    ' becoming empty, so blank leading rows leave it empty. After that, only
                    ' non-null, non-blank addresses are added, each after a comma.
                    If AddressList = "" Then
                        AddressList = myReaderCG("ClientEmail") & ""
                    Else
                        If Not IsDBNull(myReaderCG("ClientEmail")) Then
                            If myReaderCG("ClientEmail") <> "" Then
                                AddressList = AddressList & "," & myReaderCG("ClientEmail") & ""
                            End If
                        End If
                    End If
                End While
                myReaderCG.Close()
                myReaderCG = Nothing
            End If

            ' Employee addresses are collected the same way and appended after the client ones. An
            ' employee in several listed groups therefore appears once per group.
            If EGID <> "" Then
                Dim sEGIDs, EGIDArr() As String
                Dim cmdEmp As OleDbCommand
                Dim myReaderEG As OleDbDataReader
                sEGIDs = "("
                EGIDArr = Split(EGID, ";")
                If EGIDArr.Length > 1 Then
                    For i As Short = 0 To (EGIDArr.Length - 1)
                        sEGIDs &= "'" & EGIDArr(i).Trim.Replace("'", "''") & "',"
                    Next
                    sEGIDs = sEGIDs.Substring(0, sEGIDs.Length - 1)
                Else
                    sEGIDs &= "'" & EGIDArr(0).Trim.Replace("'", "''") & "'"
                End If
                sEGIDs &= ")"
                sSQL = "SELECT Employee.EmpEmail FROM Employee INNER JOIN "
                sSQL &= "EmployeeGroupDetail ON Employee.EmployeeID = EmployeeGroupDetail.EmployeeID "
                sSQL &= "WHERE EmployeeGroupDetail.EGID IN " & sEGIDs & ";"

                cmdEmp = New OleDbCommand(sSQL, cnGlobal)
                myReaderEG = cmdEmp.ExecuteReader()
                While myReaderEG.Read()
                    If AddressList = "" Then
                        AddressList = myReaderEG("EmpEmail") & ""
                    Else
                        If Not IsDBNull(myReaderEG("EmpEmail")) Then
                            If myReaderEG("EmpEmail") <> "" Then
                                AddressList = AddressList & "," & myReaderEG("EmpEmail") & ""
                            End If
                        End If
                    End If
                End While
                myReaderEG.Close()
                myReaderEG = Nothing
            End If

            ' The other addresses are appended as typed, so their own separators pass through
            ' unchanged.
            If Not OtherEmailAddresses = "" Then
                If AddressList = "" Then
                    AddressList = AddressList & OtherEmailAddresses
                Else
                    AddressList = AddressList & "," & OtherEmailAddresses
                End If
            End If

            ' There is nothing to send when no address was found.
            If AddressList = "" Then
                Exit Sub
            End If
            ' The SMTP path needs a sender in gs_SMTPFromEmailAddress, which becomes the message's
            ' From. Host, port, delivery method, credentials and SSL come from registry settings
            ' read through gf_GetRegSetting.
            If pUseForEmail = "SMTP" Then
                If gs_SMTPFromEmailAddress = "" Then
                    Exit Sub
                End If


                ' MailMessage accepts the comma-separated list as its To addresses.
                Dim mail As New System.Net.Mail.MailMessage(gs_SMTPFromEmailAddress, AddressList, Subject, Body)
                ' A new SmtpClient starts from its defaults; the host below replaces them only
                ' when the registry has one.
                Dim client As New System.Net.Mail.SmtpClient
                Dim FromEmail As String
                Dim SMTPServer As String

                ' The registry EmailFrom value must be present for sending to go on, while the
                ' message's From stays the address already given to MailMessage.
                FromEmail = gf_GetRegSetting("AG90", "frmEmailSettings", "EmailFrom", "")
                If FromEmail.Trim = "" Then
                    MessageBox.Show("Please specify the Outgoing Email Address in the SMTP Settings form!", "BillQuick Agent", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                SMTPServer = gf_GetRegSetting("AG90", "frmEmailSettings", "SMTPServer", "")
                If SMTPServer.Trim <> "" Then
                    client.Host = SMTPServer
                End If
                client.UseDefaultCredentials = False

                ' Port, delivery method and credentials are applied only when Authenticate
                ' converts to True; otherwise the client keeps its defaults apart from the host. A
                ' non-boolean value makes CBool throw into the Catch.
                SMTPServer = gf_GetRegSetting("AG90", "frmEmailSettings", "Authenticate", "")
                If SMTPServer <> "" Then
                    If CBool(SMTPServer) = True Then
                        SMTPServer = gf_GetRegSetting("AG90", "frmEmailSettings", "SMTPServer", "")
                        If SMTPServer <> "" Then
                            client.Host = SMTPServer
                        End If
                        SMTPServer = gf_GetRegSetting("AG90", "frmEmailSettings", "SMTPPort", "")
                        If SMTPServer <> "" Then
                            ' With Option Strict Off the port text converts implicitly to a
                            ' number; text that is not a number throws.
                            client.Port = SMTPServer
                        End If
                        SMTPServer = gf_GetRegSetting("AG90", "frmEmailSettings", "DeliveryMethod", "")
                        If SMTPServer <> "" Then
                            Dim strTemp As String = UCase(SMTPServer)
                            ' Delivery method names are matched upper-cased; an unrecognised name
                            ' leaves the client's default method.
                            If strTemp = "NETWORK" Then
                                client.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network
                            ElseIf strTemp = "SPECIFIED PICKUP DIRECTORY" Then
                                client.PickupDirectoryLocation = gf_GetRegSetting("AG90", "frmEmailSettings", "PickupDirectory", "")
                                client.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.SpecifiedPickupDirectory
                            ElseIf strTemp = "PICK FROM IIS" Then
                                client.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.PickupDirectoryFromIis
                            End If

                        End If
                        SMTPServer = gf_GetRegSetting("AG90", "frmEmailSettings", "Authentication", "")
                        If SMTPServer <> "" Then

                            ' Anonymous sends no credentials. Basic assigns the stored user name
                            ' and the password after DoDecrypt. NTLM turns on default credentials
                            ' and replaces them with the stored pair only when a user name is
                            ' present.
                            Dim mycred As New System.Net.NetworkCredential()
                            Dim strTemp As String = UCase(SMTPServer)
                            If strTemp = "ANONYMOUS" Then
                                client.UseDefaultCredentials = False

                            ElseIf strTemp = "BASIC" Then
                                client.UseDefaultCredentials = False
                                SMTPServer = gf_GetRegSetting("AG90", "frmEmailSettings", "UserName", "")
                                If SMTPServer <> "" Then
                                    mycred.UserName = SMTPServer
                                End If
                                SMTPServer = gf_GetRegSetting("AG90", "frmEmailSettings", "UserPassword", "")
                                If SMTPServer <> "" Then
                                    mycred.Password = DoDecrypt(SMTPServer)
                                End If
                                client.Credentials = mycred
                            ElseIf strTemp = "NTLM" Then
                                client.UseDefaultCredentials = True
                                SMTPServer = gf_GetRegSetting("AG90", "frmEmailSettings", "UserName", "")
                                If SMTPServer <> "" Then
                                    mycred.UserName = SMTPServer
                                End If
                                SMTPServer = gf_GetRegSetting("AG90", "frmEmailSettings", "UserPassword", "")
                                If SMTPServer <> "" Then
                                    mycred.Password = DoDecrypt(SMTPServer)
                                End If
                                If mycred.UserName <> "" Then client.Credentials = mycred

                            End If
                        End If
                    End If
                End If
                SMTPServer = gf_GetRegSetting("AG90", "frmEmailSettings", "UseSSL", "")
                ' An empty UseSSL means no SSL; a non-boolean one makes CBool throw, which ends in the
                ' error box with nothing sent.
                client.EnableSsl = (SMTPServer <> "" AndAlso CBool(SMTPServer))
                ' Send is synchronous, so a failure throws into the Catch before the message and
                ' client are disposed.
                client.Send(mail)
                mail.Dispose()
                client.Dispose()
            ElseIf pUseForEmail = "MAPI" Then
                ' The MAPI ActiveX controls are built in code without a host form, so
                ' CreateControl must run before any property or method is used.
                Dim UseMAPI As AxMSMAPI.AxMAPISession
                Dim UseMAPI2 As AxMSMAPI.AxMAPIMessages
                UseMAPI = New AxMSMAPI.AxMAPISession
                UseMAPI2 = New AxMSMAPI.AxMAPIMessages


                UseMAPI.CreateControl()
                UseMAPI2.CreateControl()
                ' NewSession False reuses an existing mail session, and LogonUI False suppresses
                ' the logon dialog.
                UseMAPI.NewSession = False
                UseMAPI.LogonUI = False
                UseMAPI.SignOn()
                ' The messages control sends through the signed-on session by taking its
                ' SessionID; Compose then starts an empty message to fill.
                UseMAPI2.SessionID = UseMAPI.SessionID
                UseMAPI2.Compose()
                UseMAPI2.MsgSubject = Subject
                UseMAPI2.MsgNoteText = Body
                UseMAPI2.RecipAddress = AddressList
                UseMAPI2.ResolveName()
                UseMAPI2.AddressResolveUI = False
                UseMAPI2.Send()
                UseMAPI.SignOff()
                UseMAPI.Dispose()
                UseMAPI2.Dispose()
            End If
        Catch ex As Exception
            ' Errors from either path end here, so SendAlerts still records the alert as sent.
            MessageBox.Show("Unable to Send Email Alert!" & vbNewLine & ex.Message, "BillQuick Agent Alert", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the optional date filter and four field filters of one alert detail into WHERE and
    ''' HAVING fragments, returned through the ByRef arguments. Each fragment begins with AND or OR
    ''' so it can follow an existing condition in the formula. The date filter, if on, assigns its
    ''' fragment, and filters 1 to 4 then append theirs in order. Each block has its own Try, so a
    ''' block that throws does not stop the later ones.
    ''' </summary>
    Private Shared Sub fp_BuildFilters(ByVal pAlertDetailsID As String, ByRef sWHEREFilter As String, ByRef sHAVINGFilter As String)

        Dim sSqlS As String
        Dim dtActFilters As DataTable

        sSqlS = "SELECT AlertBaseTable.DateFieldName, AlertBaseTable.DateFieldLabel, "
        sSqlS &= "AlertBaseTable.DateIsHavingFilter, AlertBaseTable.Filter1FieldName, "
        sSqlS &= "AlertBaseTable.Filter2FieldName, AlertBaseTable.Filter3FieldName, "
        sSqlS &= "AlertBaseTable.Filter4FieldName, AlertBaseTable.Filter1FieldLabel, "
        sSqlS &= "AlertBaseTable.Filter2FieldLabel, AlertBaseTable.Filter3FieldLabel, "
        sSqlS &= "AlertBaseTable.Filter4FieldLabel, AlertBaseTable.Filter1FieldType, "
        sSqlS &= "AlertBaseTable.Filter2FieldType, AlertBaseTable.Filter3FieldType, "
        sSqlS &= "AlertBaseTable.Filter4FieldType, AlertBaseTable.Filter1IsHavingFilter, "
        sSqlS &= "AlertBaseTable.Filter2IsHavingFilter, AlertBaseTable.Filter3IsHavingFilter, "
        sSqlS &= "AlertBaseTable.Filter4IsHavingFilter, "
        sSqlS &= "AlertDetails.DateOn, AlertDetails.DateAnd, AlertDetails.DateFrom, AlertDetails.DateTo, "
        sSqlS &= "AlertDetails.FilterOn1, AlertDetails.FilterAnd1, "
        sSqlS &= "AlertDetails.Filter1a,AlertDetails.Filter1b,"
        sSqlS &= "AlertDetails.FilterOn2, AlertDetails.FilterAnd2, "
        sSqlS &= "AlertDetails.Filter2a, AlertDetails.Filter2b, AlertDetails.FilterOn3, "
        sSqlS &= "AlertDetails.FilterAnd3, AlertDetails.Filter3a, AlertDetails.Filter3b, "
        sSqlS &= "AlertDetails.FilterOn4, AlertDetails.FilterAnd4, "
        sSqlS &= "AlertDetails.Filter4a, AlertDetails.Filter4b "
        sSqlS &= "FROM AlertBaseTable INNER JOIN AlertDetails ON AlertBaseTable.AlertID = AlertDetails.AlertID "
        sSqlS &= "WHERE AlertDetailsID = " & pAlertDetailsID & ";"

        dtActFilters = gf_GetDataTable(sSqlS, cnAGGlobal)
        ' Only the first row is used, since AlertDetailsID selects one detail.
        If Not dtActFilters Is Nothing And dtActFilters.Rows.Count > 0 Then
            Dim drSetUp As DataRow
            drSetUp = dtActFilters.Rows(0)
            Dim df, dt As Object
            Try
                ' A date filter needs DateOn non-zero and a field name. DateIsHavingFilter chooses
                ' the clause and DateAnd the connective. With DateAnd 1 on a WHERE filter the
                ' fragment reads " AND (field BETWEEN #from# AND #to#) " for Access, with
                ' apostrophes instead of # for SQL Server.
                If drSetUp("DateOn") <> 0 Then
                    Dim strDateString As String
                    If Not (drSetUp("DateFieldName") & "" = "") Then
                        df = drSetUp("DateFrom")
                        dt = drSetUp("DateTo")

                        ' CDate throws on a null or invalid date, which skips the date filter
                        ' through the Catch.
                        df = MakeUSDATE(CDate(df))
                        dt = MakeUSDATE(CDate(dt))

                        If Not (drSetUp("DateIsHavingFilter") = 0) Then
                            If drSetUp("DateAnd") <> 0 Then
                                sHAVINGFilter = " AND "
                            Else
                                sHAVINGFilter = " OR "
                            End If

                            If Not (gs_DataProvider.ToUpper = "SQL") Then
                                sHAVINGFilter = sHAVINGFilter & "(" & drSetUp("DateFieldName") & " BETWEEN #" & df & "# AND #" & dt & "#) "
                            Else
                                sHAVINGFilter = sHAVINGFilter & "(" & drSetUp("DateFieldName") & " BETWEEN '" & df & "' AND '" & dt & "') "
                            End If
                        Else
                            If drSetUp("DateAnd") <> 0 Then
                                sWHEREFilter = " AND "
                            Else
                                sWHEREFilter = " OR "
                            End If

                            If Not (gs_DataProvider.ToUpper = "SQL") Then
                                sWHEREFilter = sWHEREFilter & "(" & drSetUp("DateFieldName") & " BETWEEN #" & df & "# AND #" & dt & "#) "
                            Else
                                sWHEREFilter = sWHEREFilter & "(" & drSetUp("DateFieldName") & " BETWEEN '" & df & "' AND '" & dt & "') "
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                'no date filters
            End Try


            'FILTER 1
            Try
                ' Filter 1 chooses its clause and connective the same way as the date filter. Type
                ' "N" bounds go through lf_SqlNumber, and any other type is quoted through
                ' lf_SqlText. Bounds "10" and "20" on field F give " AND (F BETWEEN 10 AND 20) ",
                ' and a non-numeric bound becomes NULL.
                If drSetUp("FilterOn1") <> 0 Then
                    If Not (drSetUp("Filter1FieldName") & "" = "") Then
                        If (drSetUp("Filter1IsHavingFilter")) <> 0 Then


                            If (drSetUp("FilterAnd1")) <> 0 Then
                                sHAVINGFilter = sHAVINGFilter & " AND "
                            Else
                                sHAVINGFilter = sHAVINGFilter & " OR "
                            End If

                            ' The field name goes into the SQL as stored; only the bounds are
                            ' converted or escaped.
                            Select Case (drSetUp("Filter1FieldType"))
                                Case "N"
                                    sHAVINGFilter = sHAVINGFilter & "(" & drSetUp("Filter1FieldName") & " BETWEEN " & lf_SqlNumber(drSetUp("Filter1a")) & " AND " & lf_SqlNumber(drSetUp("Filter1b")) & ") "
                                Case Else
                                    sHAVINGFilter = sHAVINGFilter & "(" & drSetUp("Filter1FieldName") & " BETWEEN '" & lf_SqlText(drSetUp("Filter1a")) & "' AND '" & lf_SqlText(drSetUp("Filter1b")) & "') "
                            End Select

                        Else
                            If (drSetUp("FilterAnd1")) <> 0 Then
                                sWHEREFilter = sWHEREFilter & " AND "
                            Else
                                sWHEREFilter = sWHEREFilter & " OR "
                            End If

                            Select Case (drSetUp("Filter1FieldType"))
                                Case "N"
                                    sWHEREFilter = sWHEREFilter & "(" & drSetUp("Filter1FieldName") & " BETWEEN " & lf_SqlNumber(drSetUp("Filter1a")) & " AND " & lf_SqlNumber(drSetUp("Filter1b")) & ") "
                                Case Else
                                    sWHEREFilter = sWHEREFilter & "(" & drSetUp("Filter1FieldName") & " BETWEEN '" & lf_SqlText(drSetUp("Filter1a")) & "' AND '" & lf_SqlText(drSetUp("Filter1b")) & "') "
                            End Select

                        End If
                    End If
                End If
            Catch ex As Exception
                'No filter 1
            End Try

            'FILTER 2
            Try
                ' Filter 2 repeats the filter 1 rules and appends after whatever the date filter
                ' and filter 1 produced, in the same two fragments.
                If drSetUp("FilterOn2") <> 0 Then
                    If Not (drSetUp("Filter2FieldName") & "" = "") Then
                        If (drSetUp("Filter2IsHavingFilter")) <> 0 Then


                            If (drSetUp("FilterAnd2")) <> 0 Then
                                sHAVINGFilter = sHAVINGFilter & " AND "
                            Else
                                sHAVINGFilter = sHAVINGFilter & " OR "
                            End If

                            Select Case (drSetUp("Filter2FieldType"))
                                Case "N"
                                    sHAVINGFilter = sHAVINGFilter & "(" & drSetUp("Filter2FieldName") & " BETWEEN " & lf_SqlNumber(drSetUp("Filter2a")) & " AND " & lf_SqlNumber(drSetUp("Filter2b")) & ") "
                                Case Else
                                    sHAVINGFilter = sHAVINGFilter & "(" & drSetUp("Filter2FieldName") & " BETWEEN '" & lf_SqlText(drSetUp("Filter2a")) & "' AND '" & lf_SqlText(drSetUp("Filter2b")) & "') "
                            End Select

                        Else
                            If (drSetUp("FilterAnd2")) <> 0 Then
                                sWHEREFilter = sWHEREFilter & " AND "
                            Else
                                sWHEREFilter = sWHEREFilter & " OR "
                            End If

                            Select Case (drSetUp("Filter2FieldType"))
                                Case "N"
                                    sWHEREFilter = sWHEREFilter & "(" & drSetUp("Filter2FieldName") & " BETWEEN " & lf_SqlNumber(drSetUp("Filter2a")) & " AND " & lf_SqlNumber(drSetUp("Filter2b")) & ") "
                                Case Else
                                    sWHEREFilter = sWHEREFilter & "(" & drSetUp("Filter2FieldName") & " BETWEEN '" & lf_SqlText(drSetUp("Filter2a")) & "' AND '" & lf_SqlText(drSetUp("Filter2b")) & "') "
                            End Select

                        End If
                    End If
                End If
            Catch ex As Exception
                'No filter 2
            End Try

            'FILTER 3
            Try
                ' Filter 3 follows the same rules and is appended after filters 1 and 2.
                If drSetUp("FilterOn3") <> 0 Then
                    If Not (drSetUp("Filter3FieldName") & "" = "") Then
                        If (drSetUp("Filter3IsHavingFilter")) <> 0 Then


                            If (drSetUp("FilterAnd3")) <> 0 Then
                                sHAVINGFilter = sHAVINGFilter & " AND "
                            Else
                                sHAVINGFilter = sHAVINGFilter & " OR "
                            End If

                            Select Case (drSetUp("Filter3FieldType"))
                                Case "N"
                                    sHAVINGFilter = sHAVINGFilter & "(" & drSetUp("Filter3FieldName") & " BETWEEN " & lf_SqlNumber(drSetUp("Filter3a")) & " AND " & lf_SqlNumber(drSetUp("Filter3b")) & ") "
                                Case Else
                                    sHAVINGFilter = sHAVINGFilter & "(" & drSetUp("Filter3FieldName") & " BETWEEN '" & lf_SqlText(drSetUp("Filter3a")) & "' AND '" & lf_SqlText(drSetUp("Filter3b")) & "') "
                            End Select

                        Else
                            If (drSetUp("FilterAnd3")) <> 0 Then
                                sWHEREFilter = sWHEREFilter & " AND "
                            Else
                                sWHEREFilter = sWHEREFilter & " OR "
                            End If

                            Select Case (drSetUp("Filter3FieldType"))
                                Case "N"
                                    sWHEREFilter = sWHEREFilter & "(" & drSetUp("Filter3FieldName") & " BETWEEN " & lf_SqlNumber(drSetUp("Filter3a")) & " AND " & lf_SqlNumber(drSetUp("Filter3b")) & ") "
                                Case Else
                                    sWHEREFilter = sWHEREFilter & "(" & drSetUp("Filter3FieldName") & " BETWEEN '" & lf_SqlText(drSetUp("Filter3a")) & "' AND '" & lf_SqlText(drSetUp("Filter3b")) & "') "
                            End Select

                        End If
                    End If
                End If
            Catch ex As Exception
                'No filter 3
            End Try

            'FILTER 4
            Try
                ' Filter 4 follows the same rules and is appended last.
                If drSetUp("FilterOn4") <> 0 Then
                    If Not (drSetUp("Filter4FieldName") & "" = "") Then
                        If (drSetUp("Filter4IsHavingFilter")) <> 0 Then


                            If (drSetUp("FilterAnd4")) <> 0 Then
                                sHAVINGFilter = sHAVINGFilter & " AND "
                            Else
                                sHAVINGFilter = sHAVINGFilter & " OR "
                            End If

                            Select Case (drSetUp("Filter4FieldType"))
                                Case "N"
                                    sHAVINGFilter = sHAVINGFilter & "(" & drSetUp("Filter4FieldName") & " BETWEEN " & lf_SqlNumber(drSetUp("Filter4a")) & " AND " & lf_SqlNumber(drSetUp("Filter4b")) & ") "
                                Case Else
                                    sHAVINGFilter = sHAVINGFilter & "(" & drSetUp("Filter4FieldName") & " BETWEEN '" & lf_SqlText(drSetUp("Filter4a")) & "' AND '" & lf_SqlText(drSetUp("Filter4b")) & "') "
                            End Select

                        Else
                            If (drSetUp("FilterAnd4")) <> 0 Then
                                sWHEREFilter = sWHEREFilter & " AND "
                            Else
                                sWHEREFilter = sWHEREFilter & " OR "
                            End If

                            Select Case (drSetUp("Filter4FieldType"))
                                Case "N"
                                    sWHEREFilter = sWHEREFilter & "(" & drSetUp("Filter4FieldName") & " BETWEEN " & lf_SqlNumber(drSetUp("Filter4a")) & " AND " & lf_SqlNumber(drSetUp("Filter4b")) & ") "
                                Case Else
                                    sWHEREFilter = sWHEREFilter & "(" & drSetUp("Filter4FieldName") & " BETWEEN '" & lf_SqlText(drSetUp("Filter4a")) & "' AND '" & lf_SqlText(drSetUp("Filter4b")) & "') "
                            End Select

                        End If
                    End If
                End If
            Catch ex As Exception
                'No filter 4
            End Try

        End If

    End Sub

    Private Shared Sub lp_MessageText(ByVal strAlertID As String, ByRef myMsgForm As frmAlertMsg, ByVal dtCurrentAlerts As DataTable)
        'Sets the list label for the alert type and fills the list with the
        'first column of the alert's result rows

        Dim boolVacationFields As Boolean
        Dim i As Integer
        ' The alert ID picks the list heading from the custom labels: project, employee or client.
        ' Any other ID hides the more-info link and leaves the list empty.
        Select Case strAlertID
            ' Project alerts
            Case "1", "2", "3", "8", "11", "12", "18", "19", "20", "13", "23", "25", "26", "27", "28", "31"
                myMsgForm.ListUltraLabel.Text = ProjectCustomLabel
                boolVacationFields = True
            ' Employee alerts
            Case "14", "15", "16", "17", "4", "6", "7", "5", "21", "22"
                myMsgForm.ListUltraLabel.Text = EmployeeCustomLabel
                boolVacationFields = True
            ' Client alerts
            Case "24", "29", "30"

                myMsgForm.ListUltraLabel.Text = ClientCustomLabel

                boolVacationFields = True
            Case Else
                myMsgForm.MoreInforLinkLabel.Visible = False
        End Select
        ' boolVacationFields is set for every grouped ID, so any grouped alert shows the link and
        ' fills the list.
        If boolVacationFields Then
            'filling the form
            myMsgForm.MoreInforLinkLabel.Visible = True
            For i = 0 To dtCurrentAlerts.Rows.Count - 1

                ' Rows whose first column already matches an item are skipped, as is the {CLIENT
                ' RETAINER} row. FindString matches items that begin with the text, ignoring case,
                ' so "abc" is skipped once "ABC-1" is listed.
                If myMsgForm.ItemsListBox.FindString(Convert.ToString(dtCurrentAlerts.Rows(i).Item(0))) >= 0 OrElse
                    Convert.ToString(dtCurrentAlerts.Rows(i).Item(0)).Trim = "{CLIENT RETAINER}" Then
                Else
                    myMsgForm.ItemsListBox.Items.Add(Convert.ToString(dtCurrentAlerts.Rows(i).Item(0)))
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Turns a value into SQL string content. Nothing or DBNull gives empty text, and each
    ''' apostrophe is doubled, so O'Neil becomes O''Neil. The caller adds the surrounding quotes.
    ''' </summary>
    Private Shared Function lf_SqlText(ByVal pValue As Object) As String
        Return (pValue & "").ToString().Replace("'", "''")
    End Function

    ''' <summary>
    ''' Parses with the invariant culture and Float style, so only a point is a decimal separator
    ''' and thousands separators are rejected. "1.5" gives 1.5, "2e3" gives 2000, and "1,5" or blank
    ''' gives the literal NULL. The "R" format round-trips the double in invariant form.
    ''' </summary>
    Private Shared Function lf_SqlNumber(ByVal pValue As Object) As String
        Dim dValue As Double
        If Double.TryParse((pValue & "").ToString().Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, dValue) Then
            Return dValue.ToString("R", CultureInfo.InvariantCulture)
        End If
        Return "NULL"
    End Function

End Class
