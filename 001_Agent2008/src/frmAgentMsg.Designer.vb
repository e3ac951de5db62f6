Partial Class frmAgentMsg
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab12 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAgentMsg))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim TextBoxTool1 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim BT1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim BT2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kSelNone", "")
        Dim BT3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim BT4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEmail")
        Dim BT5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim BT9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim BT6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim BT7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEmail")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim BT8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TextBoxTool2 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kSelNone", "")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim BT10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.WeeklymsgGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.DailymsgGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ResetButton = New System.Windows.Forms.Button
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.MessageTextBox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.frmAgentMsg_Fill_Panel = New System.Windows.Forms.Panel
        Me.frmAgentMsg_Fill_Panel_Fill_Panel = New System.Windows.Forms.Panel
        Me.stsBar = New System.Windows.Forms.StatusStrip
        Me.lblstsBar = New System.Windows.Forms.ToolStripStatusLabel
        Me._frmAgentMsg_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmAgentMsg_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmAgentMsg_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmAgentMsg_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.WeeklymsgGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.DailymsgGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        Me.frmAgentMsg_Fill_Panel.SuspendLayout()
        Me.frmAgentMsg_Fill_Panel_Fill_Panel.SuspendLayout()
        Me.stsBar.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.WeeklymsgGrid)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(646, 222)
        '
        'WeeklymsgGrid
        '
        Me.WeeklymsgGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance1.BackColor = System.Drawing.Color.White
        Me.WeeklymsgGrid.DisplayLayout.Appearance = Appearance1
        Me.WeeklymsgGrid.Location = New System.Drawing.Point(0, 1)
        Me.WeeklymsgGrid.Name = "WeeklymsgGrid"
        Me.WeeklymsgGrid.Size = New System.Drawing.Size(646, 221)
        Me.WeeklymsgGrid.TabIndex = 7
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.DailymsgGrid)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(2, 21)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(646, 230)
        '
        'DailymsgGrid
        '
        Me.DailymsgGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance2.BackColor = System.Drawing.Color.White
        Me.DailymsgGrid.DisplayLayout.Appearance = Appearance2
        Me.DailymsgGrid.Location = New System.Drawing.Point(0, 1)
        Me.DailymsgGrid.Name = "DailymsgGrid"
        Me.DailymsgGrid.Size = New System.Drawing.Size(645, 229)
        Me.DailymsgGrid.TabIndex = 8
        '
        'ResetButton
        '
        Me.ResetButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResetButton.BackColor = System.Drawing.Color.GhostWhite
        Me.ResetButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ResetButton.Location = New System.Drawing.Point(554, 254)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(96, 22)
        Me.ResetButton.TabIndex = 19
        Me.ResetButton.Text = "Reset Message"
        Me.ToolTip1.SetToolTip(Me.ResetButton, "It will reset the email message to default.")
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Location = New System.Drawing.Point(1, 1)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(650, 253)
        Me.UltraTabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.WindowsXPTaskbar
        Me.UltraTabControl1.TabIndex = 7
        Me.UltraTabControl1.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.SingleRowFixed
        UltraTab12.Key = "Weekly"
        UltraTab12.TabPage = Me.UltraTabPageControl2
        UltraTab12.Text = "Weekly Reminder"
        UltraTab1.Key = "Daily"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Daily Reminder"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab12, UltraTab1})
        Me.UltraTabControl1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(646, 230)
        '
        'MessageTextBox
        '
        Me.MessageTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MessageTextBox.Location = New System.Drawing.Point(3, 276)
        Me.MessageTextBox.Multiline = True
        Me.MessageTextBox.Name = "MessageTextBox"
        Me.MessageTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MessageTextBox.Size = New System.Drawing.Size(648, 80)
        Me.MessageTextBox.TabIndex = 18
        Me.MessageTextBox.Text = resources.GetString("MessageTextBox.Text")
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 257)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Email Message:"
        '
        'frmAgentMsg_Fill_Panel
        '
        Me.frmAgentMsg_Fill_Panel.Controls.Add(Me.frmAgentMsg_Fill_Panel_Fill_Panel)
        Me.frmAgentMsg_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmAgentMsg_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmAgentMsg_Fill_Panel.Location = New System.Drawing.Point(0, 53)
        Me.frmAgentMsg_Fill_Panel.Name = "frmAgentMsg_Fill_Panel"
        Me.frmAgentMsg_Fill_Panel.Size = New System.Drawing.Size(654, 359)
        Me.frmAgentMsg_Fill_Panel.TabIndex = 0
        '
        'frmAgentMsg_Fill_Panel_Fill_Panel
        '
        Me.frmAgentMsg_Fill_Panel_Fill_Panel.Controls.Add(Me.Label2)
        Me.frmAgentMsg_Fill_Panel_Fill_Panel.Controls.Add(Me.ResetButton)
        Me.frmAgentMsg_Fill_Panel_Fill_Panel.Controls.Add(Me.MessageTextBox)
        Me.frmAgentMsg_Fill_Panel_Fill_Panel.Controls.Add(Me.UltraTabControl1)
        Me.frmAgentMsg_Fill_Panel_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmAgentMsg_Fill_Panel_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmAgentMsg_Fill_Panel_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmAgentMsg_Fill_Panel_Fill_Panel.MinimumSize = New System.Drawing.Size(645, 354)
        Me.frmAgentMsg_Fill_Panel_Fill_Panel.Name = "frmAgentMsg_Fill_Panel_Fill_Panel"
        Me.frmAgentMsg_Fill_Panel_Fill_Panel.Size = New System.Drawing.Size(654, 359)
        Me.frmAgentMsg_Fill_Panel_Fill_Panel.TabIndex = 0
        '
        'stsBar
        '
        Me.stsBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblstsBar})
        Me.stsBar.Location = New System.Drawing.Point(0, 412)
        Me.stsBar.Name = "stsBar"
        Me.stsBar.Size = New System.Drawing.Size(654, 22)
        Me.stsBar.TabIndex = 5
        Me.stsBar.Text = "StatusStrip1"
        '
        'lblstsBar
        '
        Me.lblstsBar.ActiveLinkColor = System.Drawing.Color.Black
        Me.lblstsBar.BackColor = System.Drawing.Color.Transparent
        Me.lblstsBar.LinkColor = System.Drawing.Color.Black
        Me.lblstsBar.Name = "lblstsBar"
        Me.lblstsBar.Size = New System.Drawing.Size(0, 17)
        Me.lblstsBar.VisitedLinkColor = System.Drawing.Color.Black
        '
        '_frmAgentMsg_Toolbars_Dock_Area_Left
        '
        Me._frmAgentMsg_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAgentMsg_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmAgentMsg_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmAgentMsg_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAgentMsg_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 53)
        Me._frmAgentMsg_Toolbars_Dock_Area_Left.Name = "_frmAgentMsg_Toolbars_Dock_Area_Left"
        Me._frmAgentMsg_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 359)
        Me._frmAgentMsg_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        'TB
        '
        Me.TB.DesignerFlags = 0
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        TextBoxTool1.InstanceProps.Width = 295
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TextBoxTool1, BT1, StateButtonTool1, BT2, StateButtonTool2, BT3, BT4, BT5})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.Hidden
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        BT9.SharedProps.AppearancesSmall.Appearance = Appearance3
        BT9.SharedProps.Caption = "&Help"
        BT9.SharedProps.Category = "Buttons"
        BT9.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        BT9.SharedProps.ToolTipText = "Help"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        BT6.SharedProps.AppearancesSmall.Appearance = Appearance4
        BT6.SharedProps.Caption = "Select &All"
        BT6.SharedProps.Category = "Buttons"
        BT6.SharedProps.ToolTipText = "Select All"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        BT7.SharedProps.AppearancesLarge.Appearance = Appearance5
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        BT7.SharedProps.AppearancesSmall.Appearance = Appearance6
        BT7.SharedProps.Caption = "&Email"
        BT7.SharedProps.Category = "Buttons"
        BT7.SharedProps.ToolTipText = "Email"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        BT8.SharedProps.AppearancesSmall.Appearance = Appearance7
        BT8.SharedProps.Caption = "&Close"
        BT8.SharedProps.Category = "Buttons"
        BT8.SharedProps.ToolTipText = "Closes the Window"
        TextBoxTool2.SharedProps.Category = "Search"
        TextBoxTool2.Text = "Search"
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        StateButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance8
        StateButtonTool3.SharedProps.Caption = "Auto Fit"
        StateButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool3.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        StateButtonTool4.SharedProps.AppearancesLarge.Appearance = Appearance9
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance10
        StateButtonTool4.SharedProps.Caption = "Sel &None"
        StateButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool4.SharedProps.ToolTipText = "UnSelect"
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        BT10.SharedProps.AppearancesSmall.Appearance = Appearance11
        BT10.SharedProps.ToolTipText = "Search "
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {BT9, BT6, BT7, BT8, TextBoxTool2, StateButtonTool3, StateButtonTool4, BT10})
        '
        '_frmAgentMsg_Toolbars_Dock_Area_Right
        '
        Me._frmAgentMsg_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAgentMsg_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmAgentMsg_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmAgentMsg_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAgentMsg_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(654, 53)
        Me._frmAgentMsg_Toolbars_Dock_Area_Right.Name = "_frmAgentMsg_Toolbars_Dock_Area_Right"
        Me._frmAgentMsg_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 359)
        Me._frmAgentMsg_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmAgentMsg_Toolbars_Dock_Area_Top
        '
        Me._frmAgentMsg_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAgentMsg_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmAgentMsg_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmAgentMsg_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAgentMsg_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmAgentMsg_Toolbars_Dock_Area_Top.Name = "_frmAgentMsg_Toolbars_Dock_Area_Top"
        Me._frmAgentMsg_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(654, 53)
        Me._frmAgentMsg_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmAgentMsg_Toolbars_Dock_Area_Bottom
        '
        Me._frmAgentMsg_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAgentMsg_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmAgentMsg_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmAgentMsg_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAgentMsg_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 412)
        Me._frmAgentMsg_Toolbars_Dock_Area_Bottom.Name = "_frmAgentMsg_Toolbars_Dock_Area_Bottom"
        Me._frmAgentMsg_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(654, 0)
        Me._frmAgentMsg_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmAgentMsg
        '
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(654, 434)
        Me.Controls.Add(Me.frmAgentMsg_Fill_Panel)
        Me.Controls.Add(Me._frmAgentMsg_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmAgentMsg_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmAgentMsg_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmAgentMsg_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.stsBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(670, 470)
        Me.Name = "frmAgentMsg"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Time Card Notifications"
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.WeeklymsgGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.DailymsgGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        Me.frmAgentMsg_Fill_Panel.ResumeLayout(False)
        Me.frmAgentMsg_Fill_Panel_Fill_Panel.ResumeLayout(False)
        Me.frmAgentMsg_Fill_Panel_Fill_Panel.PerformLayout()
        Me.stsBar.ResumeLayout(False)
        Me.stsBar.PerformLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MessageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents frmAgentMsg_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmAgentMsg_Fill_Panel_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmAgentMsg_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmAgentMsg_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmAgentMsg_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmAgentMsg_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents stsBar As System.Windows.Forms.StatusStrip
    Friend WithEvents lblstsBar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents WeeklymsgGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents DailymsgGrid As Infragistics.Win.UltraWinGrid.UltraGrid
#End Region
End Class
