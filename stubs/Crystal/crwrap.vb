' Stand-in for the Crystal Reports print engine (crwrap declarations of crpe32/crwrap32): print jobs kept in memory, rendered as plain text.
Imports System.IO
Imports System.Net.Mail
Imports System.Text

Public Module crwrap

    Public Structure PETableLocation
        Public StructSize As Short
        Public ConnectBuffer As String
    End Structure

    Public Structure PEPrintOptions
        Public StructSize As Short
        Public StartPageN As Short
        Public stopPageN As Short
        Public nReportCopies As Short
        Public collation As Short
    End Structure

    Public Structure PEWindowOptions
        Public StructSize As Short
        Public hasGroupTree As Short
        Public canDrillDown As Short
        Public hasNavigationControls As Short
        Public hasCancelButton As Short
        Public hasPrintButton As Short
        Public hasExportButton As Short
        Public hasZoomControl As Short
        Public hasCloseButton As Short
        Public hasProgressControls As Short
        Public hasSearchButton As Short
        Public hasPrintSetupButton As Short
        Public hasRefreshButton As Short
        Public showToolbarTips As Short
    End Structure

    Public Structure PESubreportInfo
        Public StructSize As Short
        Public name As String
    End Structure

    Public Structure PEJobInfo
        Public StructSize As Short
    End Structure

    Public Structure crDEVMODE
        Public dmFields As Integer
        Public dmOrientation As Short
    End Structure

    Private Const ErrOpen As Short = 504, ErrFormulaName As Short = 512, ErrSyntax As Short = 515
    Private Const ErrPrinter As Short = 545, ErrOutput As Short = 599, JobCompleted As Short = 3

    Private Class PrintJob
        Public File As String
        Public Fields As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Public FormulaNames As New List(Of String)
        Public FormulaValues As New List(Of String)
        Public Tables As New List(Of String)
        Public Connects As New List(Of String)
        Public Selection As String = ""
        Public Target As String = "PRINTER"
        Public Window As Integer
        Public ExportFile As String
        Public MailTo, MailCc, MailSubject, MailBody As String
        Public PrinterName As String = "(default printer)"
        Public Orientation As Short = 1
        Public OptionCopies, OutputCopies As Short
        Public ErrorCode As Short
        Public ErrorText As String = ""
    End Class

    Private ReadOnly Jobs As New Dictionary(Of Integer, PrintJob)
    Private ReadOnly Texts As New Dictionary(Of Integer, String)
    Private NextJob, NextText As Integer
    Private LastCode As Short
    Private LastText As String = ""

    Private Function CStrZ(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Dim p As Integer = s.IndexOf(Chr(0))
        Return If(p >= 0, s.Substring(0, p), s)
    End Function

    Private Function GetJob(ByVal printJob As Short) As PrintJob
        Dim j As PrintJob = Nothing
        Jobs.TryGetValue(printJob, j)
        Return j
    End Function

    Private Function Fail(ByVal j As PrintJob, ByVal code As Short, ByVal text As String) As Short
        LastCode = code : LastText = text
        If j IsNot Nothing Then j.ErrorCode = code : j.ErrorText = text
        Return 0
    End Function

    Private Sub PutText(ByVal s As String, ByRef textHandle As Integer, ByRef textLength As Short)
        NextText = NextText Mod 32000 + 1
        Texts(NextText) = s
        textHandle = NextText
        textLength = CShort(Math.Min(s.Length, Short.MaxValue))
    End Sub

    Private Function TakeText(ByVal textHandle As Integer, ByRef buffer As String) As Short
        Dim s As String = Nothing
        If Not Texts.TryGetValue(textHandle, s) Then Return 0
        Texts.Remove(textHandle)
        buffer = s
        Return 1
    End Function

    Private Function FieldKey(ByVal name As String) As String
        Dim p As Integer = name.IndexOf("."c)
        If p < 0 Then Return name.Trim()
        Return name.Substring(0, p).Trim() & "." & name.Substring(p + 1).Trim()
    End Function

    ' Sound when braces, quotes and parentheses balance and every {Table.Field} / {@Formula} is in the report.
    Private Function CheckFormula(ByVal j As PrintJob, ByVal f As String, ByRef problem As String) As Boolean
        Dim depth As Integer = 0, i As Integer = 0
        While i < f.Length
            Dim c As Char = f(i)
            If c = "'"c OrElse c = """"c Then
                i = f.IndexOf(c, i + 1)
                If i < 0 Then problem = "A string is missing its closing quote." : Return False
            ElseIf c = "{"c Then
                Dim e As Integer = f.IndexOf("}"c, i + 1)
                If e < 0 OrElse f.IndexOf("{"c, i + 1, e - i - 1) >= 0 Then problem = "A field name is missing its closing brace." : Return False
                Dim name As String = f.Substring(i + 1, e - i - 1).Trim()
                Dim known As Boolean
                If name.StartsWith("@") Then
                    known = j.FormulaNames.Exists(Function(n) String.Equals(n, name.Substring(1).Trim(), StringComparison.OrdinalIgnoreCase))
                Else
                    known = name.Contains(".") AndAlso j.Fields.Contains(FieldKey(name))
                End If
                If Not known Then problem = "The field {" & name & "} is not used by this report." : Return False
                i = e
            ElseIf c = "}"c Then
                problem = "A closing brace has no opening brace." : Return False
            ElseIf c = "("c Then
                depth += 1
            ElseIf c = ")"c Then
                depth -= 1
                If depth < 0 Then problem = "A closing parenthesis has no opening parenthesis." : Return False
            End If
            i += 1
        End While
        If depth <> 0 Then problem = "A parenthesis is not closed." : Return False
        Return True
    End Function

    Public Function PEOpenEngine() As Short
        Return 1
    End Function

    Public Sub PECloseEngine()
        Jobs.Clear() : Texts.Clear()
    End Sub

    ''' <summary>
    ''' Unlike Crystal Reports, which reads a binary .rpt, this stub reads the file as text: a line
    ''' in braces adds a {Table.Field} the report uses, a line starting "formula " names a formula,
    ''' one starting "table " names a table, and all other lines are skipped.
    ''' </summary>
    Public Function PEOpenPrintJob(ByVal reportFilePath As String) As Short
        Dim path As String = CStrZ(reportFilePath).Trim()
        If Not path.EndsWith(".rpt", StringComparison.OrdinalIgnoreCase) OrElse Not File.Exists(path) Then
            Return Fail(Nothing, ErrOpen, "Cannot open the report file '" & path & "'")
        End If
        Dim j As New PrintJob With {.File = path}
        Try
            For Each raw As String In File.ReadAllLines(path)
                Dim l As String = raw.Trim()
                If l.StartsWith("{") AndAlso l.EndsWith("}") Then
                    j.Fields.Add(FieldKey(l.Substring(1, l.Length - 2)))
                ElseIf l.StartsWith("formula ", StringComparison.OrdinalIgnoreCase) Then
                    j.FormulaNames.Add(l.Substring(8).Trim()) : j.FormulaValues.Add("")
                ElseIf l.StartsWith("table ", StringComparison.OrdinalIgnoreCase) Then
                    j.Tables.Add(l.Substring(6).Trim()) : j.Connects.Add("")
                End If
            Next
        Catch ex As Exception
            Return Fail(Nothing, ErrOpen, "Cannot read the report file '" & path & "': " & ex.Message)
        End Try
        Do
            NextJob = NextJob Mod 32000 + 1
        Loop While Jobs.ContainsKey(NextJob)
        Jobs(NextJob) = j
        Return CShort(NextJob)
    End Function

    Public Function PEClosePrintJob(ByVal printJob As Short) As Short
        Return If(Jobs.Remove(printJob), 1S, 0S)
    End Function

    Public Function PEGetErrorCode(ByVal printJob As Short) As Short
        Dim j As PrintJob = GetJob(printJob)
        Return If(j Is Nothing, LastCode, j.ErrorCode)
    End Function

    Public Function PEGetErrorText(ByVal printJob As Short, ByRef textHandle As Integer, ByRef textLength As Short) As Short
        Dim j As PrintJob = GetJob(printJob)
        PutText(If(j Is Nothing, LastText, j.ErrorText), textHandle, textLength)
        Return 1
    End Function

    Public Function PEGetHandleString(ByVal textHandle As Integer, ByRef buffer As String, ByVal bufferLength As Short) As Short
        Return TakeText(textHandle, buffer)
    End Function

    Public Function crvbHandleToBStr(ByRef buffer As String, ByVal textHandle As Integer, ByVal textLength As Short) As Short
        Return TakeText(textHandle, buffer)
    End Function

    Public Function PEGetNTables(ByVal printJob As Short) As Short
        Dim j As PrintJob = GetJob(printJob)
        Return If(j Is Nothing, -1S, CShort(j.Tables.Count))
    End Function

    Public Function PEGetNthTableLocation(ByVal printJob As Short, ByVal tableN As Short, ByRef location As PETableLocation) As Short
        Dim j As PrintJob = GetJob(printJob)
        If j Is Nothing OrElse tableN < 0 OrElse tableN >= j.Tables.Count Then Return Fail(j, ErrOpen, "No table number " & tableN)
        location.ConnectBuffer = j.Connects(tableN)
        Return 1
    End Function

    Public Function PESetNthTableLocation(ByVal printJob As Short, ByVal tableN As Short, ByRef location As PETableLocation) As Short
        Dim j As PrintJob = GetJob(printJob)
        If j Is Nothing OrElse tableN < 0 OrElse tableN >= j.Tables.Count Then Return Fail(j, ErrOpen, "No table number " & tableN)
        j.Connects(tableN) = CStrZ(location.ConnectBuffer)
        Return 1
    End Function

    Public Function PEGetNFormulas(ByVal printJob As Short) As Short
        Dim j As PrintJob = GetJob(printJob)
        Return If(j Is Nothing, -1S, CShort(j.FormulaNames.Count))
    End Function

    Public Function PEGetNthFormula(ByVal printJob As Short, ByVal formulaN As Short, ByRef nameHandle As Integer, ByRef nameLength As Short, ByRef textHandle As Integer, ByRef textLength As Short) As Short
        Dim j As PrintJob = GetJob(printJob)
        If j Is Nothing OrElse formulaN < 0 OrElse formulaN >= j.FormulaNames.Count Then Return Fail(j, ErrFormulaName, "No formula number " & formulaN)
        PutText(j.FormulaNames(formulaN), nameHandle, nameLength)
        PutText(j.FormulaValues(formulaN), textHandle, textLength)
        Return 1
    End Function

    ''' <summary>
    ''' Syntax checking here is only balanced quotes, braces and parentheses plus known field and
    ''' formula names, so a formula with bad operators or functions is accepted, unlike in the real
    ''' engine.
    ''' </summary>
    Public Function PESetFormula(ByVal printJob As Short, ByVal formulaName As String, ByVal formulaString As String) As Short
        Dim j As PrintJob = GetJob(printJob)
        If j Is Nothing Then Return 0
        Dim name As String = CStrZ(formulaName).Trim(), value As String = CStrZ(formulaString), problem As String = ""
        Dim n As Integer = j.FormulaNames.FindIndex(Function(x) String.Equals(x, name, StringComparison.OrdinalIgnoreCase))
        If n < 0 Then Return Fail(j, ErrFormulaName, "The report has no formula named '" & name & "'")
        If Not CheckFormula(j, value, problem) Then Return Fail(j, ErrSyntax, "Formula " & name & ": " & problem)
        j.FormulaValues(n) = value
        Return 1
    End Function

    Public Function PEGetSelectionFormula(ByVal printJob As Short, ByRef textHandle As Integer, ByRef textLength As Short) As Short
        Dim j As PrintJob = GetJob(printJob)
        If j Is Nothing Then Return 0
        PutText(j.Selection, textHandle, textLength)
        Return 1
    End Function

    Public Function PESetSelectionFormula(ByVal printJob As Short, ByVal formulaString As String) As Short
        Dim j As PrintJob = GetJob(printJob)
        If j Is Nothing Then Return 0
        j.Selection = CStrZ(formulaString)
        Return 1
    End Function

    Public Function PECheckSelectionFormula(ByVal printJob As Short) As Short
        Dim j As PrintJob = GetJob(printJob)
        Dim problem As String = ""
        If j Is Nothing Then Return 0
        If Not CheckFormula(j, j.Selection, problem) Then Return Fail(j, ErrSyntax, problem)
        Return 1
    End Function

    ''' <summary>
    ''' Fixed at zero here, so the report seems to have no sections and any walk of sections for
    ''' subreports finds none, whereas the real engine counts the report's sections.
    ''' </summary>
    Public Function PEGetNSections(ByVal printJob As Short) As Short
        Return 0
    End Function

    Public Function PEGetSectionCode(ByVal printJob As Short, ByVal sectionN As Short) As Short
        Return 0
    End Function

    Public Function PEGetNSubreportsInSection(ByVal printJob As Short, ByVal sectionCode As Short) As Short
        Return 0
    End Function

    Public Function PEGetNthSubreportInSection(ByVal printJob As Short, ByVal sectionCode As Short, ByVal subreportN As Short) As Short
        Return 0
    End Function

    Public Function PEGetSubreportInfo(ByVal printJob As Short, ByVal subreportHandle As Short, ByRef subreportInfo As PESubreportInfo) As Short
        Return 0
    End Function

    ''' <summary>
    ''' Always 0, and with no error code set, so no subreport can be opened here, whereas the real
    ''' engine returns a job handle for the named subreport.
    ''' </summary>
    Public Function PEOpenSubreport(ByVal parentJob As Short, ByVal subreportName As String) As Short
        Return 0
    End Function

    Public Function PESetPrintOptions(ByVal printJob As Short, ByRef options As PEPrintOptions) As Short
        Dim j As PrintJob = GetJob(printJob)
        If j Is Nothing Then Return 0
        j.OptionCopies = options.nReportCopies
        Return 1
    End Function

    Public Function crPEGetSelectedPrinter(ByVal printJob As Short, ByRef driverName As String, ByRef printerName As String, ByRef portName As String, ByRef mode As crDEVMODE) As Short
        Dim j As PrintJob = GetJob(printJob)
        If j Is Nothing Then Return 0
        driverName = "" : printerName = j.PrinterName : portName = ""
        mode.dmFields = 1 : mode.dmOrientation = j.Orientation
        Return 1
    End Function

    Public Function crPESelectPrinter(ByVal printJob As Short, ByVal driverName As String, ByVal printerName As String, ByVal portName As String, ByRef mode As crDEVMODE) As Short
        Dim j As PrintJob = GetJob(printJob)
        If j Is Nothing Then Return 0
        If CStrZ(printerName).Trim() <> "" Then j.PrinterName = CStrZ(printerName).Trim()
        If (mode.dmFields And 1) <> 0 Then j.Orientation = mode.dmOrientation
        Return 1
    End Function

    Public Function PEOutputToPrinter(ByVal printJob As Short, ByVal nCopies As Short) As Short
        Dim j As PrintJob = GetJob(printJob)
        If j Is Nothing Then Return 0
        j.Target = "PRINTER" : j.OutputCopies = nCopies
        Return 1
    End Function

    Public Function PESetWindowOptions(ByVal printJob As Short, ByRef options As PEWindowOptions) As Short
        Return If(GetJob(printJob) Is Nothing, 0S, 1S)
    End Function

    ''' <summary>
    ''' Title, position, size and style are ignored: the preview becomes a read-only text box docked
    ''' into the parent control when the job starts, not a Crystal viewer window.
    ''' </summary>
    Public Function PEOutputToWindow(ByVal printJob As Short, ByVal title As String, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal style As Integer, ByVal parentWindow As Integer) As Short
        Dim j As PrintJob = GetJob(printJob)
        If j Is Nothing Then Return 0
        If Control.FromHandle(New IntPtr(parentWindow)) Is Nothing Then Return Fail(j, ErrOutput, "No window with handle " & parentWindow)
        j.Target = "WINDOW" : j.Window = parentWindow
        Return 1
    End Function

    ''' <summary>
    ''' The format DLL, format type and delimiters are ignored, and the file always gets the
    ''' plain-text rendering rather than the chosen export format.
    ''' </summary>
    Public Function crPEExportToDisk(ByVal printJob As Short, ByVal fileName As String, ByVal formatDLLName As String, ByVal formatType As Integer, ByVal skip As Short, ByVal attach As Short, ByVal delimiter1 As String, ByVal delimiter2 As String) As Short
        Dim j As PrintJob = GetJob(printJob)
        If j Is Nothing Then Return 0
        j.Target = "DISK" : j.ExportFile = CStrZ(fileName)
        Return 1
    End Function

    Public Function crPEExportToMapi(ByVal printJob As Short, ByVal toList As String, ByVal ccList As String, ByVal subject As String, ByVal message As String, ByVal formatDLLName As String, ByVal formatType As Integer, ByVal skip As Short, ByVal attach As Short, ByVal delimiter1 As String, ByVal delimiter2 As String) As Short
        Dim j As PrintJob = GetJob(printJob)
        If j Is Nothing Then Return 0
        j.Target = "MAPI" : j.MailTo = CStrZ(toList) : j.MailCc = CStrZ(ccList)
        j.MailSubject = CStrZ(subject) : j.MailBody = CStrZ(message)
        Return 1
    End Function

    ''' <summary>
    ''' Only checks that the handle is open, whereas the real engine checks the report's tables
    ''' against the database.
    ''' </summary>
    Public Function PEVerifyDatabase(ByVal printJob As Short) As Short
        Return If(GetJob(printJob) Is Nothing, 0S, 1S)
    End Function

    ''' <summary>
    ''' Reports a completed job for any handle, even one never opened, and leaves jobInfo untouched.
    ''' </summary>
    Public Function PEGetJobStatus(ByVal printJob As Short, ByRef jobInfo As PEJobInfo) As Short
        Return JobCompleted
    End Function

    Private Function ReportName(ByVal j As PrintJob) As String
        Dim name As String = j.File.Substring(Math.Max(j.File.LastIndexOf("/"c), j.File.LastIndexOf("\"c)) + 1)
        Return name.Substring(0, name.Length - 4)
    End Function

    Private Function Render(ByVal j As PrintJob) As String
        Dim sb As New StringBuilder()
        sb.AppendLine("Report: " & j.File)
        For n As Integer = 0 To j.FormulaNames.Count - 1
            sb.AppendLine("Formula " & j.FormulaNames(n) & " = " & j.FormulaValues(n))
        Next
        sb.AppendLine("Selection formula: " & j.Selection)
        For n As Integer = 0 To j.Tables.Count - 1
            sb.AppendLine("Table " & j.Tables(n) & ": " & j.Connects(n))
        Next
        If j.Target = "PRINTER" Then
            sb.AppendLine("Printer: " & j.PrinterName & ", " & If(j.Orientation = 2, "landscape", "portrait") & ", copies: " & If(j.OptionCopies > 0, j.OptionCopies, Math.Max(j.OutputCopies, 1S)))
        End If
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' waitUntilDone is ignored because all output is produced before this returns.
    ''' </summary>
    Public Function PEStartPrintJob(ByVal printJob As Short, ByVal waitUntilDone As Short) As Short
        Dim j As PrintJob = GetJob(printJob)
        Dim problem As String = ""
        If j Is Nothing Then Return 0
        If Not CheckFormula(j, j.Selection, problem) Then Return Fail(j, ErrSyntax, problem)
        Dim text As String = Render(j)
        Try
            Select Case j.Target
                Case "WINDOW"
                    Dim host As Control = Control.FromHandle(New IntPtr(j.Window))
                    If host Is Nothing Then Return Fail(j, ErrOutput, "The preview window is closed")
                    Dim box As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Text = text}
                    host.Controls.Add(box)
                    box.BringToFront()
                Case "DISK"
                    File.WriteAllText(j.ExportFile, text)
                ' Instead of handing the mail to a MAPI client, the stub writes it as a message
                ' file into the folder named by MAPI_OUTBOX_DIR, with the text rendering attached,
                ' and fails when that variable is unset.
                Case "MAPI"
                    Dim outbox As String = Environment.GetEnvironmentVariable("MAPI_OUTBOX_DIR")
                    If String.IsNullOrEmpty(outbox) Then Return Fail(j, ErrOutput, "No MAPI mail client is set up (MAPI_OUTBOX_DIR)")
                    Using mail As New MailMessage()
                        mail.From = New MailAddress(Environment.UserName & "@" & Environment.MachineName)
                        mail.To.Add(j.MailTo.Replace(";", ","))
                        If j.MailCc.Trim() <> "" Then mail.CC.Add(j.MailCc.Replace(";", ","))
                        mail.Subject = j.MailSubject
                        mail.Body = j.MailBody
                        mail.Attachments.Add(Attachment.CreateAttachmentFromString(text, ReportName(j) & ".txt"))
                        Dim client As New SmtpClient()
                        client.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
                        client.PickupDirectoryLocation = outbox
                        client.Send(mail)
                    End Using
                ' Printing never reaches a printer here: the text goes to a file named after the
                ' report in the temp folder, and printer, orientation and copies appear only as a
                ' line of that text.
                Case Else
                    File.WriteAllText(Path.Combine(Path.GetTempPath(), ReportName(j) & ".txt"), text)
            End Select
        Catch ex As Exception
            Return Fail(j, If(j.Target = "PRINTER", ErrPrinter, ErrOutput), ex.Message)
        End Try
        Return 1
    End Function

End Module
