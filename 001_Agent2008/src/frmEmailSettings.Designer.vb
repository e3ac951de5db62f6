<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblEmailFrom = New System.Windows.Forms.Label
        Me.txtEmailFrom = New System.Windows.Forms.TextBox
        Me.lblSMTPServer = New System.Windows.Forms.Label
        Me.txtSMTPServer = New System.Windows.Forms.TextBox
        Me.chkAuthenticate = New System.Windows.Forms.CheckBox
        Me.lblSMTPPort = New System.Windows.Forms.Label
        Me.txtSMTPPort = New System.Windows.Forms.TextBox
        Me.lblDeliveryMethod = New System.Windows.Forms.Label
        Me.cmbDeliveryMethod = New System.Windows.Forms.ComboBox
        Me.lblPickupDirectory = New System.Windows.Forms.Label
        Me.txtPickupDirectory = New System.Windows.Forms.TextBox
        Me.lblAuthentication = New System.Windows.Forms.Label
        Me.cmbAuthentication = New System.Windows.Forms.ComboBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.lblUserPassword = New System.Windows.Forms.Label
        Me.txtUserPassword = New System.Windows.Forms.TextBox
        Me.chkUseSSL = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblEmailFrom
        '
        Me.lblEmailFrom.Location = New System.Drawing.Point(12, 15)
        Me.lblEmailFrom.Name = "lblEmailFrom"
        Me.lblEmailFrom.Size = New System.Drawing.Size(136, 16)
        Me.lblEmailFrom.TabIndex = 0
        Me.lblEmailFrom.Text = "&Outgoing e-mail address:"
        '
        'txtEmailFrom
        '
        Me.txtEmailFrom.Location = New System.Drawing.Point(150, 12)
        Me.txtEmailFrom.Name = "txtEmailFrom"
        Me.txtEmailFrom.Size = New System.Drawing.Size(300, 21)
        Me.txtEmailFrom.TabIndex = 1
        '
        'lblSMTPServer
        '
        Me.lblSMTPServer.Location = New System.Drawing.Point(12, 41)
        Me.lblSMTPServer.Name = "lblSMTPServer"
        Me.lblSMTPServer.Size = New System.Drawing.Size(136, 16)
        Me.lblSMTPServer.TabIndex = 2
        Me.lblSMTPServer.Text = "SMTP &server:"
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.Location = New System.Drawing.Point(150, 38)
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(300, 21)
        Me.txtSMTPServer.TabIndex = 3
        '
        'chkAuthenticate
        '
        Me.chkAuthenticate.Location = New System.Drawing.Point(150, 64)
        Me.chkAuthenticate.Name = "chkAuthenticate"
        Me.chkAuthenticate.Size = New System.Drawing.Size(300, 20)
        Me.chkAuthenticate.TabIndex = 4
        Me.chkAuthenticate.Text = "&Authenticate with the server (uses the settings below)"
        '
        'lblSMTPPort
        '
        Me.lblSMTPPort.Location = New System.Drawing.Point(12, 93)
        Me.lblSMTPPort.Name = "lblSMTPPort"
        Me.lblSMTPPort.Size = New System.Drawing.Size(136, 16)
        Me.lblSMTPPort.TabIndex = 5
        Me.lblSMTPPort.Text = "&Port:"
        '
        'txtSMTPPort
        '
        Me.txtSMTPPort.Location = New System.Drawing.Point(150, 90)
        Me.txtSMTPPort.Name = "txtSMTPPort"
        Me.txtSMTPPort.Size = New System.Drawing.Size(60, 21)
        Me.txtSMTPPort.TabIndex = 6
        '
        'lblDeliveryMethod
        '
        Me.lblDeliveryMethod.Location = New System.Drawing.Point(12, 119)
        Me.lblDeliveryMethod.Name = "lblDeliveryMethod"
        Me.lblDeliveryMethod.Size = New System.Drawing.Size(136, 16)
        Me.lblDeliveryMethod.TabIndex = 7
        Me.lblDeliveryMethod.Text = "&Delivery method:"
        '
        'cmbDeliveryMethod
        '
        Me.cmbDeliveryMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDeliveryMethod.Items.AddRange(New Object() {"Network", "Specified Pickup Directory", "Pick from IIS"})
        Me.cmbDeliveryMethod.Location = New System.Drawing.Point(150, 116)
        Me.cmbDeliveryMethod.Name = "cmbDeliveryMethod"
        Me.cmbDeliveryMethod.Size = New System.Drawing.Size(300, 21)
        Me.cmbDeliveryMethod.TabIndex = 8
        '
        'lblPickupDirectory
        '
        Me.lblPickupDirectory.Location = New System.Drawing.Point(12, 145)
        Me.lblPickupDirectory.Name = "lblPickupDirectory"
        Me.lblPickupDirectory.Size = New System.Drawing.Size(136, 16)
        Me.lblPickupDirectory.TabIndex = 9
        Me.lblPickupDirectory.Text = "Pic&kup directory:"
        '
        'txtPickupDirectory
        '
        Me.txtPickupDirectory.Location = New System.Drawing.Point(150, 142)
        Me.txtPickupDirectory.Name = "txtPickupDirectory"
        Me.txtPickupDirectory.Size = New System.Drawing.Size(300, 21)
        Me.txtPickupDirectory.TabIndex = 10
        '
        'lblAuthentication
        '
        Me.lblAuthentication.Location = New System.Drawing.Point(12, 171)
        Me.lblAuthentication.Name = "lblAuthentication"
        Me.lblAuthentication.Size = New System.Drawing.Size(136, 16)
        Me.lblAuthentication.TabIndex = 11
        Me.lblAuthentication.Text = "Au&thentication:"
        '
        'cmbAuthentication
        '
        Me.cmbAuthentication.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuthentication.Items.AddRange(New Object() {"Anonymous", "Basic", "NTLM"})
        Me.cmbAuthentication.Location = New System.Drawing.Point(150, 168)
        Me.cmbAuthentication.Name = "cmbAuthentication"
        Me.cmbAuthentication.Size = New System.Drawing.Size(300, 21)
        Me.cmbAuthentication.TabIndex = 12
        '
        'lblUserName
        '
        Me.lblUserName.Location = New System.Drawing.Point(12, 197)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(136, 16)
        Me.lblUserName.TabIndex = 13
        Me.lblUserName.Text = "&User name:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(150, 194)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(300, 21)
        Me.txtUserName.TabIndex = 14
        '
        'lblUserPassword
        '
        Me.lblUserPassword.Location = New System.Drawing.Point(12, 223)
        Me.lblUserPassword.Name = "lblUserPassword"
        Me.lblUserPassword.Size = New System.Drawing.Size(136, 16)
        Me.lblUserPassword.TabIndex = 15
        Me.lblUserPassword.Text = "Pass&word:"
        '
        'txtUserPassword
        '
        Me.txtUserPassword.Location = New System.Drawing.Point(150, 220)
        Me.txtUserPassword.Name = "txtUserPassword"
        Me.txtUserPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtUserPassword.Size = New System.Drawing.Size(300, 21)
        Me.txtUserPassword.TabIndex = 16
        '
        'chkUseSSL
        '
        Me.chkUseSSL.Location = New System.Drawing.Point(150, 246)
        Me.chkUseSSL.Name = "chkUseSSL"
        Me.chkUseSSL.Size = New System.Drawing.Size(300, 20)
        Me.chkUseSSL.TabIndex = 17
        Me.chkUseSSL.Text = "Use SS&L"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(294, 278)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 25)
        Me.cmdOK.TabIndex = 18
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(375, 278)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 19
        Me.cmdCancel.Text = "&Cancel"
        '
        'frmEmailSettings
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(462, 315)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.chkUseSSL)
        Me.Controls.Add(Me.txtUserPassword)
        Me.Controls.Add(Me.lblUserPassword)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.cmbAuthentication)
        Me.Controls.Add(Me.lblAuthentication)
        Me.Controls.Add(Me.txtPickupDirectory)
        Me.Controls.Add(Me.lblPickupDirectory)
        Me.Controls.Add(Me.cmbDeliveryMethod)
        Me.Controls.Add(Me.lblDeliveryMethod)
        Me.Controls.Add(Me.txtSMTPPort)
        Me.Controls.Add(Me.lblSMTPPort)
        Me.Controls.Add(Me.chkAuthenticate)
        Me.Controls.Add(Me.txtSMTPServer)
        Me.Controls.Add(Me.lblSMTPServer)
        Me.Controls.Add(Me.txtEmailFrom)
        Me.Controls.Add(Me.lblEmailFrom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmailSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMTP E-mail Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblEmailFrom As System.Windows.Forms.Label
    Friend WithEvents txtEmailFrom As System.Windows.Forms.TextBox
    Friend WithEvents lblSMTPServer As System.Windows.Forms.Label
    Friend WithEvents txtSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents chkAuthenticate As System.Windows.Forms.CheckBox
    Friend WithEvents lblSMTPPort As System.Windows.Forms.Label
    Friend WithEvents txtSMTPPort As System.Windows.Forms.TextBox
    Friend WithEvents lblDeliveryMethod As System.Windows.Forms.Label
    Friend WithEvents cmbDeliveryMethod As System.Windows.Forms.ComboBox
    Friend WithEvents lblPickupDirectory As System.Windows.Forms.Label
    Friend WithEvents txtPickupDirectory As System.Windows.Forms.TextBox
    Friend WithEvents lblAuthentication As System.Windows.Forms.Label
    Friend WithEvents cmbAuthentication As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUserPassword As System.Windows.Forms.Label
    Friend WithEvents txtUserPassword As System.Windows.Forms.TextBox
    Friend WithEvents chkUseSSL As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
