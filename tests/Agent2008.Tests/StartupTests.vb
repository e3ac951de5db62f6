Imports System.IO

Public Class StartupTests
    ' Job 1 and 7: the program itself, started as a process, reaches the remembered login; the
    ' licence check then refuses and its message box holds the process until it is ended.
    <Fact>
    Public Sub TheProgramStartsLogsInAndStopsAtTheLicenceCheck()
        Dim ls_Billing As String = MakeBilling("startup")
        Ui(Sub()
               UseCompany(ls_Billing)
               File.Delete(Path.Combine(ProgramDir, "Agent.mdb"))
               Assert.True(gf_CreateNewFile())
               gf_SaveRegSetting("AG90", "GENERAL", "Load_Wizard", "1")
               gp_WritetoReg("Software\BRINOMEX\AG90", "Database", ls_Billing)
               gp_WritetoReg("Software\BRINOMEX\AG90", "CHKPWD", "1")
               gp_WritetoReg("Software\BRINOMEX\AG90", "UserID", "SUPERVISOR")
               gp_WritetoReg("Software\BRINOMEX\AG90", "UserPWD", DoEncrypt(""))
           End Sub)
        Dim lo_Info As New ProcessStartInfo("mono", "Agent2008.exe") With {.UseShellExecute = False, .WorkingDirectory = ProgramDir}
        Using lo_Program As Process = Process.Start(lo_Info)
            Dim lb_LoggedOn As Boolean
            For li_Try As Integer = 1 To 120
                Threading.Thread.Sleep(500)
                lb_LoggedOn = Query(ls_Billing, "SELECT * FROM BQUsers WHERE EmployeeID = 'SUPERVISOR'").Rows.Count = 1
                If lb_LoggedOn Or lo_Program.HasExited Then Exit For
            Next
            Threading.Thread.Sleep(1000)
            Dim lb_Waiting As Boolean = Not lo_Program.HasExited
            If lb_Waiting Then lo_Program.Kill()
            Assert.True(lb_LoggedOn)
            Assert.True(lb_Waiting)
        End Using
    End Sub
End Class
