' Test harness: a clean registry (HOME from test.runsettings), the billing stand-in, and one UI
' thread that runs the program's forms and answers the dialogs they open.
Imports System.IO
Imports System.Threading
Imports System.Reflection

' The program keeps its state in globals and the registry: test classes run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestEnv
    ''' <summary>The tests' folder: HOME's parent (test.runsettings).</summary>
    Public ReadOnly Root As String = Path.GetDirectoryName(Environment.GetEnvironmentVariable("HOME"))
    Public ReadOnly ProgramDir As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
    ''' <summary>Caption and text of every message box shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Answers for the next message boxes; OK when empty.</summary>
    Public ReadOnly Answers As New Queue(Of DialogResult)
    ''' <summary>Called on the UI thread for every other modal window that opens.</summary>
    Public OnDialog As Action(Of Form)

    Private fo_Host As Form
    Private ReadOnly fo_Seen As New HashSet(Of Form)
    Private ReadOnly fo_Showing As New HashSet(Of Form)

    Sub New()
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
        Directory.CreateDirectory(Root & "/home")
        Directory.CreateDirectory(Environment.GetEnvironmentVariable("MAPI_OUTBOX_DIR"))
    End Sub

    ' Started on first use, not in the module's constructor: the UI thread reads this module's fields.
    Private Sub fp_StartUi()
        Dim lo_Ready As New ManualResetEvent(False)
        Dim lo_Thread As New Thread(Sub() fp_UiLoop(lo_Ready))
        lo_Thread.IsBackground = True
        lo_Thread.SetApartmentState(ApartmentState.STA)
        lo_Thread.Start()
        lo_Ready.WaitOne()
    End Sub

    Private Sub fp_UiLoop(ByVal ao_Ready As ManualResetEvent)
        Dim lo_Timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler lo_Timer.Tick, AddressOf fp_Watch
        lo_Timer.Start()
        Do
            ' The program may call Application.Exit; the host loop then simply starts again.
            fo_Host = New Form With {.ShowInTaskbar = False, .Opacity = 0}
            AddHandler fo_Host.Shown, Sub() ao_Ready.Set()
            Application.Run(fo_Host)
        Loop
    End Sub

    Private Sub fp_Watch(ByVal sender As Object, ByVal e As EventArgs)
        ' A window shown again (default instances are reused) is answered again.
        fo_Seen.RemoveWhere(Function(f) f.IsDisposed OrElse Not f.Visible)
        fo_Showing.RemoveWhere(Function(f) f.IsDisposed OrElse Not f.Visible)
        For Each lo_Form As Form In Application.OpenForms.Cast(Of Form).ToList()
            If lo_Form Is fo_Host Or Not lo_Form.Visible Or fo_Seen.Contains(lo_Form) Then Continue For
            ' A dialog is answered one tick after it shows, once its modal loop runs.
            If fo_Showing.Add(lo_Form) Then Continue For
            If lo_Form.GetType().Name = "MessageBoxForm" Then
                fo_Seen.Add(lo_Form)
                Dim lo_Field As FieldInfo = lo_Form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                SyncLock Messages
                    Messages.Add(lo_Form.Text & ": " & CStr(lo_Field.GetValue(lo_Form)))
                End SyncLock
                lo_Form.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            ElseIf lo_Form.Modal AndAlso OnDialog IsNot Nothing Then
                fo_Seen.Add(lo_Form)
                AddHandler lo_Form.VisibleChanged, AddressOf fp_Forget
                OnDialog(lo_Form)

            End If
        Next
    End Sub

    ' A dialog hidden and shown again between two ticks (a default instance) is answered again too.
    Private Sub fp_Forget(ByVal sender As Object, ByVal e As EventArgs)
        Dim lo_Form As Form = sender
        If lo_Form.Visible Then Exit Sub
        RemoveHandler lo_Form.VisibleChanged, AddressOf fp_Forget
        fo_Seen.Remove(lo_Form)
        fo_Showing.Remove(lo_Form)
    End Sub

    ''' <summary>Runs the action on the UI thread and hands back its exception.</summary>
    Public Sub Ui(ByVal ao_Action As Action)
        If fo_Host Is Nothing Then fp_StartUi()
        Dim lo_Error As Exception = Nothing
        fo_Host.Invoke(New MethodInvoker(Sub()
                                             Try
                                                 ao_Action()
                                             Catch ex As Exception
                                                 lo_Error = ex
                                             End Try
                                         End Sub))
        If lo_Error IsNot Nothing Then Throw New Exception(lo_Error.Message, lo_Error)
    End Sub

    ''' <summary>The messages shown since the last call, joined.</summary>
    Public Function TakeMessages() As String
        SyncLock Messages
            Dim ls_All As String = String.Join(vbLf, Messages)
            Messages.Clear()
            Return ls_All
        End SyncLock
    End Function

    ''' <summary>Makes the billing stand-in (Access file, and a SQL catalog when given) with stubs/billing.</summary>
    Public Function MakeBilling(ByVal as_Name As String, Optional ByVal as_Server As String = "", Optional ByVal as_Catalog As String = "") As String
        Dim ls_File As String = Path.Combine(Root, as_Name & ".mdb")
        Dim ls_Args As String = "stubs/billing/make-billing.sh """ & ls_File & """"
        If as_Server <> "" Then ls_Args &= " """ & Path.Combine(Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_DIR"), as_Server) & """ " & as_Catalog
        Dim lo_Info As New ProcessStartInfo("sh", ls_Args) With {.UseShellExecute = False, .WorkingDirectory = RepoDir()}
        Using lo_Process As Process = Process.Start(lo_Info)
            lo_Process.WaitForExit()
            If lo_Process.ExitCode <> 0 Then Throw New Exception("make-billing.sh failed")
        End Using
        Return ls_File
    End Function

    Public Function RepoDir() As String
        Dim ls_Dir As String = ProgramDir
        While Not Directory.Exists(Path.Combine(ls_Dir, "stubs"))
            ls_Dir = Path.GetDirectoryName(ls_Dir)
        End While
        Return ls_Dir
    End Function

    ''' <summary>Runs a query on a stand-in database file directly, for checking results.</summary>
    Public Function Query(ByVal as_File As String, ByVal as_Sql As String) As DataTable
        Using lo_Cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & as_File)
            lo_Cn.Open()
            Dim lo_Table As New DataTable
            lo_Table.Load(New Mono.Data.Sqlite.SqliteCommand(as_Sql, lo_Cn).ExecuteReader())
            Return lo_Table
        End Using
    End Function

    ''' <summary>
    ''' Points the program at a billing file and a new Agent database, as main does after its checks.
    ''' </summary>
    Public Sub UseCompany(ByVal as_Billing As String)
        cnGlobal.Close()
        ConAG.Close()
        AppPath = ProgramDir
        gs_DataProvider = "JET"
        gs_DBDir = as_Billing
        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & as_Billing & ";Jet OLEDB:Database Password=" & gs_DBpwd
        ls_ConnectStringForReports = gs_ConnectString
        gs_AgentDir = Path.Combine(Root, Path.GetFileNameWithoutExtension(as_Billing) & "-Agent.mdb")
        gs_ConnectAgent = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_AgentDir & ";Jet OLEDB:Database Password=" & gs_DBAPpwd
    End Sub
End Module
