' Drives a report print engine through its PE API. It opens a report file and points every table
' of the main report and its subreports at one shared connection string. It fills report formulas
' from the caller's arrays and company globals, merges selection formulas, and sends the job to a
' printer, a preview window, a MAPI mail export or a PDF file on disk. gp_PrintReportBQ40 is the
' fuller entry point; for SMTP mail it calls gp_PrintReport in PDF mode to write a file beside the
' report, then gp_EmailReportBySMTP sends that file and deletes it. Module fields hold the
' connection string, the printer choice and the label table built once on first need, which both
' print routines read. gp_selStaticDate turns a named period into start and end dates, and
' ff_CheckFilterCrystal tests a selection formula against an open job.
Option Strict Off
Option Explicit On
Module Repdeclarations
    '* File:  ReportDeclarations.bas
    '* Usage:  Contains commonly used declarations and functions for BillQuick
    '*          applications.
    '* Date  : 10/08/2008

    ' -- declaration of functions

    Public gs_checkSQL As Boolean = False
    ''' <summary>
    ''' When True, gp_PrintReport sends the job to the printer chosen in the agent form's print
    ''' dialog, with that dialog's landscape setting, instead of the printer stored in the report.
    ''' </summary>
    Public gb_UserPrinter As Boolean = False
    ''' <summary>
    ''' Sent, wrapped in double quotes, as the value of the report formula named CoAddress.
    ''' </summary>
    Public gs_CoAddress As String = ""
    ''' <summary>
    ''' Set True by fp_LoadCustomLabelArrays. Both print routines build the label table only while
    ''' this is False, so later changes to the custom label globals reach reports only after this
    ''' flag is cleared.
    ''' </summary>
    Public gi_PrintFormulasLoaded As Boolean = False
    ''' <summary>
    ''' Upper-case formula names, matched by index to gs_FormulaValue. There are 101 slots;
    ''' fp_LoadCustomLabelArrays fills indexes 0 to 24 and leaves the rest Nothing, so Array.IndexOf
    ''' on a formula name never lands on them.
    ''' </summary>
    Public gs_FormulaName(100) As String
    ''' <summary>
    ''' Label text for the name at the same index in gs_FormulaName, already joined with the user's
    ''' custom label, e.g. the custom project label followed by " Manager".
    ''' </summary>
    Public gs_FormulaValue(100) As String
    ''' <summary>
    ''' Connect buffer written into every table location of the main report and of each subreport.
    ''' gp_PrintReportBQ40 fills it from gs_ConnectString plus a trailing Chr(0) when it is empty,
    ''' while gp_PrintReport uses it as it stands.
    ''' </summary>
    Public ls_ConnectStringForReports As String
    Public gi_ResizeProblem As Integer '   0- no problem in all other case this is Windows Ver.
    Public gs_versionNum As String

    ''' <summary>
    ''' PRorPV chooses the output ("PR", "PV", "EMAIL" or "PDF", compared trimmed and upper-cased).
    ''' li_FormulaCount and ls_SelectionFormula are ByRef and come back changed: the count becomes
    ''' the report's own formula count, and the selection may carry the report's stored formula
    ''' appended. For "PDF", emailString carries the target file path; for "EMAIL" it carries
    ''' tab-separated to, cc, subject and body.
    ''' </summary>
    Public Sub gp_PrintReport(ByRef PRorPV As String, ByRef ls_ReportFile As String, ByRef ls_SelectionFormula As String, ByRef li_FormulaCount As Short, ByRef ls_formulaName() As String, ByRef ls_formulaValue() As String, ByRef emailString As String, ByRef lb_AppendFormula As Boolean, Optional ByVal fs_ArchiveConnectString As String = "")
        Dim TmpStatement As String
        Dim errorCode, retcode, sectionCount, errorStart, ErrorLen As Short
        Dim numTables, crystalError, crystalError2 As Short
        Dim tableNum As Short
        Dim printSucceeded As Boolean
        Dim i, j, retVal, nsubs, newPrintJob As Short
        Dim prFileName, prComputerName, prPrinterName As String
        Dim printID As Integer
        Dim ReportNumber, sectionCode, NumOfReports As Short
        Dim li_SubJob As Short
        Dim tmpSelectionFormula As String
        Dim tmpPrinterString, tmpPortString As String
        Dim SectionB As String
        Dim CrErr, Row As Short
        Dim FValue, FName As String
        Dim vString As String
        Dim STR2 As String


        ' Dir returns "" when no file matches, so a missing report is reported here and the print
        ' engine is never called.
        If Dir(ls_ReportFile) = "" Then
            TmpStatement = " BillQuick Agent could not locate the following file" & vbNewLine & vbNewLine
            TmpStatement = TmpStatement & ls_ReportFile & vbNewLine & vbNewLine
            TmpStatement = TmpStatement & " Please make sure the Project or System settings are pointing" & vbNewLine
            TmpStatement = TmpStatement & " to the correct file." & vbNewLine & vbNewLine
            MsgBox(TmpStatement, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "File not found")
            Exit Sub '***
        End If


        ' A handle of 1 or more means the job opened. Any other value skips the whole setup block
        ' and falls into ShowPrintError, which reads the engine error for that handle.
        newPrintJob = PEOpenPrintJob(ls_ReportFile)

        Dim devM As crDEVMODE

        If newPrintJob >= 1 Then

            ' From here on, a runtime error moves on to the next statement instead of raising, so
            ' failures show up only through the engine return codes tested below.
            On Error Resume Next
            'TEMP CODE- NEW PRINT CODE TO FIX PRINTER ISSUES
            If gb_UserPrinter Then
                If frmAgent.DefInstance.PrtDialog.PrinterSettings.IsValid = True Then
                    ' The report's current printer settings are read into devM first, so only the
                    ' orientation fields are changed before the dialog's printer is selected with
                    ' that structure.
                    retcode = crPEGetSelectedPrinter(newPrintJob, tmpPrinterString, tmpPortString, SectionB, devM)
                    devM.dmFields = &H1 'Specifies DevMode has fields orientation
                    If frmAgent.DefInstance.PrtDialog.PrinterSettings.DefaultPageSettings.Landscape = True Then
                        devM.dmOrientation = 2 'Landscape
                    Else
                        devM.dmOrientation = 1 'Protrait
                    End If
                    ' Only the printer name is given, null-terminated; driver and port are each
                    ' passed as a lone Chr(0).
                    tmpPrinterString = frmAgent.DefInstance.PrtDialog.PrinterSettings.PrinterName & Chr(0)
                    retcode = crPESelectPrinter(newPrintJob, Chr(0), tmpPrinterString, Chr(0), devM)
                End If
            End If
            'end of system alert print code mods

            Dim PrintOptions As PEPrintOptions
            PrintOptions.StructSize = 522 'IMPORTANT!!
            ' The copy count follows the agent form's print dialog even when gb_UserPrinter is
            ' False.
            PrintOptions.nReportCopies = frmAgent.DefInstance.PrtDialog.PrinterSettings.Copies
            PrintOptions.StartPageN = 1
            PrintOptions.stopPageN = -1
            PrintOptions.collation = 1
            retcode = PESetPrintOptions(newPrintJob, PrintOptions)
            'end printer code mods

            'Point report to the database
            Dim pPEConnectionInfo As PETableLocation
            ' StructSize must be set before the first PEGetNthTableLocation call. The same
            ' structure is reused for every table, and each read overwrites it before the connect
            ' buffer is replaced.
            pPEConnectionInfo.StructSize = Len(pPEConnectionInfo)
            ' Each table keeps its other location fields from the report; only ConnectBuffer is
            ' swapped. A read that returns 0 or a write that does not return 1 stops the run at
            ' ShowPrintError.
            For tableNum = 0 To PEGetNTables(newPrintJob) - 1
                If PEGetNthTableLocation(newPrintJob, tableNum, pPEConnectionInfo) = 0 Then
                    GoTo ShowPrintError
                End If

                pPEConnectionInfo.ConnectBuffer = ls_ConnectStringForReports
                retVal = PESetNthTableLocation(newPrintJob, tableNum, pPEConnectionInfo)

                If retVal <> 1 Then
                    GoTo ShowPrintError
                End If


            Next tableNum

            'Set report formulas
            'assign formulas
            Dim formulaName As String
            ' This If encloses everything up to the job start. An incoming count of -1 therefore
            ' skips formulas, selection, subreports and output, and control drops into
            ' ShowPrintError.
            If li_FormulaCount <> -1 Then


            ' Caller formulas go first, name null-terminated and value passed unchanged. String
            ' values therefore need their own quotes, as the built-in formulas below add with
            ' Chr(34).
            If li_FormulaCount > 0 Then
                For i = 0 To li_FormulaCount - 1
                    retcode = PESetFormula(newPrintJob, ls_formulaName(i) & Chr(0), ls_formulaValue(i))
                    If retcode <> 1 Then

                        GoTo ShowPrintError
                    End If
                Next
            End If

            'Find out how many formulas are in the report
            li_FormulaCount = PEGetNFormulas(newPrintJob)
            If li_FormulaCount = -1 Then
                'error, exit. Does this every happen?
            Else
                If li_FormulaCount > 0 Then
                    For i = 0 To li_FormulaCount - 1
                        ' Here errorStart and ErrorLen receive the handle and length of the
                        ' formula's name. The last two arguments both write into retcode, and only
                        ' the return value in errorCode is tested.
                        errorCode = PEGetNthFormula(newPrintJob, i, errorStart, ErrorLen, retcode, retcode)
                        If errorCode <> 1 Then
                            GoTo ShowPrintError
                        End If

                        'Get formula name text
                        formulaName = New String(Chr(0), ErrorLen)
                        errorCode = crvbHandleToBStr(formulaName, errorStart, ErrorLen)
                        If errorCode <> 1 Then
                            GoTo ShowPrintError
                        End If

                        ' Must have this syntax for formula name. Place the name of the formula and then "\0" to end the text.
                        Select Case UCase(formulaName)
                            Case "NUMOFDECPLACES"
                                retcode = PESetFormula(newPrintJob, "NumOfDecPlaces" & Chr(0), CStr(DecimalPlaces))
                            Case "CUSTOM_GENCOMP"
                                retcode = PESetFormula(newPrintJob, "CUSTOM_GENCOMP" & Chr(0), Chr(34) & gs_DefaultGENCOMP & Chr(34))
                            Case "CUSTOM_GENHOL"
                                retcode = PESetFormula(newPrintJob, "CUSTOM_GENHOL" & Chr(0), Chr(34) & gs_DefaultGENHOL & Chr(34))
                            Case "CUSTOM_GENSICK"
                                retcode = PESetFormula(newPrintJob, "CUSTOM_GENSICK" & Chr(0), Chr(34) & gs_DefaultGENSICK & Chr(34))
                            Case "CUSTOM_GENVAC"
                                retcode = PESetFormula(newPrintJob, "CUSTOM_GENVAC" & Chr(0), Chr(34) & gs_DefaultGENVAC & Chr(34))
                            Case "CONAME"
                                retcode = PESetFormula(newPrintJob, "CoName" & Chr(0), Chr(34) & gs_CoName & Chr(34))
                            Case "COADDRESS"
                                retcode = PESetFormula(newPrintJob, "CoAddress" & Chr(0), Chr(34) & gs_CoAddress & Chr(34))
                            Case "COMPANY_STATE_ZIP"
                                ' For example, city Austin, state TX and zip 78701 give "Austin,
                                ' TX 78701", quotes included.
                                retcode = PESetFormula(newPrintJob, "Company_State_Zip" & Chr(0), Chr(34) & gs_CoCity & ", " & gs_CoState & " " & gs_CoZip & Chr(34))
                            Case "COMPANY_TEL_FAX"
                                On Error Resume Next
                                Dim sPhone As String
                                Dim sFax As String
                                sPhone = gs_CoPhone
                                ' FormatPhoneNumber returns "" for an empty number, so a missing
                                ' phone or fax leaves only the other part. Both present gives e.g.
                                ' "Tel: (123) 222-1212  Fax: (123) 222-1313".
                                sPhone = FormatPhoneNumber(gs_CoPhone, "Tel: ")
                                sFax = gs_CoFax
                                sFax = FormatPhoneNumber(gs_CoFax, "  Fax: ")
                                retcode = PESetFormula(newPrintJob, "Company_Tel_Fax" & Chr(0), Chr(34) & sPhone & sFax & Chr(34))
                            Case Else
                                'New Stuff
                                If gi_PrintFormulasLoaded = False Then
                                    fp_LoadCustomLabelArrays()
                                End If
                                Dim li_LabelPos As Short = -5
                                'Find Custom Look for custom name
                                li_LabelPos = Array.IndexOf(gs_FormulaName, UCase(formulaName))
                                If li_LabelPos >= 0 Then
                                    Dim tmpStr As String = Chr(34) & gs_FormulaValue(li_LabelPos) & Chr(34)
                                    retcode = PESetFormula(newPrintJob, gs_FormulaName(li_LabelPos) & Chr(0), tmpStr)
                                End If
                        End Select
                    Next
                End If
            End If

            ' With append set, the report's stored selection is read and joined after the
            ' caller's. For example, caller {T.E}='AM' and stored {T.D}>5 give {T.E}='AM' AND
            ' ({T.D}>5), and the combined text returns to the caller through the ByRef argument.
            If ls_SelectionFormula <> "" Then ' has to be more then "its required for emails
                'Append to existing Selection Formula. Becomes an and statement
                If lb_AppendFormula Then
                    Dim existSelFormula As String = ""
                    Dim selectionFormula As String
                    Dim addFormula As String
                    Dim pos As Short

                    ' Here errorStart and ErrorLen receive the handle and length of the stored
                    ' selection text.
                    retcode = PEGetSelectionFormula(newPrintJob, errorStart, ErrorLen)
                        If retcode <> 1 Then
                            GoTo ShowPrintError
                        End If

                        ' The buffer is space-filled and one character longer than the reported
                        ' length before the engine writes into it.
                        FName = New String(" ", ErrorLen + 1)
                        retcode = PEGetHandleString(errorStart, FName, ErrorLen)
                        If retcode <> 1 Then
                            GoTo ShowPrintError
                        End If

                        selectionFormula = Trim(FName) & ""
                        If selectionFormula <> " " Then
                            existSelFormula = selectionFormula & ""
                            ' Each Chr(0) in the stored formula is replaced by a space, one per
                            ' pass, until none remain.
                            Do
                                pos = InStr(existSelFormula, Chr(0))
                        If pos <> 0 Then
                            existSelFormula = Left(existSelFormula, pos - 1) & " " & Right(existSelFormula, Len(existSelFormula) - pos)
                        Else
                            Exit Do
                        End If
                    Loop
                End If

                ' The stored formula is appended only when it has visible text; a blank one or a
                ' lone null leaves the caller's formula as it is.
                If Trim(existSelFormula) <> "" And Trim(existSelFormula) <> Chr(0) Then
                    If Len(ls_SelectionFormula) > 0 Then
                        ls_SelectionFormula = ls_SelectionFormula & " AND (" & existSelFormula & ")"
                    Else
                        ls_SelectionFormula = existSelFormula
                    End If
                End If

            End If

            ' Runs for any non-empty caller formula, appended or not, and replaces the report's
            ' selection with the final text.
            retcode = PESetSelectionFormula(newPrintJob, ls_SelectionFormula)
            If retcode <> 1 Then

                GoTo ShowPrintError
            End If

            End If

            'Set all subreport connections
            sectionCount = PEGetNSections(newPrintJob)
            ' Sections are counted from 1 here and turned into section codes before their
            ' subreports are listed.
            For nsubs = 1 To sectionCount
                sectionCode = PEGetSectionCode(newPrintJob, nsubs)
                NumOfReports = PEGetNSubreportsInSection(newPrintJob, sectionCode)
                If NumOfReports > 0 Then
                    ' li_SubJob serves both as the subreport job handle and as a marker. It is -1
                    ' before a subreport opens and reset to 0 after each section. The error block
                    ' reads the engine error from li_SubJob only when ReportNumber is -1.
                    li_SubJob = -1
                    Dim ii As Short
                    For ii = 0 To NumOfReports - 1
                        Dim pPeSubInfo As PESubreportInfo
                        pPeSubInfo.StructSize = Len(pPeSubInfo)

                        ReportNumber = PEGetNthSubreportInSection(newPrintJob, sectionCode, ii)
                        CrErr = PEGetSubreportInfo(newPrintJob, ReportNumber, pPeSubInfo)
                        ' A failed info read or open ends this section's loop with no message,
                        ' leaving its remaining subreports pointed where the report had them; the
                        ' outer loop moves on to the next section.
                        If CrErr <> 1 Then
                            Exit For
                        End If

                        '--- Open SubReport
                        li_SubJob = PEOpenSubreport(newPrintJob, pPeSubInfo.name)
                        ' PEOpenSubreport gives a handle of 1 or more on success; that handle is
                        ' used for the subreport's own tables below.
                        If li_SubJob < 1 Then
                            Exit For
                        End If

                        '--- Set SubReport Info
                        Dim pPEConnectionInfoSub As PETableLocation
                        pPEConnectionInfoSub.StructSize = Len(pPEConnectionInfoSub)

                        ' Same table repointing as for the main report, done through the
                        ' subreport's job handle.
                        For tableNum = 0 To PEGetNTables(li_SubJob) - 1
                            If PEGetNthTableLocation(li_SubJob, tableNum, pPEConnectionInfoSub) = 0 Then
                                ' This early exit, like the others in this routine, goes to the
                                ' error message and PEClosePrintJob at the end.
                                GoTo ShowPrintError
                            End If

                            pPEConnectionInfoSub.ConnectBuffer = ls_ConnectStringForReports
                            retVal = PESetNthTableLocation(li_SubJob, tableNum, pPEConnectionInfoSub)

                            If retVal <> 1 Then
                                GoTo ShowPrintError
                            End If

                        Next tableNum

                    Next ii

                    '--- No error
                    li_SubJob = 0
                End If
            Next nsubs

            retcode = 1
            ' Any other PRorPV value sets no destination; retcode stays 1 and the job is still
            ' started below.
            Select Case UCase(Trim(PRorPV))
                Case "PR"
                    ' Printing must return exactly 1; anything else goes to ShowPrintError.
                    li_SubJob = PEOutputToPrinter(newPrintJob, 1)
                    If li_SubJob <> 1 Then

                        GoTo ShowPrintError
                    End If

                Case "PV"
                    ' The preview form is created and shown before the engine draws into it, since
                    ' its handle and size are passed to PEOutputToWindow.
                    Dim fPreview As New Child
                    fPreview.Show()
                    fPreview.WindowState = FormWindowState.Normal
                    fPreview.Text = ls_ReportFile
                    fPreview.ShowInTaskbar = True
                    'control preview window

                    Dim PrevOptions As PEWindowOptions
                    PrevOptions.StructSize = &H20
                    PrevOptions.hasPrintSetupButton = 1
                    PrevOptions.hasCancelButton = 1
                    PrevOptions.hasCloseButton = 0
                    PrevOptions.hasExportButton = 1
                    PrevOptions.hasNavigationControls = 1
                    PrevOptions.hasPrintButton = 1
                    PrevOptions.hasProgressControls = 1
                    PrevOptions.hasRefreshButton = 1
                    PrevOptions.hasSearchButton = 1
                    PrevOptions.hasZoomControl = 1
                    PrevOptions.showToolbarTips = 1
                    PrevOptions.hasGroupTree = 0
                    PrevOptions.canDrillDown = 1
                    retcode = PESetWindowOptions(newPrintJob, PrevOptions)
                    'end preview window
                    li_SubJob = PEOutputToWindow(newPrintJob, ls_ReportFile, 0, 0, fPreview.Width - 5, fPreview.Height - 25, &H10000000, fPreview.Handle.ToInt32)
                    If li_SubJob = 0 Then

                        GoTo ShowPrintError
                    End If

                Case "EMAIL"

                ' MAPI export of the whole job. gp_EmailReport splits emailString into to, cc,
                ' subject and body.
                Call gp_EmailReport(newPrintJob, emailString)
                Case "PDF"

                    ' emailString is passed on as the disk path of the PDF, as gp_PrintReportBQ40
                    ' does for SMTP mail.
                    Call gp_PDFReport(newPrintJob, emailString)
            End Select


                ' retcode is set to 1 before the output step; for "PV" it then holds the result of
                ' PESetWindowOptions. The job starts only when retcode equals 1. The
                ' "EMAIL" and "PDF" helpers keep their own retcode, so their results do not reach
                ' this test.
                If retcode = 1 Then
                    ' On success the job is closed and the routine returns. Any other result falls
                    ' into ShowPrintError, which closes the job after showing the message.
                    retcode = PEStartPrintJob(newPrintJob, -1)
                    If retcode = 1 Then
                        PEClosePrintJob(newPrintJob)
                        Exit Sub
                    End If
                End If
            End If

        End If 'priv job is >= 1
' Reached by every GoTo above, by a failed open and by a failed start; builds one message from the
' engine error of the chosen handle.
ShowPrintError:


        'SET ERROR MESSAGE AND DISPLAY IT 
        If ReportNumber = -1 Then
            errorCode = PEGetErrorCode(li_SubJob)
            retcode = PEGetErrorText(li_SubJob, errorStart, ErrorLen)
            TmpStatement = "Error Message from Sub Report" & vbCrLf
        Else
            errorCode = PEGetErrorCode(newPrintJob)
            retcode = PEGetErrorText(newPrintJob, errorStart, ErrorLen)
        End If

        ' Known codes get fixed text: 507 the file message, 545 the printer message, 536 a
        ' connection checklist, 515 a query syntax hint. 536 and 515 also add the engine text.
        ' Every branch but the last replaces any subreport prefix set above; the last appends to
        ' it.
        If errorCode = 507 Then
            TmpStatement = " BillQuick Agent could not locate the following file" & vbNewLine & vbNewLine
            TmpStatement = TmpStatement & ls_ReportFile & vbNewLine & vbNewLine
            TmpStatement = TmpStatement & " Please make sure the Project or System settings are pointing" & vbNewLine
            TmpStatement = TmpStatement & " to the correct file." & vbNewLine & vbNewLine
        ElseIf errorCode = 545 Then
            TmpStatement = " Unable to access to the printer." & vbNewLine & vbNewLine
            TmpStatement = TmpStatement & " The report " & ls_ReportFile & vbNewLine & " could not be printed." & vbNewLine & vbNewLine
        ElseIf errorCode = 536 Then
            TmpStatement = "Report file name is : " & ls_ReportFile & vbNewLine
            TmpStatement = TmpStatement & "that you are trying to preview could not connect to the data file." & vbNewLine & vbNewLine
            TmpStatement = TmpStatement & "Below is the list of possible reasons : " & vbNewLine & vbNewLine & "1. Make sure you are pointing the report to the correct data file." & vbNewLine
            TmpStatement = TmpStatement & "2. Please type the password if your data file is password protected." & vbNewLine
            TmpStatement = TmpStatement & "3. Make sure you have selected the correct database type option for the report." & vbNewLine
            TmpStatement = TmpStatement & "4. Note BillQuick Agent will only be able to process the reports that were developed using OLEDB-ADO driver.." & vbNewLine & vbNewLine & vbNewLine
            TmpStatement = TmpStatement & "Error #:" & errorCode & " - "
            vString = New String(" ", ErrorLen + 1)
            retcode = PEGetHandleString(errorStart, vString, ErrorLen)
            TmpStatement = TmpStatement & vString & "."
        ElseIf errorCode = 515 Then
            TmpStatement = "The syntax of your query seems to be wrong." & vbNewLine & vbNewLine
            TmpStatement = TmpStatement & "For example, the append query should be of the form {TimeEntry.EmployeeID}='AM'" & vbNewLine
            TmpStatement = TmpStatement & "Also, the field you are using as a filter should be used by the report being processed." & vbNewLine & vbNewLine

            TmpStatement = TmpStatement & "Error #:" & errorCode & " - "
            vString = New String(" ", ErrorLen + 1)
            retcode = PEGetHandleString(errorStart, vString, ErrorLen)
            TmpStatement = TmpStatement & vString & "."

        Else
            TmpStatement = TmpStatement & "Error #:" & errorCode & " - "
            vString = New String(" ", ErrorLen + 1)
            retcode = PEGetHandleString(errorStart, vString, ErrorLen)
            TmpStatement = TmpStatement & vString & ".  Please contact your software vendor. Source - gp_PrintReport"
        End If

        ' After the message the job is closed and the cursor reset, which also clears a wait
        ' cursor set by the caller.
        MessageBox.Show(TmpStatement, "WARNING", MessageBoxButtons.OK, MessageBoxIcon.None)
        PEClosePrintJob(newPrintJob)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Sends AttachFile by SMTP using settings read from the registry under AG90 and
    ''' frmEmailSettings. Once the Try is entered, the Finally block disposes the attachment and
    ''' deletes the file, even when the send fails or no sender is configured.
    ''' </summary>
    Public Sub gp_EmailReportBySMTP(ByRef AttachFile As String, ByVal emailString As String)
        ' An empty path returns before anything is read, sent or deleted.
        If AttachFile = "" Then
            Exit Sub
        End If

        Dim Arr() As String
        ' emailString must hold at least four tab-separated fields: to, cc, subject and body.
        ' Fewer make these indexes throw before the Try, so the exception reaches the caller and
        ' the file is not deleted.
        Arr = Split(emailString, Chr(9), -1)
        Dim to_ As String = Arr(0)
        Dim cc As String = Arr(1)
        Dim Subject_ As String = Arr(2)
        Dim body_ As String = Arr(3)

        Dim SMTPClientClass As New System.Net.Mail.SmtpClient
        Dim AttachData As System.Net.Mail.Attachment = New System.Net.Mail.Attachment(AttachFile)
        Dim SMTPHost As String
        Dim Smtpuser As String
        Dim SMTPPassword As String
        Dim EmailFrom As String
        Try
            ' Exit Sub inside the Try still runs the Finally, so the attachment file is deleted
            ' even when no sender address is stored.
            EmailFrom = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "EmailFrom", "")
            If EmailFrom.Trim = "" Then
                MessageBox.Show("Please specify the Outgoing Email Address in the SMTP Settings form!", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' An address the mail library cannot parse throws here and is reported by the outer
            ' Catch.
            Dim MailClass As New System.Net.Mail.MailMessage(EmailFrom, to_, Subject_, body_)

            ' A blank cc is skipped; otherwise the whole string is added as given.
            If cc.Trim <> "" Then
                MailClass.CC.Add(cc)
            End If
            MailClass.Attachments.Add(AttachData)

            EmailFrom = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "EmailFrom", "")
            If EmailFrom.Trim = "" Then
                MessageBox.Show("Please specify the Outgoing Email Address in the SMTP Settings form!", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' The server from SMTPServer is applied whether or not authentication is on. Port,
            ' delivery method and credentials below are read only when Authenticate holds a true
            ' value.
            SMTPHost = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "SMTPServer", "")
            If SMTPHost.Trim <> "" Then
                SMTPClientClass.Host = SMTPHost
            End If

            SMTPClientClass.UseDefaultCredentials = False ' This must be changed or it will fail to login and send email
            'Authenticate using the smtp server - True/false
            SMTPHost = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "Authenticate", "")
            If SMTPHost <> "" Then
                ' CBool on stored text that is neither Boolean nor numeric throws, which ends the
                ' send in the outer Catch.
                If CBool(SMTPHost) = True Then

                    SMTPHost = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "SMTPServer", "")
                    If SMTPHost <> "" Then
                        SMTPClientClass.Host = SMTPHost
                    End If
                    SMTPHost = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "SMTPPort", "")
                    If SMTPHost <> "" Then
                        ' CInt on a non-numeric stored port throws in the same way.
                        SMTPClientClass.Port = CInt(SMTPHost)
                    End If

                    SMTPHost = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "DeliveryMethod", "")
                    If SMTPHost <> "" Then
                        ' Delivery method text that matches none of these cases leaves the
                        ' client's default delivery method.
                        Select Case UCase(SMTPHost)
                            Case "NETWORK"
                                SMTPClientClass.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
                            Case "SPECIFIED PICKUP DIRECTORY"
                                ' The pickup directory is read only when this delivery method is
                                ' chosen.
                                SMTPClientClass.PickupDirectoryLocation = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "PickupDirectory", "")
                                SMTPClientClass.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.SpecifiedPickupDirectory
                            Case "PICK FROM IIS"
                                SMTPClientClass.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.PickupDirectoryFromIis
                        End Select
                    End If

                    SMTPHost = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "Authentication", "")
                    If SMTPHost <> "" Then
                        ' One credential object serves all branches. It is attached only by BASIC,
                        ' and by NTLM when a user name is stored.
                        Dim basicAuthenticationInfo As New System.Net.NetworkCredential
                        Select Case UCase(SMTPHost)
                            Case "ANONYMOUS" 'False when anonymous is selected
                                SMTPClientClass.UseDefaultCredentials = False
                            Case "BASIC"
                                SMTPClientClass.UseDefaultCredentials = False
                                ' Basic Authentication
                                SMTPHost = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "UserName", "")
                                If SMTPHost <> "" Then basicAuthenticationInfo.UserName = SMTPHost


                                SMTPHost = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "UserPassword", "")
                                If SMTPHost <> "" Then
                                    ' The stored password goes through DoDecrypt before use; with
                                    ' no stored password, the credential's password stays empty.
                                    basicAuthenticationInfo.Password = DoDecrypt(SMTPHost)

                                End If
                                SMTPClientClass.Credentials = basicAuthenticationInfo
                            Case "NTLM"
                                ' UseDefaultCredentials is set before Credentials, so when a user
                                ' name is stored, the explicit credential assigned below is the
                                ' one the client keeps.
                                SMTPClientClass.UseDefaultCredentials = True

                                SMTPHost = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "UserName", "")
                                If SMTPHost <> "" Then basicAuthenticationInfo.UserName = SMTPHost

                                SMTPHost = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "UserPassword", "")
                                If SMTPHost <> "" Then
                                    basicAuthenticationInfo.Password = DoDecrypt(SMTPHost)
                                End If

                                If basicAuthenticationInfo.UserName <> "" Then SMTPClientClass.Credentials = basicAuthenticationInfo
                        End Select
                    End If
                End If
            End If


            ' UseSSL is read whether or not Authenticate is set. No stored value means no SSL.
            Smtpuser = regDeclarations.gf_GetRegSetting("AG90", "frmEmailSettings", "UseSSL", "")
            SMTPClientClass.EnableSsl = (Smtpuser <> "" AndAlso CBool(Smtpuser))   'SSL=true;
            Try
                ' A send failure shows one fixed message and is swallowed; errors raised earlier
                ' in the Try go to gp_ExceptionHandler instead.
                SMTPClientClass.Send(MailClass)
            Catch Ex As Exception
                MessageBox.Show("Unable to send email, Please ensure your internet connection is up and credentials are correct", "BillQuick Agent 2008", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "Error in Report Emailing!")
        Finally
            ' Runs on every path inside the Try. The client is disposed, then the attachment is
            ' released before Kill so the file is no longer held open; any failure here is
            ' ignored.
            SMTPClientClass.Dispose()

            Try
                AttachData.Dispose()
                Kill(AttachFile)
            Catch ex As Exception
                'Do nothing. So that it can catch the error of the attachment release
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Exports the open job through MAPI mail with the crxf_pdf.dll export DLL, taking to, cc,
    ''' subject and body from the tab-separated emailString in that order.
    ''' </summary>
    Public Sub gp_EmailReport(ByRef PJNum As Short, ByRef emailString As String)
        'CODE WAS CHANGED TO ALLOW ATTACH PDF IF PDF PRINTER AVAILABLE
        Dim Arr() As String
        ' An emailString with fewer than four fields makes the indexes below throw.
        Arr = Split(emailString, vbTab, -1)
        Dim ls_to As String
        Dim ls_cc As String
        Dim ls_subj As String
        Dim ls_body As String
        Dim retcode As Short
        Dim skip As Short = 1
        Dim attach As Short = 1
        Dim de1 As String = vbTab
        Dim de2 As String = vbTab
        Dim li_id As Integer


        'assign email variables
        ls_subj = Arr(2)
        ls_cc = Arr(1)
        ls_to = Arr(0)
        ls_body = Arr(3)

        Dim FName As String = "crxf_pdf.dll" 'xls, doc, rpt
        li_id = 0  'Word for Windows

        ' Every string argument is null-terminated for the engine. The return code stays local, so
        ' gp_PrintReport's retcode still reads 1 and the job is started there.
        retcode = crPEExportToMapi(PJNum, ls_to & Chr(0), ls_cc & Chr(0), ls_subj & Chr(0), ls_body & Chr(0), FName & Chr(0), li_id, skip, attach, de1 & Chr(0), de2 & Chr(0))


    End Sub

    ''' <summary>
    ''' Formats by length only, not by digits. For example, "1232221212" with "Tel: " gives "Tel:
    ''' (123) 222-1212" and "2221212" gives "Tel: 222-1212". Other lengths, such as "222-1212" at 8
    ''' characters, come back unchanged and without the prefix, and "" comes back as "".
    ''' </summary>
    Friend Function FormatPhoneNumber(ByVal ls_PhoneNumber As String, ByVal PrefixText As String) As String
        Dim ab_error As Boolean
        Dim i As Short
        Dim ls_temp As String
        Dim li_len As Short
        Dim tmpString As String
        FormatPhoneNumber = ""
        On Error Resume Next ' if error object contains error else empty
        If ls_PhoneNumber = "" Then
            Exit Function
        End If
        Select Case Len(ls_PhoneNumber)
            Case 10 '1232221212
                ls_PhoneNumber = PrefixText & "(" & Left(ls_PhoneNumber, 3) & ") " & Mid(ls_PhoneNumber, 4, 3) & "-" & Right(ls_PhoneNumber, 4)
            Case 7
                ls_PhoneNumber = PrefixText & Left(ls_PhoneNumber, 3) & "-" & Right(ls_PhoneNumber, 4)
        End Select

        FormatPhoneNumber = ls_PhoneNumber

    End Function

    ''' <summary>
    ''' Fills the first 25 slots of the shared name and value arrays with label formulas. Each value
    ''' is built from index 0 of a custom label global, except the two company labels, which take
    ''' indexes 1 and 2; the table is then marked loaded.
    ''' </summary>
    Friend Sub fp_LoadCustomLabelArrays()
        'code migrated from beginning of gp_PrintReport
        Dim ii As Short
        ' Every name is distinct, so the Array.IndexOf lookup in the print routines finds one slot
        ' per name whatever the order here.
        ii = 0
        gs_FormulaName(ii) = "LABEL_ACTIVITY_ID"
        gs_FormulaValue(ii) = gs_ActivityCode_CusLabels(0) & " ID"
        ii += 1
        gs_FormulaName(ii) = "LABEL_CLIENT"
        gs_FormulaValue(ii) = gs_Client_CusLabels(0)
        ii += 1
        gs_FormulaName(ii) = "LABEL_CLIENT_ID"
        gs_FormulaValue(ii) = gs_Client_CusLabels(0) & " ID"
        ii += 1
        gs_FormulaName(ii) = "LABEL_CLIENT_BALANCE"
        gs_FormulaValue(ii) = gs_Client_CusLabels(0) & " Balance"
        ii += 1
        gs_FormulaName(ii) = "LABEL_CLIENT_INFORMATION"
        gs_FormulaValue(ii) = gs_Client_CusLabels(0) & " Information"
        ii += 1
        gs_FormulaName(ii) = "LABEL_CLIENTID"
        gs_FormulaValue(ii) = gs_Client_CusLabels(0) & " ID"
        ii += 1
        gs_FormulaName(ii) = "LABEL_EXPID"
        gs_FormulaValue(ii) = gs_ExpenseCode_CusLabels(0) & " ID"
        ii += 1
        gs_FormulaName(ii) = "LABEL_PROJECT"
        gs_FormulaValue(ii) = gs_Project_CusLabels(0)
        ii += 1
        gs_FormulaName(ii) = "LABEL_PROJECT_BALANCE"
        gs_FormulaValue(ii) = gs_Project_CusLabels(0) & " Balance"
        ii += 1
        gs_FormulaName(ii) = "LABEL_PROJECT_INFORMATION"
        gs_FormulaValue(ii) = gs_Project_CusLabels(0) & " Information"
        ii += 1
        gs_FormulaName(ii) = "LABEL_PROJECTID"
        gs_FormulaValue(ii) = gs_Project_CusLabels(0) & " ID"
        ii += 1
        gs_FormulaName(ii) = "LABEL_PROJECT_ID_H"
        gs_FormulaValue(ii) = gs_Project_CusLabels(0) & " ID"
        ii += 1
        gs_FormulaName(ii) = "LABEL_PROJECT_MANAGER"
        gs_FormulaValue(ii) = gs_Project_CusLabels(0) & " Manager"
        ii += 1
        gs_FormulaName(ii) = "LABEL_PROJECT_NAME"
        gs_FormulaValue(ii) = gs_Project_CusLabels(0) & " Name"
        ii += 1
        gs_FormulaName(ii) = "LABEL_PROJECT_NAME_AND_ADDRESS"
        gs_FormulaValue(ii) = gs_Project_CusLabels(0) & " Name and Address"
        ii += 1
        gs_FormulaName(ii) = "LABEL_PROJECT_NAME_H"
        gs_FormulaValue(ii) = gs_Project_CusLabels(0) & " Name"
        ii += 1
        gs_FormulaName(ii) = "LABEL_PROJECT_PHASE"
        gs_FormulaValue(ii) = gs_Project_CusLabels(0) & " Phase"
        ii += 1
        gs_FormulaName(ii) = "LABEL_PROJECT_CITY"
        gs_FormulaValue(ii) = gs_Project_CusLabels(0) & " City"
        ii += 1
        gs_FormulaName(ii) = "LABEL_EMPLOYEE"
        gs_FormulaValue(ii) = gs_Employee_CusLabels(0)
        ii += 1
        gs_FormulaName(ii) = "LABEL_EMPLOYEE_NAME"
        gs_FormulaValue(ii) = gs_Employee_CusLabels(0) & " Name"
        ii += 1
        gs_FormulaName(ii) = "LABEL_EMPLOYEE_NAME_ADDRESS"
        gs_FormulaValue(ii) = gs_Employee_CusLabels(0) & " Name and Address"
        ii += 1
        gs_FormulaName(ii) = "LABEL_EMPLOYEE_TITLE"
        gs_FormulaValue(ii) = gs_Employee_CusLabels(0) & " Title"
        ii += 1
        gs_FormulaName(ii) = "LABEL_EMPLOYEEID"
        gs_FormulaValue(ii) = gs_Employee_CusLabels(0) & " ID"
        ii += 1
        gs_FormulaName(ii) = "LABEL_COMPANY_MST"
        gs_FormulaValue(ii) = gs_Company_CusLabels(1)
        ii += 1
        gs_FormulaName(ii) = "LABEL_COMPANY_MET"
        gs_FormulaValue(ii) = gs_Company_CusLabels(2)
        ii += 1

        ' The flag is set last, so a throw while filling leaves it False and the next report
        ' rebuilds the table.
        gi_PrintFormulasLoaded = True

    End Sub


    ''' <summary>
    ''' Sets the open job to export to disk with the crxf_pdf.dll export DLL at the path in
    ''' InvoiceName, which gp_PrintReport passes from its emailString argument; the caller's
    ''' PEStartPrintJob then runs the job.
    ''' </summary>
    Public Sub gp_PDFReport(ByRef PJNum As Short, ByRef InvoiceName As String)
        'CODE WAS CHANGED TO ALLOW ATTACH PDF IF PDF PRINTER AVAILABLE

        Dim retcode As Short
        Dim skip As Short = 1
        Dim attach As Short = 1
        Dim de1 As String = vbTab
        Dim de2 As String = vbTab


        Dim FName As String = "crxf_pdf.dll" 'xls, doc, rpt
        Dim li_id As Integer = 0  'Word for Windows

        retcode = crPEExportToDisk(PJNum, InvoiceName & Chr(0), FName & Chr(0), li_id, skip, attach, de1 & Chr(0), de2 & Chr(0))


    End Sub

    ''' <summary>
    ''' Sets the two ByRef Object dates for a named period relative to today. Most cases store
    ''' short-date strings; LAST MONTH and LAST QUARTER leave the end as a Date, and an unknown name
    ''' gives Date values from 1900 to 2099.
    ''' </summary>
    Public Sub gp_selStaticDate(ByVal Ps_Freq As String, ByRef ld_StaticStartDate As Object, ByRef ld_StaticEndDate As Object)

        '//CHANGED 3/16/04  Kill Mid
        Dim i As Integer
        Dim qtr As Short

        ' Empty input becomes today's range. Matching trims and upper-cases the name, so case and
        ' outer spaces are ignored.
        If Ps_Freq = "" Then
            Ps_Freq = "Today's Date"
        End If

        Select Case Trim(UCase(Ps_Freq))

            Case "THIS WEEK TO DATE"
                ' With Sunday first, Weekday gives 1 for Sunday up to 7 for Saturday. The start is
                ' today minus (i - 1); a Wednesday gives 4, so the start is three days back, on
                ' Sunday.
                i = (Weekday(Now.Date, FirstDayOfWeek.Sunday)) 'make Sunday the first day of the week
                ld_StaticEndDate = FormatDateTime(CDate(Now.Date), DateFormat.ShortDate)  'CURRENT INFO GOES TO THIS DATE
                ld_StaticStartDate = FormatDateTime(DateAdd(DateInterval.Day, -(i - 1), CDate(ld_StaticEndDate)), DateFormat.ShortDate)

            Case "THIS MONTH TO DATE"
                ' Going back Day - 1 days reaches the 1st; on the 17th this goes back 16 days.
                ld_StaticStartDate = DateAdd(DateInterval.Day, -Today.Day + 1, Today) 'SET FIRST DAT OF MONTH TO DATE
                ld_StaticStartDate = FormatDateTime(CDate(ld_StaticStartDate), DateFormat.ShortDate) ' SET TO SHORT FORMAT
                ld_StaticEndDate = FormatDateTime(CDate(Now.Date), DateFormat.ShortDate) ' CURRENT INFO TOO

            Case "THIS QUARTER TO DATE"

                ' qtr becomes the month's position in its quarter, 1 to 3. May gives 5 Mod 3 = 2,
                ' June gives 0, which becomes 3, and February gives 2 directly.
                If Today.Month > 3 Then
                    qtr = Today.Month Mod 3
                Else
                    qtr = Today.Month
                End If
                If qtr = 0 Then
                    qtr = 3
                End If
                ' Going back qtr - 1 months reaches the quarter's first month, e.g. May (qtr 2)
                ' gives April. The next line then moves the day to the 1st.
                ld_StaticStartDate = DateAdd(DateInterval.Month, -qtr + 1, Today)
                ld_StaticStartDate = DateAdd(DateInterval.Day, -(ld_StaticStartDate.Day) + 1, CDate(ld_StaticStartDate)) 'SET TO 1ST DAY OF MONTH BY SUBRACTING CURRENT DAY
                ld_StaticStartDate = FormatDateTime(CDate(ld_StaticStartDate), DateFormat.ShortDate)
                ld_StaticEndDate = FormatDateTime(CDate(Now.Date), DateFormat.ShortDate)

            Case "THIS YEAR TO DATE"
                ' Going back DayOfYear - 1 days lands on January 1 of this year.
                ld_StaticStartDate = DateAdd(DateInterval.Day, -Today.DayOfYear + 1, Today)
                ld_StaticStartDate = FormatDateTime(CDate(ld_StaticStartDate), DateFormat.ShortDate)
                ld_StaticEndDate = FormatDateTime(CDate(Now.Date), DateFormat.ShortDate)

            Case "LAST WEEK" ' SUNDAY/SATURDAY ONLY ???++++


                '//CHANGED 3/16/04

                i = (Weekday(Now.Date, FirstDayOfWeek.Sunday)) 'WEEKDAY IS 1-7->SUNDAY-SATURDAY

                ' Today minus its weekday number is the previous Saturday: a Wednesday (4) goes
                ' back 4 days and a Sunday (1) goes back 1. The start, six days earlier, is that
                ' week's Sunday.
                ld_StaticEndDate = FormatDateTime(DateAdd(DateInterval.Day, -i, Today), DateFormat.ShortDate) 'THAT GIVES LAST SATURDAY

                ld_StaticStartDate = FormatDateTime(DateAdd(DateInterval.Day, -6, CDate(ld_StaticEndDate)), DateFormat.ShortDate)

            Case "LAST MONTH"

                ' The first of this month, one month back, is the first of last month; adding a
                ' month and taking off a day gives that month's last day. For example, any day in
                ' March gives February 1 to the last day of February. Only the start is then
                ' turned into a short-date string.
                ld_StaticStartDate = DateAdd(DateInterval.Day, -Today.Day + 1, Today)
                ld_StaticStartDate = DateAdd(DateInterval.Month, -1, CDate(ld_StaticStartDate))
                ld_StaticEndDate = DateAdd(DateInterval.Month, 1, CDate(ld_StaticStartDate)) ' START +1 MONTH
                ld_StaticEndDate = DateAdd(DateInterval.Day, -1, CDate(ld_StaticEndDate))
                ld_StaticStartDate = FormatDateTime(CDate(ld_StaticStartDate), DateFormat.ShortDate)


            Case "LAST QUARTER"
                ' Three months back lands in the previous quarter, and the same position
                ' arithmetic finds its first day. For example, August 10 gives May 10, qtr 2, then
                ' April 1, and the end is July 1 minus a day, June 30; January gives October 1 to
                ' December 31 of last year.
                ld_StaticStartDate = DateAdd(DateInterval.Month, -3, Today)

                If ld_StaticStartDate.Month > 3 Then
                    qtr = ld_StaticStartDate.Month Mod 3
                Else
                    qtr = ld_StaticStartDate.Month
                End If
                If qtr = 0 Then
                    qtr = 3
                End If
                ld_StaticStartDate = DateAdd(DateInterval.Month, -qtr + 1, CDate(ld_StaticStartDate))
                ld_StaticStartDate = DateAdd(DateInterval.Day, -(ld_StaticStartDate.Day) + 1, CDate(ld_StaticStartDate))
                ld_StaticStartDate = FormatDateTime(CDate(ld_StaticStartDate), DateFormat.ShortDate)
                ld_StaticEndDate = DateAdd(DateInterval.Quarter, 1, CDate(ld_StaticStartDate))
                ld_StaticEndDate = DateAdd(DateInterval.Day, -1, CDate(ld_StaticEndDate))

            Case "LAST YEAR"
                Dim lastYear As String
                ld_StaticStartDate = DateAdd(DateInterval.Year, -1, Today)
                lastYear = ld_StaticStartDate.Year
                ' The year comes from the date a year ago. Start and end are built as text and
                ' parsed by CDate, so they follow the current culture's date parsing.
                ld_StaticStartDate = CDate("1/1/" & lastYear)
                ld_StaticStartDate = FormatDateTime(CDate(ld_StaticStartDate), DateFormat.ShortDate)
                ld_StaticEndDate = CDate("December 31 " & lastYear)
                ld_StaticEndDate = FormatDateTime(CDate(ld_StaticEndDate), DateFormat.ShortDate)


            Case "TODAY'S DATE"
                ld_StaticStartDate = FormatDateTime(Now, DateFormat.ShortDate)
                ld_StaticEndDate = FormatDateTime(Now, DateFormat.ShortDate)


            Case Else
                ' Any period name not matched above gets this fixed wide span, held as Date values
                ' rather than strings.
                ld_StaticStartDate = CDate("01/01/1900")
                ld_StaticEndDate = CDate("01/01/2099")
        End Select

    End Sub

    Public Function ff_CheckFilterCrystal(ByVal printJob As Short, ByVal FilterString As String, ByVal FilterField As String) As Short
        ' Description : Checks the specified filter string. If it is invalid, displays a warning
        '               message giving the field name so that the user can determine which
        '               filter is invalid.
        '   Parameters:  
        '               printJob (input, integer) Print job handle.
        '               FilterString (input, string) Filter string. For example, 
        '                "{Orders.Freight}>100"
        '               FiterField (input, string) Name of the corresponding filtered
        '                field. Ex: "Freight"
        '   Returns: True if filter is OK, False otherwise. 
        On Error Resume Next

        ' The result is 0 for failure and -1, VB's True, only when PECheckSelectionFormula returns
        ' 1. A failed set does not skip the check below.
        ff_CheckFilterCrystal = 0

        If PESetSelectionFormula(printJob, FilterString) <> 1 Then

            ff_CheckFilterCrystal = 0
        End If

        If PECheckSelectionFormula(printJob) <> 1 Then
            ' The formula set above stays on the job after this message; only the return value
            ' reports the failure.
            MessageBox.Show("The report can not be filtered by '" & FilterField & "' field. This filter will be ignored.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ff_CheckFilterCrystal = 0
            Exit Function
        End If

        ff_CheckFilterCrystal = -1

        Exit Function
    End Function

    ''' <summary>
    ''' Same pipeline as gp_PrintReport, with these differences: it sets the wait cursor and fills
    ''' ls_ConnectStringForReports when empty. It keeps the report's own printer and print options,
    ''' strips line breaks as well as nulls from an appended selection, and verifies the database
    ''' before starting. For EMAIL it picks MAPI or SMTP by gs_EmailUsing.
    ''' </summary>
    Public Sub gp_PrintReportBQ40(ByRef PRorPV As String, ByRef ls_ReportFile As String, ByRef ls_SelectionFormula As String, ByRef li_formulaCount As Short, ByRef ls_formulaName() As String, ByRef ls_formulaValue() As String, ByRef emailString As String, ByRef lb_AppendFormula As Boolean)
        Dim TmpStatement As String
        Dim errorCode, retcode, sectionCount, errorStart, ErrorLen As Short
        Dim numTables, crystalError, crystalError2 As Short
        Dim tableNum As Short
        Dim printSucceeded As Boolean
        Dim i, j, retVal, nsubs, newPrintJob As Short
        Dim prFileName, prComputerName, prPrinterName As String
        Dim printID As Integer
        Dim ReportNumber, sectionCode, NumOfReports As Short
        Dim li_SubJob As Short
        Dim tmpSelectionFormula As String
        Dim SectionB As String
        Dim CrErr, Row As Short
        Dim FValue, FName As String
        Dim vString As String
        Dim STR1, STR2 As String

        ' No wait cursor has been set yet, so this early return needs no cursor reset.
        If Dir(ls_ReportFile) = "" Then
            TmpStatement = " BillQuick Agent could not locate the following file" & vbNewLine & vbNewLine
            TmpStatement = TmpStatement & ls_ReportFile & vbNewLine & vbNewLine
            TmpStatement = TmpStatement & " Please make sure the Project or System settings are pointing" & vbNewLine
            TmpStatement = TmpStatement & " to the correct file." & vbNewLine & vbNewLine
            MsgBox(TmpStatement, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "File not found")
            Exit Sub  ' Occurs if error 76 (Path not found) occurs
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' A new preview form is created further down for every output type, but only "PV" shows
        ' it.
        Dim frmPreview As Child

        newPrintJob = PEOpenPrintJob(ls_ReportFile)


        If newPrintJob >= 1 Then

            Dim pPEConnectionInfo As PETableLocation
            pPEConnectionInfo.StructSize = Len(pPEConnectionInfo)


            Dim fConnectionDirect As Boolean = False
            If fConnectionDirect = False Then 'SO USES USER PREFFERED SETTING
                'MOVED GET CONNECT STRING OUTSIDE LOOKUP
                If ls_ConnectStringForReports = "" Then
                    ' Chr(0) is added once, and the value stays in the module field for later
                    ' calls, including the nested gp_PrintReport call on the SMTP path.
                    ls_ConnectStringForReports = gs_ConnectString & Chr(0)
                End If
            End If


            For tableNum = 0 To PEGetNTables(newPrintJob) - 1
                If PEGetNthTableLocation(newPrintJob, tableNum, pPEConnectionInfo) = 0 Then
                    GoTo ShowPrintError
                End If
                If fConnectionDirect = True Then 'WE NOTED ON 8/2/04 WE DO A DB CONNECTION
                    'RECONNECT WHEN DATABASE IS STRING INSTEAD OF PASSING POINTER IN *.RPT???
                Else
                    pPEConnectionInfo.ConnectBuffer = ls_ConnectStringForReports
                End If


                retVal = PESetNthTableLocation(newPrintJob, tableNum, pPEConnectionInfo)

                If retVal <> 1 Then
                    GoTo ShowPrintError
                End If

            Next tableNum

            Dim formulaName As String


            ' As in gp_PrintReport, this If runs up to the job close. A count of -1 therefore
            ' skips formulas, selection, subreports and output, and control ends in
            ' ShowPrintError.
            If li_formulaCount <> -1 Then

                'Set report formulas

                If li_formulaCount > 0 Then
                    For i = 0 To li_formulaCount - 1
                        ' Caller values are passed unchanged, so string values need their own
                        ' quotes.
                        retcode = PESetFormula(newPrintJob, ls_formulaName(i) & Chr(0), ls_formulaValue(i))
                        If retcode <> 1 Then

                            GoTo ShowPrintError
                        End If
                    Next
                End If


                'Find out how many formulas are in the report
                li_formulaCount = PEGetNFormulas(newPrintJob)
                If li_formulaCount = -1 Then

                Else
                    If li_formulaCount > 0 Then
                        For i = 0 To li_formulaCount - 1
                            ' errorStart and ErrorLen receive the formula name's handle and length
                            ' here, not error data.
                            errorCode = PEGetNthFormula(newPrintJob, i, errorStart, ErrorLen, retcode, retcode)
                            If errorCode <> 1 Then

                                GoTo ShowPrintError
                            End If

                            'Get formula name text
                            formulaName = New String(Chr(0), ErrorLen)
                            errorCode = crvbHandleToBStr(formulaName, errorStart, ErrorLen)
                            If errorCode <> 1 Then

                                GoTo ShowPrintError
                            End If

                            ' Must have this syntax for formula name. Place the name of the formula and then "\0" to end the text.
                            Select Case UCase(formulaName)
                                Case "NUMOFDECPLACES"
                                    retcode = PESetFormula(newPrintJob, "NumOfDecPlaces" & Chr(0), CStr(DecimalPlaces))
                                Case "CUSTOM_GENCOMP"
                                    retcode = PESetFormula(newPrintJob, "CUSTOM_GENCOMP" & Chr(0), Chr(34) & gs_DefaultGENCOMP & Chr(34))
                                Case "CUSTOM_GENHOL"
                                    retcode = PESetFormula(newPrintJob, "CUSTOM_GENHOL" & Chr(0), Chr(34) & gs_DefaultGENHOL & Chr(34))
                                Case "CUSTOM_GENSICK"
                                    retcode = PESetFormula(newPrintJob, "CUSTOM_GENSICK" & Chr(0), Chr(34) & gs_DefaultGENSICK & Chr(34))
                                Case "CUSTOM_GENVAC"
                                    retcode = PESetFormula(newPrintJob, "CUSTOM_GENVAC" & Chr(0), Chr(34) & gs_DefaultGENVAC & Chr(34))
                                Case "CONAME"
                                    retcode = PESetFormula(newPrintJob, "CoName" & Chr(0), Chr(34) & gs_CoName & Chr(34))
                                Case "COADDRESS"
                                    retcode = PESetFormula(newPrintJob, "CoAddress" & Chr(0), Chr(34) & gs_CoAddress & Chr(34))
                                Case "COMPANY_STATE_ZIP"
                                    retcode = PESetFormula(newPrintJob, "Company_State_Zip" & Chr(0), Chr(34) & gs_CoCity & ", " & gs_CoState & " " & gs_CoZip & Chr(34))
                                Case "COMPANY_TEL_FAX"
                                    On Error Resume Next
                                    Dim sPhone As String
                                    Dim sFax As String
                                    sPhone = gs_CoPhone
                                    sPhone = FormatPhoneNumber(gs_CoPhone, "Tel: ")
                                    sFax = gs_CoFax
                                    sFax = FormatPhoneNumber(gs_CoFax, "  Fax: ")
                                    retcode = PESetFormula(newPrintJob, "Company_Tel_Fax" & Chr(0), Chr(34) & sPhone & sFax & Chr(34))
                                Case Else
                                    'New Stuff
                                    If gi_PrintFormulasLoaded = False Then
                                        fp_LoadCustomLabelArrays()
                                    End If
                                    Dim li_LabelPos As Short = -5
                                    'Find Custom Look for custom name
                                    li_LabelPos = Array.IndexOf(gs_FormulaName, UCase(formulaName))
                                    If li_LabelPos >= 0 Then
                                        Dim tmpStr As String = Chr(34) & gs_FormulaValue(li_LabelPos) & Chr(34)
                                        retcode = PESetFormula(newPrintJob, gs_FormulaName(li_LabelPos) & Chr(0), tmpStr)
                                    End If
                            End Select
                        Next
                    End If
                End If

                ' With append set, the report's stored selection is read and joined after the
                ' caller's as caller AND (stored). The result flows back through the ByRef
                ' argument and into the nested call on the SMTP path.
                If ls_SelectionFormula <> "" Then ' has to be more then "its required for emails

                    'Append to existing Selection Formula. Becomes an and statement
                    If lb_AppendFormula Then
                        Dim existSelFormula As String = ""
                        Dim selectionFormula As String
                        Dim addFormula As String
                        Dim pos As Short


                        retcode = PEGetSelectionFormula(newPrintJob, errorStart, ErrorLen)
                        If retcode <> 1 Then

                            GoTo ShowPrintError
                        End If
                        FValue = New String(" ", ErrorLen + 1)

                        retcode = PEGetHandleString(errorStart, FValue, ErrorLen)
                        If retcode <> 1 Then

                            GoTo ShowPrintError
                        End If


                        selectionFormula = Trim(FValue) & ""

                        If selectionFormula <> " " Then
                            existSelFormula = selectionFormula & ""
                            Do
                                ' Line feeds, carriage returns and nulls are each replaced by a
                                ' space, so a multi-line stored formula becomes one line before it
                                ' is wrapped in parentheses. For example, "{A}=1" CR LF "or {B}=2"
                                ' becomes "{A}=1  or {B}=2".
                                pos = InStr(existSelFormula, vbLf)
                                If pos <> 0 Then
                                    existSelFormula = Left(existSelFormula, pos - 1) & " " & Right(existSelFormula, Len(existSelFormula) - pos)
                                Else
                                    Exit Do
                                End If
                            Loop
                            Do
                                pos = InStr(existSelFormula, vbCr)  'vbCr=Chr(13)
                                If pos <> 0 Then
                                    existSelFormula = Left(existSelFormula, pos - 1) & " " & Right(existSelFormula, Len(existSelFormula) - pos)
                                Else
                                    Exit Do
                                End If
                            Loop

                            Do
                                pos = InStr(existSelFormula, Chr(0))
                                If pos <> 0 Then
                                    existSelFormula = Left(existSelFormula, pos - 1) & " " & Right(existSelFormula, Len(existSelFormula) - pos)
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If

                        ' A stored formula that is blank or a lone null is not appended.
                        If Trim(existSelFormula) <> "" And Trim(existSelFormula) <> Chr(0) Then
                            If Len(ls_SelectionFormula) > 0 Then
                                ls_SelectionFormula = ls_SelectionFormula & " AND (" & existSelFormula & ")"
                            Else
                                ls_SelectionFormula = existSelFormula
                            End If
                        End If
                    End If
                    ' Applied for any non-empty caller formula, appended or not; a failed set goes
                    ' to ShowPrintError.
                    retcode = PESetSelectionFormula(newPrintJob, ls_SelectionFormula)

                    If retcode <> 1 Then

                        GoTo ShowPrintError
                    End If
                End If

                sectionCount = PEGetNSections(newPrintJob)

                ' This routine runs through each band looking for subreports
                'If subreports are found they are processed and linked to the database.


                For nsubs = 1 To sectionCount
                    ' Sections are counted from 1 and turned into section codes before their
                    ' subreports are listed.
                    sectionCode = PEGetSectionCode(newPrintJob, nsubs)
                    NumOfReports = PEGetNSubreportsInSection(newPrintJob, sectionCode)
                    If NumOfReports > 0 Then
                        'UPDATE SUBREPORT LINK INFO
                        li_SubJob = -1

                        Dim ii As Short
                        For ii = 0 To NumOfReports - 1
                            Dim pPeSubInfo As PESubreportInfo
                            pPeSubInfo.StructSize = Len(pPeSubInfo)

                            ReportNumber = PEGetNthSubreportInSection(newPrintJob, sectionCode, ii)
                            CrErr = PEGetSubreportInfo(newPrintJob, ReportNumber, pPeSubInfo)
                            If CrErr <> 1 Then

                                Exit For
                            End If

                            '--- Open SubReport
                            li_SubJob = PEOpenSubreport(newPrintJob, pPeSubInfo.name)
                            ' A failed info read or open ends this section's loop with no message;
                            ' the remaining subreports in it keep their stored connection.
                            If li_SubJob < 1 Then

                                Exit For
                            End If

                            '--- Set SubReport Info
                            Dim pPEConnectionInfoSub As PETableLocation
                            pPEConnectionInfoSub.StructSize = Len(pPEConnectionInfoSub)

                            ' Each subreport table is repointed through its own job handle with
                            ' the same connect buffer as the main report.
                            For tableNum = 0 To PEGetNTables(li_SubJob) - 1
                                If PEGetNthTableLocation(li_SubJob, tableNum, pPEConnectionInfoSub) = 0 Then
                                    GoTo ShowPrintError
                                End If

                                pPEConnectionInfoSub.ConnectBuffer = ls_ConnectStringForReports

                                retVal = PESetNthTableLocation(li_SubJob, tableNum, pPEConnectionInfoSub)

                                If retVal <> 1 Then

                                    GoTo ShowPrintError
                                End If

                            Next tableNum

                        Next ii

                        '--- No error
                        li_SubJob = 0
                    End If
                Next nsubs

                'Try print preview as subreport
                frmPreview = New Child



                Select Case UCase(Trim(PRorPV))
                    Case "PR"
                        'Print to the specified printer
                        li_SubJob = PEOutputToPrinter(newPrintJob, 1)

                        ' Printing must return exactly 1; anything else goes to ShowPrintError.
                        If li_SubJob <> 1 Then

                            GoTo ShowPrintError
                        End If
                    Case "PV"
                        'SET APPEARANCE
                        frmPreview.Show()
                        frmPreview.WindowState = FormWindowState.Normal
                        frmPreview.Text = ls_ReportFile
                        frmPreview.ShowInTaskbar = True
                        'end SET APPEARANCE
                        'CONTROL THE WINDOW
                        Dim PrevOptions As PEWindowOptions
                        PrevOptions.StructSize = &H20
                        PrevOptions.hasPrintSetupButton = 1
                        PrevOptions.hasCancelButton = 1
                        PrevOptions.hasCloseButton = 0
                        PrevOptions.hasExportButton = 1
                        PrevOptions.hasNavigationControls = 1
                        PrevOptions.hasPrintButton = 1
                        PrevOptions.hasProgressControls = 1
                        PrevOptions.hasRefreshButton = 1
                        PrevOptions.hasSearchButton = 1
                        PrevOptions.hasZoomControl = 1
                        PrevOptions.showToolbarTips = 1
                        PrevOptions.hasGroupTree = 0
                        PrevOptions.canDrillDown = 1
                        retcode = PESetWindowOptions(newPrintJob, PrevOptions)
                        'end preview window


                        li_SubJob = PEOutputToWindow(newPrintJob, ls_ReportFile, 0, 0, frmPreview.Width - 5, frmPreview.Height - 25, &H10000000, frmPreview.Handle.ToInt32)
                        If li_SubJob = 0 Then

                            GoTo ShowPrintError
                        End If
                    ' MAPI exports this job. SMTP prints a separate PDF through gp_PrintReport and
                    ' mails it. Any other gs_EmailUsing value sets no destination, and the job is
                    ' verified and started as it is.
                    Case "EMAIL"
                        'call print emailer
                        If gs_EmailUsing = "MAPI" Then
                            Call gp_EmailReport(newPrintJob, emailString)
                        ElseIf gs_EmailUsing = "SMTP" Then
                            ' The report file's extension, in any case, is swapped for ".pdf".
                            ' For example, "Time.rpt" gives "Time.pdf".
                            Dim AttachFile As String = ls_ReportFile
                            ' The extension is replaced whatever its case, e.g. "C:\R\Time.RPT"
                            ' becomes "C:\R\Time.pdf", in the same folder.
                            AttachFile = System.IO.Path.ChangeExtension(AttachFile, ".pdf")
                            ' The nested call opens its own job on the same file. With a formula
                            ' count of 0, only the report's built-in formulas are filled. With
                            ' append off, the selection already merged above is used as it stands.
                            ' AttachFile is its disk target.
                            Call gp_PrintReport("PDF", ls_ReportFile, ls_SelectionFormula, 0, ls_formulaName, ls_formulaValue, AttachFile, False)

                            ' emailString supplies to, cc, subject and body; the PDF is deleted
                            ' after the send attempt.
                            Call gp_EmailReportBySMTP(AttachFile, emailString)

                            ' Skips the verify and start of this outer job, which has no
                            ' destination on this path, and goes straight to closing it.
                            GoTo PrintOutTo
                        End If
                End Select


                ' A database that fails verification goes to the error message below.
                retcode = PEVerifyDatabase(newPrintJob)
                If retcode <> 1 Then

                    GoTo ShowPrintError
                End If
                retcode = PEStartPrintJob(newPrintJob, -1)
                If retcode <> 1 Then

                    GoTo ShowPrintError
                End If
' Both the normal finish and the SMTP path close the outer job and undo the wait cursor set at the
' start.
PrintOutTo:
                PEClosePrintJob(newPrintJob)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If
' Same error handling as gp_PrintReport, but with no 536 case, and the 515 case shows no engine
' text.
ShowPrintError:

        If ReportNumber = -1 Then
            errorCode = PEGetErrorCode(li_SubJob)
            retcode = PEGetErrorText(li_SubJob, errorStart, ErrorLen)
            TmpStatement = "Error Message from Sub Report" & vbCrLf
        Else
            errorCode = PEGetErrorCode(newPrintJob)
            retcode = PEGetErrorText(newPrintJob, errorStart, ErrorLen)
        End If

        ' All branches but the last replace the subreport prefix set above; only the last adds the
        ' engine's own error text.
        If errorCode = 507 Then
            TmpStatement = " BillQuick Agent could not locate the following file" & vbNewLine & vbNewLine
            TmpStatement = TmpStatement & ls_ReportFile & vbNewLine & vbNewLine
            TmpStatement = TmpStatement & " Please make sure the Project or System settings are pointing" & vbNewLine
            TmpStatement = TmpStatement & " to the correct file." & vbNewLine & vbNewLine
        ElseIf errorCode = 545 Then
            TmpStatement = " Unable to access to the printer." & vbNewLine & vbNewLine
            TmpStatement = TmpStatement & " The report " & ls_ReportFile & vbNewLine & " could not be printed." & vbNewLine & vbNewLine
        ElseIf errorCode = 515 Then
            TmpStatement = "The syntax of your query seems to be wrong." & vbNewLine & vbNewLine
            TmpStatement = TmpStatement & "For example, the append query should be of the form {TimeEntry.EmployeeID}='AM'" & vbNewLine
            TmpStatement = TmpStatement & "Also, the field you are using as a filter should be used by the report being processed." & vbNewLine & vbNewLine

        Else
            TmpStatement = TmpStatement & "Error #:" & errorCode & " - "
            vString = New String(" ", ErrorLen + 1)
            retcode = PEGetHandleString(errorStart, vString, ErrorLen)
            TmpStatement = TmpStatement & vString & ".  Please contact your software vendor. Source - gp_PrintReportBQ40"
        End If

        MessageBox.Show(TmpStatement, "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Error) 'changed icon ref 31250
        PEClosePrintJob(newPrintJob)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Module
