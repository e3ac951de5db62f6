' Manages the agent form's employee picker and monitoring defaults, and reads and writes
' per-employee security settings. fs_populatecombo fills the shared gtb_AgentUser table from
' active employees, adding a lookup on ConAG and one on cnGlobal for each row, and binds it to
' cmbEmp. Entering the combo reloads it, and closing its dropdown refreshes whichever tab is
' selected. fp_isSecurityOn reads the supervisor's module 0 record through ff_getSecuritySettings,
' which falls back to gf_getDefaultSecuritySettings when no row exists. gf_setSecuritySettings
' updates or inserts through cnGlobal. Option Strict Off allows the late-bound checkbox handler
' and the string-to-number comparisons used below.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.Drawing.Color
Imports BQInstrument90
Imports AgentAlertDll2008
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmAgent
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdMore_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim long_error As Integer
		' Counts all saved agent rows on ConAG; CInt turns the scalar into the gate value tested
		' next.
		Dim rsCountUser As New OleDb.OleDbCommand("SELECT Count(*) FROM AGENT", ConAG)
		Dim tempErr As Object = rsCountUser.ExecuteScalar()
		long_error = CInt(tempErr)
		
		' With no saved agent settings there is nothing to copy from, so the rules dialog is never
		' opened and the user is told why.
		If long_error <= 0 Then
			Dim strMsg As String
			strMsg = "Please save the setting of atleast one employee"
			strMsg = strMsg & vbCrLf & "so that you can copy the employee rules."
			MessageBox.Show(strMsg, "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If
		
		Dim rules As frmEmpRules = New frmEmpRules
		rules.ShowDialog()
	End Sub
	
	Private Sub cmdCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) 'UPGRADE_WARNING: Event cmdCheck.Click has changed to System.EventArgs. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A1E82DDD-F4EE-42AA-ACDF-1CE55C240380"'
		' The flag is raised only around this direct call, so only this manual run of the tick
		' sees it; it is lowered again afterwards.
		fb_TimeNotificationOnly = True
		' OADate values count days, so subtracting 10 moves the last query time back ten days,
		' e.g. 45000.5 becomes 44990.5, the same time of day ten days earlier.
		fv_lastQueryTime = System.DateTime.FromOADate(Now.ToOADate - 10)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' Runs the timer's tick handler at once instead of waiting for the next interval.
		tmrTC_Tick(tmrTC, New System.EventArgs())
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		fb_TimeNotificationOnly = False
	End Sub
	
	Private Sub cmdclose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			' The flag is set before Close, so it is already True while the form closes.
			fb_OKtoClose = True
			Me.Close()
			' When the application is ending, the timer is stopped and the tray icon hidden before
			' Application.Exit, and End then terminates the process.
			If gi_EndApp Then
				tmrTC.Stop()
				NotifyIcon1.Visible = False
				System.Windows.Forms.Application.Exit()
				End
			End If
			Exit Sub
		Catch excep As Exception
			' Any error raised while closing is reported, and End then stops the process
			' regardless.
			gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")
			End
		End Try
	End Sub
	
	Private Sub fs_populatecombo()
		Try
			Dim adtemp As OleDb.OleDbDataAdapter
			Dim cmdBuildertmp As OleDb.OleDbCommandBuilder
			Dim Add_Data_Set_tmp As DataSet
			Dim int_ctr As Integer
			Dim newrow As DataRow
			Dim ors_ExcCustDef_tmp As OleDb.OleDbCommand
			Dim Str_tmp As String
			Dim IsSub As Short
			Dim ior_TimeCard2008 As OleDb.OleDbCommand
			Dim is_id As String
			Dim int_error As Integer
			
			
			Add_Data_Set_tmp = New DataSet
			' Called with True here and with False after the load, which brackets this method's
			' use of cnGlobal.
			Call gp_cnGlobal(True, "")
			
			' Only employees whose status is Active or unset are listed, ordered by ID, so row 0
			' selected below is the lowest ID.
			Str_tmp = "SELECT EmployeeID, EmpFName, EmpLName FROM Employee WHERE (Status='Active' OR Status IS NULL) ORDER BY EmployeeID;"
			'UPGRADE_WARNING: Object adtemp may properly need to be disposed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			adtemp = New OleDb.OleDbDataAdapter(Str_tmp, cnGlobal)
			'UPGRADE_WARNING: Object cmdBuildertmp may properly need to be disposed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			cmdBuildertmp = New OleDb.OleDbCommandBuilder(adtemp)
			
			Add_Data_Set_tmp.Clear()
			adtemp.Fill(Add_Data_Set_tmp, "Employee")
			
			' Clearing first keeps repeated calls from duplicating rows; gtb_AgentUser must
			' already exist with the EmployeeID, AgentUser, EmpLName, EmpFName and IsSub columns,
			' because NewRow is called on it below.
			If Not gtb_AgentUser Is Nothing Then
				gtb_AgentUser.Clear()
			End If
			If Add_Data_Set_tmp.Tables("Employee").Rows.Count > 0 Then
				With Add_Data_Set_tmp.Tables("Employee")
					For int_ctr = 0 To .Rows.Count - 1
						' Appending an empty string turns a DBNull field into an empty string
						' instead of raising an error.
						is_id = Add_Data_Set_tmp.Tables("Employee").Rows(int_ctr).Item("EmployeeID") & ""
						newrow = gtb_AgentUser.NewRow
						newrow.Item("EmployeeID") = is_id & ""
						
						' Looks up the agent record for this employee on the agent connection;
						' ExecuteScalar yields Nothing when no agent row exists, which converts to
						' 0 here.
						ior_TimeCard2008 = New OleDb.OleDbCommand("SELECT chkEmployee FROM Agent WHERE EmployeeID = ?", ConAG)
						ior_TimeCard2008.Parameters.AddWithValue("@EmployeeID", is_id)
						int_error = ior_TimeCard2008.ExecuteScalar()
						
						' Only a positive chkEmployee value marks the employee as monitored; a
						' missing row, zero or a negative value gives False.
						If int_error > 0 Then
							newrow.Item("AgentUser") = True
						Else
							newrow.Item("AgentUser") = False
						End If
						newrow.Item("EmpLName") = Add_Data_Set_tmp.Tables("Employee").Rows(int_ctr).Item("EmpLName") & ""
						newrow.Item("EmpFName") = Add_Data_Set_tmp.Tables("Employee").Rows(int_ctr).Item("EmpFName") & ""
						ors_ExcCustDef_tmp = New OleDb.OleDbCommand("SELECT IsSub FROM Employee WHERE EmployeeID = ?", cnGlobal)
						ors_ExcCustDef_tmp.Parameters.AddWithValue("@EmployeeID", is_id)
						' IsSub is read from the main connection, once per employee.
						IsSub = CShort(ors_ExcCustDef_tmp.ExecuteScalar())
						
						' Comparing a Short with True converts True to -1, so only a stored -1
						' sets the IsSub column; 0 or any other value gives False.
						If IsSub = True Then
							newrow.Item("IsSub") = True
						Else
							newrow.Item("IsSub") = False
						End If
						gtb_AgentUser.Rows.Add(newrow)
						newrow = Nothing
					Next 
				End With
				
				' Binding happens after every row is added; this branch runs only when the table
				' has rows, so Rows(0) exists.
				cmbEmp.DataSource = gtb_AgentUser
				cmbEmp.Rows(0).Selected = True
				cmbEmp.Rows(0).Activated = True
			Else
				' No active employees: the user is told, the registry entries for this data file
				' are reset, and the application shuts down.
				MessageBox.Show("BillQuick data file does not have any active " & gs_Employee_CusLabels(0) & "." & vbCrLf & "Please add " & gs_Employee_CusLabels(0) & "(s) to your BillQuick Data file for BillQuick Agent to work.", "BillQuick Agent", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Add_Data_Set_tmp.Dispose()
				adtemp.Dispose()
				'SetUp the registry to their previous values
				
				gp_WritetoReg("software\BRINOMEX\AG90", "CHKSQLSERVER", "0")
				' Writes CHKSQLSERVER as 0 and clears Database under the AG90 key.
				gp_WritetoReg("software\BRINOMEX\AG90", "Database", "")
				' gi_EndApp is set before Close, so it is already True while the form closes.
				gi_EndApp = True
				
				Me.Close()
				End
			End If
			' Lets pending UI messages run before cnGlobal is released.
			System.Windows.Forms.Application.DoEvents()
			gp_cnGlobal(False, "")
			Add_Data_Set_tmp.Dispose()
			adtemp.Dispose()
			
		Catch excep As Exception
			' An error message containing the connection-open text gets the "Connect Error..."
			' caption; InStr returns a nonzero position when it matches, which counts as True.
			If InStr(excep.Message, "[DBNETLIB][ConnectionOpen (Connect()).]") Then
				gp_ExceptionHandler(excep, False, "Connect Error...")
			Else
				gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")
			End If
		Finally
			' The cursor is reset even when loading fails.
			Me.Cursor = Cursors.Default
		End Try
	End Sub
	
	Private Sub cmbEmp_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles cmbEmp.InitializeLayout
		Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)
		' These column keys must match the columns of gtb_AgentUser bound to the combo; the two
		' Boolean columns are shown as checkboxes.
		With e.Layout.Bands(0)
			.Columns("EmployeeID").Header.Caption = "ID"
			.Columns("EmployeeID").Width = cmbEmp.Width
			.Columns("AgentUser").Header.Caption = "TC Check"
			.Columns("AgentUser").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
			.Columns("AgentUser").Width = 65
			.Columns("EmpFName").Header.Caption = "First Name"
			.Columns("EmpFName").Width = 120
			.Columns("EmpLName").Header.Caption = "Last Name"
			.Columns("EmpLName").Width = 120
			.Columns("IsSub").Header.Caption = "Sub"
			.Columns("IsSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
			.Columns("IsSub").Width = 50
		End With
		fp_SetGridlayout(e)
	End Sub
	
	''' <summary>
	''' Restores the monitoring defaults: weekly checking with 24 grace units, daily off with 0, and
	''' 8 hours Monday to Friday with weekends unchecked, which totals 5 × 8 = 40 hours a week.
	''' </summary>
	Private Sub fp_SetDefaultSettings()
		
		
		chkEmpID.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkDaily.Checked = False
		chkWeekly.Checked = True
		txtDailyGrace.Text = CStr(0)
		txtWeeklyGrace.Text = CStr(24)
		
		
		chkDaySun.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtSunHrs.Text = CStr(0)
		
		chkDayMon.CheckState = System.Windows.Forms.CheckState.Checked
		txtMonHrs.Text = CStr(8)
		
		chkDayTue.CheckState = System.Windows.Forms.CheckState.Checked
		txtTueHrs.Text = CStr(8)
		
		chkDayWed.CheckState = System.Windows.Forms.CheckState.Checked
		txtWedHrs.Text = CStr(8)
		
		chkDayThur.CheckState = System.Windows.Forms.CheckState.Checked
		txtThuHrs.Text = CStr(8)
		
		chkDayFri.CheckState = System.Windows.Forms.CheckState.Checked
		txtFriHrs.Text = CStr(8)
		
		chkDaySat.CheckState = System.Windows.Forms.CheckState.Unchecked
		txtSatHrs.Text = CStr(0)
		
	End Sub
	
	Private Sub cmbEmp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp.Enter
		Me.Cursor = Cursors.WaitCursor
		' The list is rebuilt from the database on every entry into the combo, so it reflects
		' current data and the selection returns to row 0.
		fs_populatecombo()
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub cmbEmp_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp.AfterCloseUp
		Dim s_SelectedTab As String
		Me.Cursor = Cursors.WaitCursor
		' The key of the selected tab decides what gets refreshed; tabs other than the two named
		' here do nothing.
		s_SelectedTab = ssTabAP1.SelectedTab.Key
		
		If s_SelectedTab = "Employee Hours" Then
			fp_Refresh()
		ElseIf s_SelectedTab = "Time Card Monitoring" Then 
			fp_AgentDisplay(cmbEmp.Text)
		End If
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub chkEmpID_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEmpID.CheckStateChanged
		
		If chkEmpID.CheckState = System.Windows.Forms.CheckState.Checked Then
			' A checked employee-ID box is shown in dark red, RGB(180, 0, 0), and an unchecked one
			' in black.
			chkEmpID.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(180, 0, 0))
		Else
			chkEmpID.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))
		End If
		System.Windows.Forms.Application.DoEvents()
	End Sub
	''' <summary>
	''' Shared by all seven day checkboxes and late bound through eventSender; the colors are the
	''' reverse of chkEmpID, so unchecked days are shown in dark red.
	''' </summary>
	Private Sub chkDays_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDaySun.CheckStateChanged, chkDayMon.CheckStateChanged, chkDayTue.CheckStateChanged, chkDayWed.CheckStateChanged, chkDayThur.CheckStateChanged, chkDayFri.CheckStateChanged, chkDaySat.CheckStateChanged
		'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.CheckState. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If eventSender.CheckState = CheckState.Checked Then
			'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.ForeColor. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			eventSender.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))
		Else
			'UPGRADE_WARNING: Couldn't resolve default property of object eventSender.ForeColor. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			eventSender.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(180, 0, 0))
		End If
		System.Windows.Forms.Application.DoEvents()
	End Sub
	
	
	Private Sub txtNotifyMinutes_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNotifyMinutes.Enter
		' Selects a span as long as the current text, starting at the current selection start.
		txtNotifyMinutes.SelectionLength = Len(txtNotifyMinutes.Text)
	End Sub
	
	Private Sub txtnotifyminutes_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNotifyMinutes.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Backspace (code 8) skips every check and is always accepted.
		If KeyAscii = 8 Then GoTo skip
		' Any non-digit key is set to 0 and beeps; a code of 0 is marked Handled below, so the
		' character is never inserted.
		If Not IsNumeric(Chr(KeyAscii)) Then
			KeyAscii = 0
			Beep()
		End If
		If txtNotifyMinutes.Text = "" Then GoTo skip
		' Compares the text typed before this key numerically with 32767, the largest Short, e.g.
		' "40000" is cleared and the new digit then starts the box afresh.
		If Trim(txtNotifyMinutes.Text) > 32767 Then txtNotifyMinutes.Text = ""
skip: 
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtnotifyminutes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNotifyMinutes.Leave
		'This code checks that the txtNotifyMinutes text field is NOT blank
		On Error Resume Next
		' A blank or zero entry falls back to 60 minutes; CShort then normalises the number, e.g.
		' "007" becomes "7", and any conversion error here is ignored.
		If txtNotifyMinutes.Text = "" Or txtNotifyMinutes.Text = 0 Then
			txtNotifyMinutes.Text = "60"
		End If
		txtNotifyMinutes.Text = CStr(CShort(txtNotifyMinutes.Text))
		' Error trapping is switched off before the registry write, so a failed save is not
		' skipped silently.
		On Error GoTo 0
		'UPDATE REGISTRY
		gf_SaveRegSetting("AG90", Me.Name, "NotifyMinutes", txtNotifyMinutes.Text)
	End Sub
	
	Private Sub fp_DisableControls()
		' Locks reports, notifications, saving, alerts and the employee picker.
		TB1.Tools("kReports").SharedProps.Enabled = False
		TB1.Tools("kTCNotify").SharedProps.Enabled = False
		
		TB1.Tools("kSave").SharedProps.Enabled = False
		TB1.Tools("kSaveAs").SharedProps.Enabled = False
		
		cmbEmp.Enabled = False
		TB1.Tools("kAlerts").SharedProps.Enabled = False
		
		' With no user ID on the login form and gs_SecurityOn equal to the string "False",
		' everything is re-enabled at once.
		If frmLogin.txtUserID.Text.Trim.Length = 0 Then
			If gs_SecurityOn = "False" Then
				fp_EnableControls()
			End If
		End If
	End Sub
	
	Private Sub fp_EnableControls()
		TB1.Tools("kTCNotify").SharedProps.Enabled = True
		
		TB1.Tools("kReports").SharedProps.Enabled = True
		TB1.Tools("kAlerts").SharedProps.Enabled = True
		
		TB1.Tools("kHelp").SharedProps.Enabled = True
		' Save and Save As stay disabled here as well; neither of these two methods enables them.
		TB1.Tools("kSave").SharedProps.Enabled = False
		TB1.Tools("kSaveAs").SharedProps.Enabled = False
		cmbEmp.Enabled = True
	End Sub
	
	Private Sub txtPassword_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
	End Sub
	
	Private Sub cmbEmp_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbEmp.KeyUp
		On Error Resume Next
		' Key handling for the combo is passed to gp_ddkeyup, and any error it raises is ignored.
		Call gp_ddkeyup(eventArgs, cmbEmp)
	End Sub
	
	Private Function fp_isSecurityOn() As Boolean
		'setting registry entry
		'***************helps in settig up security from main menu******************
		Dim empid As String
		Dim strSuperSetting As String
		Dim iPos As Short
		Dim strSecu As String
		Dim RetVal As Short
		
		Try
			RetVal = 0
			empid = "SUPERVISOR"
			'
			'setting
			RetVal = ff_getSecuritySettings(RetVal, empid, strSuperSetting, "", True)
			
			If RetVal = 0 Then
				'find the Password '...
				iPos = InStr(strSuperSetting, "|")
				If iPos < 0 Then
					fp_isSecurityOn = False
				End If
				
				' The single character after the first pipe is the security flag, e.g. "ABC|1|0|"
				' gives iPos 4 and Mid reads "1", so the result is True; the supervisor default,
				' which starts with "|0|", gives False.
				strSecu = Mid(strSuperSetting, iPos + 1, 1)
				If CDbl(strSecu) = 1 Then 'To Check for the Security On Or Off.
					fp_isSecurityOn = True
					Exit Function
				Else
					fp_isSecurityOn = False
					Exit Function
				End If
			Else
				fp_isSecurityOn = False
			End If
			Exit Function
		Catch err_tmp As Exception
			' On any error, such as a non-numeric flag in CDbl, the handler runs and the function
			' returns its default, False.
			gp_ExceptionHandler(err_tmp, False, "BillQuick Agent 2008")
		End Try
	End Function
	
	Private Function ff_getSecuritySettings(ByVal moduleID As Short, ByVal EmpID As String, ByRef strResult As String, ByRef strErrMsg As String, Optional ByRef GetUpassword As Boolean = False) As Short
		'
		' Get the security settings stored for the Employee
		'moduleID 0 to 31 per the BQ/BRINOMEX security module
		' EMPID is the Employee ID
		' IF WE use module =0 to simulate employee
		' strResult will contain the securiuty list
		' return 0 for success else 1 and strMsg contains the error message
		Dim ors_tmp As OleDb.OleDbCommand
		Dim cnCustSec As OleDb.OleDbConnection
		Try
			
			Dim strSQL As String
			
			' Form the SQL
			strSQL = "SELECT Settings FROM SecurityTable WHERE ModuleID="
			' The numeric module ID is placed in the SQL text directly, while the employee ID goes
			' through the positional parameter.
			strSQL = strSQL & CStr(moduleID)
			strSQL = strSQL & " AND EmployeeID=?;"
			' Open DB Connection
			cnCustSec = New OleDb.OleDbConnection
			With cnCustSec
				.ConnectionString = gs_ConnectString
				.Open()
			End With
			' Execute the SELECT
			ors_tmp = New OleDb.OleDbCommand(strSQL, cnCustSec) 'CONNECTION
			ors_tmp.Parameters.AddWithValue("@EmployeeID", EmpID)
			strResult = ors_tmp.ExecuteScalar
			' No matching row gives Nothing, which is turned into an empty string so the default
			' branch below is taken.
			If strResult Is Nothing Then strResult = ""
			If strResult <> "" Then
				Dim tempString As String
				Dim tempEmpId As String
				If moduleID = 0 Then
					If moduleID = 0 Then
						' Splits at the first pipe: the part before it is decrypted, and Remove
						' keeps the pipe and everything after it, e.g. "X|1|0" becomes
						' DoDecrypt("X") & "|1|0"; a record without a pipe makes Substring throw
						' and the call fails.
						tempEmpId = strResult.Substring(0, strResult.IndexOf("|"))
						tempString = strResult.Remove(0, strResult.IndexOf("|"))
						tempEmpId = DoDecrypt(tempEmpId)
						strResult = tempEmpId.Trim + tempString.Trim
					End If
					' The decrypted value doubles as the password and is compared
					' case-insensitively with gs_TempPassword; a mismatch sets gs_UserID to the
					' marker "#Incorrect#Password#".
					If GetUpassword Then 'For using this function to get the login password also
						gs_Password = Trim(tempEmpId)
						If UCase(gs_TempPassword) = UCase(gs_Password) Then
							gs_UserID = gs_TempUserID
						Else
							gs_UserID = "#Incorrect#Password#"
						End If
					End If
				End If
			Else
				' With no stored row, SUPERVISOR gets the "S" defaults and anyone else the "H"
				' defaults.
				If EmpID.Trim.ToUpper = "SUPERVISOR" Then
					strResult = gf_getDefaultSecuritySettings(EmpID, "S", moduleID)
				Else
					strResult = gf_getDefaultSecuritySettings(EmpID, "H", moduleID)
					' With no stored row, gs_UserID is taken from gs_TempUserID without any
					' password comparison.
					gs_UserID = gs_TempUserID
				End If
			End If
			ors_tmp = Nothing
			cnCustSec.Close()
			cnCustSec = Nothing
			' Returns RetVal.success, which the caller treats as 0; any exception returns
			' RetVal.failure with the message and stack trace in strErrMsg.
			ff_getSecuritySettings = RetVal.success
		Catch exc As Exception
			strErrMsg = exc.Message & vbCrLf & "(" & exc.StackTrace & ")" & vbCrLf
			strResult = String.Empty
			ff_getSecuritySettings = RetVal.failure
		Finally
			If Not ors_tmp Is Nothing Then
				ors_tmp = Nothing
			End If
			If Not cnCustSec Is Nothing Then
				cnCustSec.Close()
			End If
		End Try
	End Function
	
	
	Public Function gf_getDefaultSecuritySettings(ByVal empID As String, ByVal level As String, ByVal moduleID As Integer) As String
		'Function to Get Default Security Profile Of a Module Depending on the level
		'return  Security Profile String
		Select Case level.Trim.ToUpper
			Case "S"
				'Super Visor Full Security
				Select Case moduleID
					' For module 0 the employee ID is placed before the pipe-separated flags; the
					' field after it is the security flag read by fp_isSecurityOn, which is 0 for
					' "S" and 1 for "H".
					Case 0
						'Now Combining EmployeeID|Checkbox setting in '80 pattern as it is - 6/30/2006
						Return empID & "|0|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
					Case 1
						Return "1|1|1|1|1|1|1|1|1|1|1|"
					Case 2
						Return "1|1|1|1|1|"
					Case 3
						Return "1|1|1|"
					Case 4
						Return "1|1|1|1|1|1|1|1|1|1|1|"
					Case 5
						Return "1|1|1|1|1|1|1|1|"
					Case 6
						Return "1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
					Case 7
						Return "1|1|"
					Case 8
						Return "1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
					Case 9
						Return "1|1|1|1|1|1|1|1|1|1|1|"
					Case 10
						Return "1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
					Case 11
						Return "1|1|1|1|1|1|"
					Case 12
						Return "1|1|1|1|1|1|"
					Case 13
						Return "1|1|1|1|1|1|1|1|1|"
					Case 14
						Return "1|1|1|1|1|1|1|"
					Case 15
						Return "1|1|"
					Case 16
						Return "1|1|1|1|1|1|1|1|1|1|1|1|"
					Case 17
						Return "1|1|1|1|"
					Case 18
						Return "1|1|1|1|"
					Case 19
						Return "1|1|1|1|"
					Case 20
						Return "1|1|1|1|"
					Case 21
						Return "1|1|1|1|1|1|1|1|1|1|1|"
					Case 22
						Return "1|1|1|1|"
					Case 23
						Return "1|1|1|1|1|1|1|"
					Case 24
						Return "1|"
					Case 25
						Return "1|"
					Case 26
						Return "1|1|"
					Case 27
						Return "1|1|1|1|1|1|1|1|1|1|1|1|1|"
					Case 28
						Return "1|1|1|1|1"
					Case 29
						Return "1|1|1|1|1|"
					Case 30
						Return "1|1|"
					Case 31
						Return "1|1|1|1|1|"
					Case Else
				End Select
				
			Case "H"
				'Harsh ... No Access Level By Default
				Select Case moduleID
					Case 0
						Return empID & "|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
					Case 1
						Return "1|1|1|1|1|1|1|1|1|1|1|"
					Case 2
						Return "1|1|1|1|1|"
					Case 3
						Return "1|1|1|"
					Case 4
						Return "1|1|1|1|1|1|1|1|1|1|1|"
					Case 5
						Return "1|1|1|1|1|1|1|1|"
					Case 6
						Return "1|1|1|1|1|1|1|1|1|1|1|1|1|1|"
					Case 7
						Return "1|1|"
					Case 8
						Return "1|1|1|1|1|1|1|1|1|1|1|1|1|0|1|1|1|"
					Case 9
						Return "1|1|1|1|1|1|1|1|1|1|1|"
					Case 10
						Return "1|1|1|1|1|1|1|1|1|1|1|1|1|1|0|1|1|"
					Case 11
						Return "1|1|1|1|1|1|"
					Case 12
						Return "1|1|1|1|1|1|"
					Case 13
						Return "1|1|1|1|1|1|1|1|1|"
					Case 14
						Return "1|1|1|1|1|1|1|"
					Case 15
						Return "1|1|"
					Case 16
						Return "1|1|1|1|1|1|1|1|1|1|1|1|"
					Case 17
						Return "1|1|1|1|"
					Case 18
						Return "1|1|1|1|"
					Case 19
						Return "1|1|1|1|"
					Case 20
						Return "1|1|1|1|"
					Case 21
						Return "1|1|1|1|1|1|1|1|1|1|1|"
					Case 22
						Return "1|1|1|1|"
					Case 23
						Return "1|1|1|1|1|1|1|"
					Case 24
						Return "1|"
					Case 25
						Return "1|"
					Case 26
						Return "1|1|"
					Case 27
						Return "1|1|1|1|1|1|1|1|1|1|1|1|1|"
					Case 28
						Return "0|1|1|1|1"
					Case 29
						Return "1|1|1|1|1| "
					Case 30
						Return "1|1|"
					Case 31
						Return "1|1|1|1|1|"
					Case Else
				End Select
				
			Case "M" 'Medium ... To identify the Medium User Access Rights
				Select Case moduleID
					Case Else
				End Select
			Case "L" 'Low ... To identify the Low User Access Rights
				Select Case moduleID
					Case Else
				End Select
		End Select
	End Function
	
	'Function to set the security setting to the database
	'return 0  if successful and 1 in case of failure
	Public Function gf_setSecuritySettings(ByVal moduleID As Integer, ByVal EmpId As String, ByVal strSettings As String, ByRef strErrMsg As String) As Integer
		Dim tmp_command As OleDb.OleDbCommand
		Dim tmp_datareader As OleDb.OleDbDataReader
		Dim str_Update As String
		Dim str_Insert As String
		Dim str_Select As String
		Dim int_retval As Integer
		
		' This method works as an upsert: it looks for an existing row for this module and
		' employee on cnGlobal, which must be open when it is called.
		str_Select = "Select * from SecurityTable where ModuleID="
		str_Select = str_Select & moduleID
		str_Select = str_Select & " and EmployeeId=?"
		
		str_Insert = "Insert into SecurityTable(ModuleID,EmployeeID,Settings) values("
		str_Insert = str_Insert & moduleID & ",?,?)"
		
		' OleDb binds "?" placeholders by position, not by name, so parameters must be added in
		' placeholder order: Settings then EmployeeId for the update, EmployeeID then Settings for
		' the insert.
		str_Update = "Update SecurityTable set Settings=?"
		str_Update = str_Update & " where EmployeeId=?"
		str_Update = str_Update & " and ModuleID="
		str_Update = str_Update & moduleID & ""
		
		Try
			'UPGRADE_WARNING: Couldn't resolve default property of object tmp_command. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			tmp_command = New OleDb.OleDbCommand(str_Select, cnGlobal)
			tmp_command.Parameters.AddWithValue("@EmployeeId", EmpId)
			'UPGRADE_WARNING: Couldn't resolve default property of object tmp_datareader. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			tmp_datareader = tmp_command.ExecuteReader
			
			If tmp_datareader.Read() Then
				' The reader is closed before the same command is reused, since a connection keeps
				' only one open reader at a time.
				tmp_datareader.Close()
				tmp_command.CommandText = str_Update
				tmp_command.Parameters.Clear()
				tmp_command.Parameters.AddWithValue("@Settings", strSettings)
				tmp_command.Parameters.AddWithValue("@EmployeeId", EmpId)
				Try
					'UPGRADE_WARNING: Couldn't resolve default property of object tmp_command.ExecuteNonQuery. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					tmp_command.ExecuteNonQuery()
					' Returns 0 on success and 1 on failure, with the error details in strErrMsg.
					int_retval = 0
				Catch exc_update As Exception
					int_retval = 1
					strErrMsg = exc_update.Message & vbCrLf & "(" & exc_update.StackTrace & ")" & vbCrLf
				End Try
			Else
				tmp_datareader.Close()
				tmp_command.CommandText = str_Insert
				tmp_command.Parameters.Clear()
				tmp_command.Parameters.AddWithValue("@EmployeeID", EmpId)
				tmp_command.Parameters.AddWithValue("@Settings", strSettings)
				Try
					'UPGRADE_WARNING: Couldn't resolve default property of object tmp_command.ExecuteNonQuery. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					tmp_command.ExecuteNonQuery()
					int_retval = 0
				Catch exc_insert As Exception
					int_retval = 1
					strErrMsg = exc_insert.Message & vbCrLf & "(" & exc_insert.StackTrace & ")" & vbCrLf
				End Try
			End If
			'UPGRADE_NOTE: Object tmp_command may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			tmp_command = Nothing
			'UPGRADE_WARNING: Couldn't resolve default property of object gf_setSecuritySettings. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			gf_setSecuritySettings = int_retval
		Catch ex As Exception
			strErrMsg = ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf
			'UPGRADE_WARNING: Couldn't resolve default property of object gf_setSecuritySettings. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			gf_setSecuritySettings = 1
		Finally
			If Not tmp_datareader Is Nothing Then
				tmp_datareader.Close()
			End If
			If Not tmp_command Is Nothing Then
				tmp_command.Dispose()
			End If
		End Try
		
	End Function
	
	Private Sub cmdRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Try
			' Applies the date filters first and then reloads the vacation, sick and billing
			' figures, in that order.
			fp_FiltersDate()
			fp_GetVacSicBill()
		Catch excep As Exception
			' Only these two exact connection messages get the "Refresh Error..." caption; every
			' other error is reported under the general caption.
			If excep.Message = "Connection failure" Or excep.Message = "ExecuteReader requires an open and available Connection. The connection's current state is Closed." Then
				gp_ExceptionHandler(excep, False, "Refresh Error...")
			Else
				gp_ExceptionHandler(excep, False, "BillQuick Agent 2008")
			End If
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub
	
End Class
