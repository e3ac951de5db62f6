<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStartUp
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
        Me.pnlBilling = New System.Windows.Forms.Panel
        Me.lblBilling = New System.Windows.Forms.Label
        Me.optAccess = New System.Windows.Forms.RadioButton
        Me.optSQL = New System.Windows.Forms.RadioButton
        Me.txtBillingDB = New System.Windows.Forms.TextBox
        Me.cmdBilling = New System.Windows.Forms.Button
        Me.pnlAgent = New System.Windows.Forms.Panel
        Me.lblAgent = New System.Windows.Forms.Label
        Me.txtAgentDB = New System.Windows.Forms.TextBox
        Me.cmdLocateAgent = New System.Windows.Forms.Button
        Me.cmdCreateAgent = New System.Windows.Forms.Button
        Me.pnlFinish = New System.Windows.Forms.Panel
        Me.lblFinish = New System.Windows.Forms.Label
        Me.chkShowWizard = New System.Windows.Forms.CheckBox
        Me.cmdBack = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdFinish = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.pnlBilling.SuspendLayout()
        Me.pnlAgent.SuspendLayout()
        Me.pnlFinish.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBilling
        '
        Me.pnlBilling.Controls.Add(Me.cmdBilling)
        Me.pnlBilling.Controls.Add(Me.txtBillingDB)
        Me.pnlBilling.Controls.Add(Me.optSQL)
        Me.pnlBilling.Controls.Add(Me.optAccess)
        Me.pnlBilling.Controls.Add(Me.lblBilling)
        Me.pnlBilling.Location = New System.Drawing.Point(8, 8)
        Me.pnlBilling.Name = "pnlBilling"
        Me.pnlBilling.Size = New System.Drawing.Size(400, 150)
        Me.pnlBilling.TabIndex = 0
        '
        'lblBilling
        '
        Me.lblBilling.Location = New System.Drawing.Point(4, 4)
        Me.lblBilling.Name = "lblBilling"
        Me.lblBilling.Size = New System.Drawing.Size(392, 44)
        Me.lblBilling.TabIndex = 0
        Me.lblBilling.Text = "Step 1 of 3: the billing database." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Choose the billing database to monitor: an Access data file or a SQL Server database."
        '
        'optAccess
        '
        Me.optAccess.Checked = True
        Me.optAccess.Location = New System.Drawing.Point(8, 52)
        Me.optAccess.Name = "optAccess"
        Me.optAccess.Size = New System.Drawing.Size(180, 20)
        Me.optAccess.TabIndex = 1
        Me.optAccess.TabStop = True
        Me.optAccess.Text = "&Access data file"
        '
        'optSQL
        '
        Me.optSQL.Location = New System.Drawing.Point(196, 52)
        Me.optSQL.Name = "optSQL"
        Me.optSQL.Size = New System.Drawing.Size(180, 20)
        Me.optSQL.TabIndex = 2
        Me.optSQL.Text = "&SQL Server database"
        '
        'txtBillingDB
        '
        Me.txtBillingDB.Location = New System.Drawing.Point(8, 80)
        Me.txtBillingDB.Name = "txtBillingDB"
        Me.txtBillingDB.ReadOnly = True
        Me.txtBillingDB.Size = New System.Drawing.Size(300, 20)
        Me.txtBillingDB.TabIndex = 3
        '
        'cmdBilling
        '
        Me.cmdBilling.Location = New System.Drawing.Point(314, 78)
        Me.cmdBilling.Name = "cmdBilling"
        Me.cmdBilling.Size = New System.Drawing.Size(80, 24)
        Me.cmdBilling.TabIndex = 4
        Me.cmdBilling.Text = "&Browse..."
        '
        'pnlAgent
        '
        Me.pnlAgent.Controls.Add(Me.cmdCreateAgent)
        Me.pnlAgent.Controls.Add(Me.cmdLocateAgent)
        Me.pnlAgent.Controls.Add(Me.txtAgentDB)
        Me.pnlAgent.Controls.Add(Me.lblAgent)
        Me.pnlAgent.Location = New System.Drawing.Point(8, 8)
        Me.pnlAgent.Name = "pnlAgent"
        Me.pnlAgent.Size = New System.Drawing.Size(400, 150)
        Me.pnlAgent.TabIndex = 1
        Me.pnlAgent.Visible = False
        '
        'lblAgent
        '
        Me.lblAgent.Location = New System.Drawing.Point(4, 4)
        Me.lblAgent.Name = "lblAgent"
        Me.lblAgent.Size = New System.Drawing.Size(392, 44)
        Me.lblAgent.TabIndex = 0
        Me.lblAgent.Text = "Step 2 of 3: the Agent database." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It keeps the monitoring rules and the scheduled reports. Locate an existing one or create a new one."
        '
        'txtAgentDB
        '
        Me.txtAgentDB.Location = New System.Drawing.Point(8, 52)
        Me.txtAgentDB.Name = "txtAgentDB"
        Me.txtAgentDB.ReadOnly = True
        Me.txtAgentDB.Size = New System.Drawing.Size(386, 20)
        Me.txtAgentDB.TabIndex = 1
        '
        'cmdLocateAgent
        '
        Me.cmdLocateAgent.Location = New System.Drawing.Point(228, 80)
        Me.cmdLocateAgent.Name = "cmdLocateAgent"
        Me.cmdLocateAgent.Size = New System.Drawing.Size(80, 24)
        Me.cmdLocateAgent.TabIndex = 2
        Me.cmdLocateAgent.Text = "&Locate..."
        '
        'cmdCreateAgent
        '
        Me.cmdCreateAgent.Location = New System.Drawing.Point(314, 80)
        Me.cmdCreateAgent.Name = "cmdCreateAgent"
        Me.cmdCreateAgent.Size = New System.Drawing.Size(80, 24)
        Me.cmdCreateAgent.TabIndex = 3
        Me.cmdCreateAgent.Text = "C&reate New"
        '
        'pnlFinish
        '
        Me.pnlFinish.Controls.Add(Me.chkShowWizard)
        Me.pnlFinish.Controls.Add(Me.lblFinish)
        Me.pnlFinish.Location = New System.Drawing.Point(8, 8)
        Me.pnlFinish.Name = "pnlFinish"
        Me.pnlFinish.Size = New System.Drawing.Size(400, 150)
        Me.pnlFinish.TabIndex = 2
        Me.pnlFinish.Visible = False
        '
        'lblFinish
        '
        Me.lblFinish.Location = New System.Drawing.Point(4, 4)
        Me.lblFinish.Name = "lblFinish"
        Me.lblFinish.Size = New System.Drawing.Size(392, 44)
        Me.lblFinish.TabIndex = 0
        Me.lblFinish.Text = "Step 3 of 3: finish." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click Finish to close the wizard. A changed database is loaded when the wizard closes."
        '
        'chkShowWizard
        '
        Me.chkShowWizard.Location = New System.Drawing.Point(8, 56)
        Me.chkShowWizard.Name = "chkShowWizard"
        Me.chkShowWizard.Size = New System.Drawing.Size(386, 20)
        Me.chkShowWizard.TabIndex = 1
        Me.chkShowWizard.Text = "&Show this wizard at the next start"
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(88, 166)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(75, 25)
        Me.cmdBack.TabIndex = 3
        Me.cmdBack.Text = "< B&ack"
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(169, 166)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 25)
        Me.cmdNext.TabIndex = 4
        Me.cmdNext.Text = "&Next >"
        '
        'cmdFinish
        '
        Me.cmdFinish.Location = New System.Drawing.Point(250, 166)
        Me.cmdFinish.Name = "cmdFinish"
        Me.cmdFinish.Size = New System.Drawing.Size(75, 25)
        Me.cmdFinish.TabIndex = 5
        Me.cmdFinish.Text = "&Finish"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(331, 166)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "&Cancel"
        '
        'FrmStartUp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(416, 199)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdFinish)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.pnlFinish)
        Me.Controls.Add(Me.pnlAgent)
        Me.Controls.Add(Me.pnlBilling)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmStartUp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Start-up Wizard"
        Me.pnlBilling.ResumeLayout(False)
        Me.pnlBilling.PerformLayout()
        Me.pnlAgent.ResumeLayout(False)
        Me.pnlAgent.PerformLayout()
        Me.pnlFinish.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBilling As System.Windows.Forms.Panel
    Friend WithEvents lblBilling As System.Windows.Forms.Label
    Friend WithEvents optAccess As System.Windows.Forms.RadioButton
    Friend WithEvents optSQL As System.Windows.Forms.RadioButton
    Friend WithEvents txtBillingDB As System.Windows.Forms.TextBox
    Friend WithEvents cmdBilling As System.Windows.Forms.Button
    Friend WithEvents pnlAgent As System.Windows.Forms.Panel
    Friend WithEvents lblAgent As System.Windows.Forms.Label
    Friend WithEvents txtAgentDB As System.Windows.Forms.TextBox
    Friend WithEvents cmdLocateAgent As System.Windows.Forms.Button
    Friend WithEvents cmdCreateAgent As System.Windows.Forms.Button
    Friend WithEvents pnlFinish As System.Windows.Forms.Panel
    Friend WithEvents lblFinish As System.Windows.Forms.Label
    Friend WithEvents chkShowWizard As System.Windows.Forms.CheckBox
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdFinish As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
