<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlertMsg
    Inherits System.Windows.Forms.Form

    Friend WithEvents ItemsListBox As System.Windows.Forms.ListBox
    Friend WithEvents ListUltraLabel As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents MoreInforLinkLabel As System.Windows.Forms.LinkLabel

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblAlertMessage As Infragistics.Win.Misc.UltraLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlertMsg))
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.cmdClose = New System.Windows.Forms.Button
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.lblAlertMessage = New Infragistics.Win.Misc.UltraLabel
        Me.lblClose = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.ItemsListBox = New System.Windows.Forms.ListBox
        Me.ListUltraLabel = New Infragistics.Win.Misc.UltraLabel
        Me.MoreInforLinkLabel = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Khaki
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdClose.Location = New System.Drawing.Point(200, 166)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(56, 48)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'UltraLabel1
        '
        Appearance9.BackColor = System.Drawing.Color.Orange
        Appearance9.BackColor2 = System.Drawing.Color.Khaki
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
        Appearance9.TextHAlignAsString = "Center"
        Appearance9.TextVAlignAsString = "Middle"
        Appearance9.ThemedElementAlpha = Infragistics.Win.Alpha.Opaque
        Me.UltraLabel1.Appearance = Appearance9
        Me.UltraLabel1.BackColorInternal = System.Drawing.SystemColors.ControlLight
        Me.UltraLabel1.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.Etched
        Me.UltraLabel1.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.Solid
        Me.UltraLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel1.Location = New System.Drawing.Point(0, 0)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(470, 32)
        Me.UltraLabel1.TabIndex = 4
        Me.UltraLabel1.Text = "You have an Alert !"
        '
        'lblAlertMessage
        '
        Appearance10.AlphaLevel = CType(182, Short)
        Appearance10.BackColor = System.Drawing.Color.Khaki
        Appearance10.BackColor2 = System.Drawing.Color.LightGoldenrodYellow
        Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.HorizontalBottomProminent
        Appearance10.TextHAlignAsString = "Center"
        Appearance10.TextVAlignAsString = "Middle"
        Appearance10.ThemedElementAlpha = Infragistics.Win.Alpha.Opaque
        Me.lblAlertMessage.Appearance = Appearance10
        Me.lblAlertMessage.BackColorInternal = System.Drawing.SystemColors.ControlLight
        Me.lblAlertMessage.BorderStyleInner = CType(6, Infragistics.Win.UIElementBorderStyle)
        Me.lblAlertMessage.BorderStyleOuter = CType(7, Infragistics.Win.UIElementBorderStyle)
        Me.lblAlertMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlertMessage.Location = New System.Drawing.Point(0, 30)
        Me.lblAlertMessage.Name = "lblAlertMessage"
        Me.lblAlertMessage.Size = New System.Drawing.Size(471, 193)
        Me.lblAlertMessage.TabIndex = 4
        Me.lblAlertMessage.Text = "Show Alert Name Here"
        '
        'lblClose
        '
        Me.lblClose.BackColor = System.Drawing.Color.Gold
        Me.lblClose.Image = CType(resources.GetObject("lblClose.Image"), System.Drawing.Image)
        Me.lblClose.Location = New System.Drawing.Point(448, 8)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(16, 16)
        Me.lblClose.TabIndex = 49
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Gold
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.Location = New System.Drawing.Point(6, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 16)
        Me.Label1.TabIndex = 49
        '
        'UltraLabel2
        '
        Appearance11.AlphaLevel = CType(182, Short)
        Appearance11.BackColor = System.Drawing.Color.Khaki
        Appearance11.BackColor2 = System.Drawing.Color.LightGoldenrodYellow
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.HorizontalBottomProminent
        Appearance11.ForeColor = System.Drawing.Color.Brown
        Appearance11.TextHAlignAsString = "Center"
        Appearance11.TextVAlignAsString = "Middle"
        Appearance11.ThemedElementAlpha = Infragistics.Win.Alpha.Opaque
        Me.UltraLabel2.Appearance = Appearance11
        Me.UltraLabel2.BackColorInternal = System.Drawing.SystemColors.ControlLight
        Me.UltraLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel2.Location = New System.Drawing.Point(16, 34)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(428, 22)
        Me.UltraLabel2.TabIndex = 50
        Me.UltraLabel2.Text = "This message is triggered by Agent Alert as it meets the conditions set by you"
        '
        'ItemsListBox
        '
        Me.ItemsListBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ItemsListBox.FormattingEnabled = True
        Me.ItemsListBox.Location = New System.Drawing.Point(0, 260)
        Me.ItemsListBox.Name = "ItemsListBox"
        Me.ItemsListBox.Size = New System.Drawing.Size(470, 108)
        Me.ItemsListBox.TabIndex = 51
        '
        'ListUltraLabel
        '
        Appearance12.BackColor = System.Drawing.Color.Orange
        Appearance12.BackColor2 = System.Drawing.Color.Khaki
        Appearance12.BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
        Appearance12.TextHAlignAsString = "Center"
        Appearance12.TextVAlignAsString = "Middle"
        Appearance12.ThemedElementAlpha = Infragistics.Win.Alpha.Opaque
        Me.ListUltraLabel.Appearance = Appearance12
        Me.ListUltraLabel.BackColorInternal = System.Drawing.SystemColors.ControlLight
        Me.ListUltraLabel.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.Etched
        Me.ListUltraLabel.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ListUltraLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListUltraLabel.Location = New System.Drawing.Point(1, 228)
        Me.ListUltraLabel.Name = "ListUltraLabel"
        Me.ListUltraLabel.Size = New System.Drawing.Size(470, 32)
        Me.ListUltraLabel.TabIndex = 52
        Me.ListUltraLabel.Text = "List"
        '
        'MoreInforLinkLabel
        '
        Me.MoreInforLinkLabel.AutoSize = True
        Me.MoreInforLinkLabel.BackColor = System.Drawing.SystemColors.Info
        Me.MoreInforLinkLabel.Location = New System.Drawing.Point(407, 202)
        Me.MoreInforLinkLabel.Name = "MoreInforLinkLabel"
        Me.MoreInforLinkLabel.Size = New System.Drawing.Size(55, 13)
        Me.MoreInforLinkLabel.TabIndex = 53
        Me.MoreInforLinkLabel.TabStop = True
        Me.MoreInforLinkLabel.Text = "More Info."
        Me.MoreInforLinkLabel.Visible = False
        '
        'frmAlertMsg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(470, 222)
        Me.Controls.Add(Me.MoreInforLinkLabel)
        Me.Controls.Add(Me.ListUltraLabel)
        Me.Controls.Add(Me.ItemsListBox)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblAlertMessage)
        Me.Controls.Add(Me.UltraLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(470, 222)
        Me.MinimumSize = New System.Drawing.Size(470, 222)
        Me.Name = "frmAlertMsg"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
End Class
