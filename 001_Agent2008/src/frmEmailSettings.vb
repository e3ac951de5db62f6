''' <summary>
''' SMTP settings dialog. It reads and writes the keys the SMTP senders read under
''' AG90\frmEmailSettings; the password is stored through DoEncrypt.
''' </summary>
Public Class frmEmailSettings

    ''' <summary>
    ''' Loads the SMTP keys under AG90\frmEmailSettings into the controls and enables only the
    ''' fields that the chosen options use. On OK it checks the port and pickup directory and writes
    ''' every key back. Booleans are saved as "True"/"False", choices in upper case, and the
    ''' password through DoEncrypt, so the next load can read each one back.
    ''' </summary>
    Private Const SECTION As String = "frmEmailSettings"

    ''' <summary>
    ''' Appending "" turns a Nothing from the registry into an empty string, so callers can compare
    ''' and Trim safely.
    ''' </summary>
    Private Function fs_Get(ByVal ls_Key As String, Optional ByVal ls_Default As String = "") As String
        Return gf_GetRegSetting("AG90", SECTION, ls_Key, ls_Default) & ""
    End Function

    ''' <summary>
    ''' A missing or unparseable value gives False; the "True"/"False" text that cmdOK writes
    ''' through CStr parses back.
    ''' </summary>
    Private Function fb_Get(ByVal ls_Key As String) As Boolean
        Dim lb_Value As Boolean
        Boolean.TryParse(fs_Get(ls_Key), lb_Value)
        Return lb_Value
    End Function

    ''' <summary>
    ''' Selects the item whose upper-cased text equals the stored value; the first item otherwise.
    ''' </summary>
    Private Sub fp_SelectItem(ByVal cmb As ComboBox, ByVal ls_Value As String)
        ' Needs at least one item. The loop does not stop at the first match, so the last matching
        ' item wins.
        cmb.SelectedIndex = 0
        For li_Index As Integer = 0 To cmb.Items.Count - 1
            If UCase(cmb.Items(li_Index).ToString) = UCase(ls_Value.Trim) Then cmb.SelectedIndex = li_Index
        Next
    End Sub

    Private Sub frmEmailSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            txtEmailFrom.Text = fs_Get("EmailFrom")
            txtSMTPServer.Text = fs_Get("SMTPServer")
            ' An empty or missing port shows as "25".
            txtSMTPPort.Text = fs_Get("SMTPPort", "25")
            chkAuthenticate.Checked = fb_Get("Authenticate")
            fp_SelectItem(cmbDeliveryMethod, fs_Get("DeliveryMethod"))
            txtPickupDirectory.Text = fs_Get("PickupDirectory")
            fp_SelectItem(cmbAuthentication, fs_Get("Authentication"))
            txtUserName.Text = fs_Get("UserName")
            ' The password is decrypted only when one is stored; an empty value leaves the box
            ' blank.
            If fs_Get("UserPassword") <> "" Then txtUserPassword.Text = DoDecrypt(fs_Get("UserPassword"))
            chkUseSSL.Checked = fb_Get("UseSSL")
            fp_EnableControls()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "SMTP E-mail Settings")
        End Try
    End Sub

    ''' <summary>
    ''' With Authenticate unchecked, the port, delivery, pickup, authentication, user name and
    ''' password controls are disabled. With it checked, the pickup directory needs delivery index
    ''' 1, and the user name and password need an authentication choice past index 0.
    ''' </summary>
    Private Sub fp_EnableControls()
        Dim lb_Auth As Boolean = chkAuthenticate.Checked
        txtSMTPPort.Enabled = lb_Auth
        cmbDeliveryMethod.Enabled = lb_Auth
        txtPickupDirectory.Enabled = lb_Auth And cmbDeliveryMethod.SelectedIndex = 1
        cmbAuthentication.Enabled = lb_Auth
        txtUserName.Enabled = lb_Auth And cmbAuthentication.SelectedIndex > 0
        txtUserPassword.Enabled = txtUserName.Enabled
    End Sub

    ''' <summary>
    ''' Re-runs the enabling rules whenever one of the three controls they depend on changes.
    ''' </summary>
    Private Sub Settings_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuthenticate.CheckedChanged, cmbDeliveryMethod.SelectedIndexChanged, cmbAuthentication.SelectedIndexChanged
        fp_EnableControls()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            ' An empty port passes; "25" passes; "smtp" is refused and focus returns to the port
            ' box.
            If txtSMTPPort.Text.Trim <> "" And Not IsNumeric(txtSMTPPort.Text.Trim) Then
                MessageBox.Show("Please enter a numeric port.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtSMTPPort.Focus()
                Exit Sub
            End If
            ' The pickup directory is required only in the case where fp_EnableControls enables
            ' it.
            If chkAuthenticate.Checked And cmbDeliveryMethod.SelectedIndex = 1 And txtPickupDirectory.Text.Trim = "" Then
                MessageBox.Show("Please enter the pickup directory.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtPickupDirectory.Focus()
                Exit Sub
            End If
            gf_SaveRegSetting("AG90", SECTION, "EmailFrom", txtEmailFrom.Text)
            gf_SaveRegSetting("AG90", SECTION, "SMTPServer", txtSMTPServer.Text)
            gf_SaveRegSetting("AG90", SECTION, "SMTPPort", txtSMTPPort.Text)
            gf_SaveRegSetting("AG90", SECTION, "Authenticate", CStr(chkAuthenticate.Checked))
            ' Saved in upper case; fp_SelectItem upper-cases both sides, so the same item is
            ' selected on the next load.
            gf_SaveRegSetting("AG90", SECTION, "DeliveryMethod", UCase(cmbDeliveryMethod.Text))
            gf_SaveRegSetting("AG90", SECTION, "PickupDirectory", txtPickupDirectory.Text)
            gf_SaveRegSetting("AG90", SECTION, "Authentication", UCase(cmbAuthentication.Text))
            gf_SaveRegSetting("AG90", SECTION, "UserName", txtUserName.Text)
            ' An empty password is stored as "" rather than encrypted, which the load step treats
            ' as no password.
            If txtUserPassword.Text = "" Then
                gf_SaveRegSetting("AG90", SECTION, "UserPassword", "")
            Else
                gf_SaveRegSetting("AG90", SECTION, "UserPassword", DoEncrypt(txtUserPassword.Text))
            End If
            gf_SaveRegSetting("AG90", SECTION, "UseSSL", CStr(chkUseSSL.Checked))
            ' Lets a caller that used ShowDialog see that the settings were saved.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, "SMTP E-mail Settings")
        End Try
    End Sub

    ''' <summary>
    ''' Closes without writing anything.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
