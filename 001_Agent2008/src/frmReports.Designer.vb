Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraGridLayout1 As Infragistics.Win.UltraWinGrid.UltraGridLayout = New Infragistics.Win.UltraWinGrid.UltraGridLayout
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReports))
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kPrint", "")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClear")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSaveAs")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPreview")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClear")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kPrint", "")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSaveAs")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPreview")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim OleDbDeleteCommand1_Parameters As System.Data.OleDb.OleDbParameter() = New System.Data.OleDb.OleDbParameter(72) {}
        Dim OleDbInsertCommand1_Parameters As System.Data.OleDb.OleDbParameter() = New System.Data.OleDb.OleDbParameter(46) {}
        Dim OleDbUpdateCommand1_Parameters As System.Data.OleDb.OleDbParameter() = New System.Data.OleDb.OleDbParameter(119) {}
        Dim DataTableMapping1 As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping("Table", "Report", New System.Data.Common.DataColumnMapping() { _
            New System.Data.Common.DataColumnMapping("DBName", "DBName"), New System.Data.Common.DataColumnMapping("DBPwd", "DBPwd"), New System.Data.Common.DataColumnMapping("IsBQDB", "IsBQDB"), _
            New System.Data.Common.DataColumnMapping("Q1And", "Q1And"), New System.Data.Common.DataColumnMapping("Q1Field", "Q1Field"), New System.Data.Common.DataColumnMapping("Q1From", "Q1From"), _
            New System.Data.Common.DataColumnMapping("Q1On", "Q1On"), New System.Data.Common.DataColumnMapping("Q1RangeOn", "Q1RangeOn"), New System.Data.Common.DataColumnMapping("Q1RangeType", "Q1RangeType"), _
            New System.Data.Common.DataColumnMapping("Q1To", "Q1To"), New System.Data.Common.DataColumnMapping("Q2And", "Q2And"), New System.Data.Common.DataColumnMapping("Q2Field", "Q2Field"), _
            New System.Data.Common.DataColumnMapping("Q2From", "Q2From"), New System.Data.Common.DataColumnMapping("Q2On", "Q2On"), New System.Data.Common.DataColumnMapping("Q2RangeOn", "Q2RangeOn"), _
            New System.Data.Common.DataColumnMapping("Q2RangeType", "Q2RangeType"), New System.Data.Common.DataColumnMapping("Q2To", "Q2To"), New System.Data.Common.DataColumnMapping("Q3And", "Q3And"), _
            New System.Data.Common.DataColumnMapping("Q3Field", "Q3Field"), New System.Data.Common.DataColumnMapping("Q3From", "Q3From"), New System.Data.Common.DataColumnMapping("Q3On", "Q3On"), _
            New System.Data.Common.DataColumnMapping("Q3To", "Q3To"), New System.Data.Common.DataColumnMapping("Q4And", "Q4And"), New System.Data.Common.DataColumnMapping("Q4Field", "Q4Field"), _
            New System.Data.Common.DataColumnMapping("Q4From", "Q4From"), New System.Data.Common.DataColumnMapping("Q4On", "Q4On"), New System.Data.Common.DataColumnMapping("Q4To", "Q4To"), _
            New System.Data.Common.DataColumnMapping("Q5And", "Q5And"), New System.Data.Common.DataColumnMapping("Q5Field", "Q5Field"), New System.Data.Common.DataColumnMapping("Q5From", "Q5From"), _
            New System.Data.Common.DataColumnMapping("Q5On", "Q5On"), New System.Data.Common.DataColumnMapping("Q5To", "Q5To"), New System.Data.Common.DataColumnMapping("Q6And", "Q6And"), _
            New System.Data.Common.DataColumnMapping("Q6Field", "Q6Field"), New System.Data.Common.DataColumnMapping("Q6From", "Q6From"), New System.Data.Common.DataColumnMapping("Q6On", "Q6On"), _
            New System.Data.Common.DataColumnMapping("Q6To", "Q6To"), New System.Data.Common.DataColumnMapping("QSAnd", "QSAnd"), New System.Data.Common.DataColumnMapping("QSon", "QSon"), _
            New System.Data.Common.DataColumnMapping("QueryAppend", "QueryAppend"), New System.Data.Common.DataColumnMapping("QueryAutomate", "QueryAutomate"), New System.Data.Common.DataColumnMapping("QueryID", "QueryID"), _
            New System.Data.Common.DataColumnMapping("QueryName", "QueryName"), New System.Data.Common.DataColumnMapping("QueryReportName", "QueryReportName"), New System.Data.Common.DataColumnMapping("QueryReportpath", "QueryReportpath"), _
            New System.Data.Common.DataColumnMapping("QueryString", "QueryString")})
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.UltraTabPageControl1_Fill_Panel = New System.Windows.Forms.Panel
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel = New System.Windows.Forms.Panel
        Me.cmbDate1 = New System.Windows.Forms.ComboBox
        Me.cmbDate2 = New System.Windows.Forms.ComboBox
        Me.txtQuery = New System.Windows.Forms.TextBox
        Me.cmbField6 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbField5 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbField4 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbField3 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbField2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.opt4o = New System.Windows.Forms.RadioButton
        Me.opt4a = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.opt1o = New System.Windows.Forms.RadioButton
        Me.opt1a = New System.Windows.Forms.RadioButton
        Me.dateFrom1 = New System.Windows.Forms.DateTimePicker
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.dateTo1 = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.dateFrom2 = New System.Windows.Forms.DateTimePicker
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.dateTo2 = New System.Windows.Forms.DateTimePicker
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.opt2o = New System.Windows.Forms.RadioButton
        Me.opt2a = New System.Windows.Forms.RadioButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.opt3a = New System.Windows.Forms.RadioButton
        Me.opt3o = New System.Windows.Forms.RadioButton
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.opt5a = New System.Windows.Forms.RadioButton
        Me.opt5o = New System.Windows.Forms.RadioButton
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.opt6a = New System.Windows.Forms.RadioButton
        Me.opt6o = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbFrom6 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbFrom5 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbFrom4 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbFrom3 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbTo4 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbTo6 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbTo5 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbTo3 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbField1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.chkAppend = New System.Windows.Forms.CheckBox
        Me.optQSa = New System.Windows.Forms.RadioButton
        Me.optQSo = New System.Windows.Forms.RadioButton
        Me.Label9 = New System.Windows.Forms.Label
        Me.UltraTabSharedControlsPage1_Fill_Panel = New System.Windows.Forms.Panel
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbFreq = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbProcessOn = New System.Windows.Forms.DateTimePicker
        Me.chkPreview = New System.Windows.Forms.CheckBox
        Me.chkprint = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmbPrinterName = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.cmbEmpTitles = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbClientGps = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbEmpGps = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.txtEmailbody = New System.Windows.Forms.TextBox
        Me.txtEmailTitles = New System.Windows.Forms.TextBox
        Me.txtEmailClientGps = New System.Windows.Forms.TextBox
        Me.txtEmailEmpGps = New System.Windows.Forms.TextBox
        Me.txtEmailAddresses = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.chktitle = New System.Windows.Forms.CheckBox
        Me.chkClientGps = New System.Windows.Forms.CheckBox
        Me.chkEmpGps = New System.Windows.Forms.CheckBox
        Me.chkEmail = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.FrameSelectSQLDB = New System.Windows.Forms.GroupBox
        Me.chkUseWinAuth = New System.Windows.Forms.CheckBox
        Me.cmbSQLDB = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtSQLUserPwd = New System.Windows.Forms.TextBox
        Me.txtDBSQLServerName = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmdApplySQLDB = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtSQLUserID = New System.Windows.Forms.TextBox
        Me.FrameSelectACCDB = New System.Windows.Forms.GroupBox
        Me.ApplyAccess = New System.Windows.Forms.Button
        Me.txtPwd = New System.Windows.Forms.TextBox
        Me.cmdDBPath = New System.Windows.Forms.Button
        Me.txtDBName = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.gpSelectDBType = New System.Windows.Forms.GroupBox
        Me.rbUseBQAccessDB = New System.Windows.Forms.RadioButton
        Me.rbUseSQLDB = New System.Windows.Forms.RadioButton
        Me.rbUseAccessDB = New System.Windows.Forms.RadioButton
        Me.rbUseBQSQLDB = New System.Windows.Forms.RadioButton
        Me.chkQueryAutomate = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbQueryName = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblClearAutoRunSetting = New System.Windows.Forms.Label
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.OleDbDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbDeleteCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand1 = New System.Data.OleDb.OleDbCommand
        Me.lblReport = New System.Windows.Forms.TextBox
        Me.gridFileList = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ssTab = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.frmReports_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmReports_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmReports_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmReports_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmReports_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.PopReports = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.UltraTabPageControl1.SuspendLayout()
        Me.UltraTabPageControl1_Fill_Panel.SuspendLayout()
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.SuspendLayout()
        CType(Me.cmbField6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbField5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbField4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbField3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbField2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.cmbFrom6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFrom5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFrom4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFrom3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTo4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTo6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTo5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbField1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.cmbFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPrinterName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame4.SuspendLayout()
        CType(Me.cmbEmpTitles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbClientGps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEmpGps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.FrameSelectSQLDB.SuspendLayout()
        Me.FrameSelectACCDB.SuspendLayout()
        Me.gpSelectDBType.SuspendLayout()
        CType(Me.cmbQueryName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridFileList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ssTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ssTab.SuspendLayout()
        Me.UltraTabSharedControlsPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.frmReports_Fill_Panel.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.UltraTabPageControl1_Fill_Panel)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(516, 380)
        '
        'UltraTabPageControl1_Fill_Panel
        '
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.UltraTabPageControl1_Fill_Panel_Fill_Panel)
        Me.UltraTabPageControl1_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.UltraTabPageControl1_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabPageControl1_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.UltraTabPageControl1_Fill_Panel.Name = "UltraTabPageControl1_Fill_Panel"
        Me.UltraTabPageControl1_Fill_Panel.Size = New System.Drawing.Size(516, 380)
        Me.UltraTabPageControl1_Fill_Panel.TabIndex = 0
        '
        'UltraTabPageControl1_Fill_Panel_Fill_Panel
        '
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbDate1)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbDate2)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.txtQuery)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbField6)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbField5)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbField4)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbField3)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbField2)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.Panel4)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.Panel1)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.dateFrom1)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.chk1)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.Label3)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.Label2)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.Label4)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.dateTo1)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.Label6)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.Label5)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.chk3)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.chk4)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.chk5)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.chk6)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.dateFrom2)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.chk2)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.dateTo2)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.Panel2)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.Panel3)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.Panel5)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.Panel6)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.Label7)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbFrom6)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbFrom5)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbFrom4)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbFrom3)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbTo4)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbTo6)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbTo5)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbTo3)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.cmbField1)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.chkAppend)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.optQSa)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.optQSo)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Controls.Add(Me.Label9)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Name = "UltraTabPageControl1_Fill_Panel_Fill_Panel"
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.Size = New System.Drawing.Size(516, 380)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.TabIndex = 0
        '
        'cmbDate1
        '
        Me.cmbDate1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDate1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDate1.ItemHeight = 13
        Me.cmbDate1.Location = New System.Drawing.Point(228, 50)
        Me.cmbDate1.MaxDropDownItems = 9
        Me.cmbDate1.Name = "cmbDate1"
        Me.cmbDate1.Size = New System.Drawing.Size(102, 21)
        Me.cmbDate1.TabIndex = 8
        '
        'cmbDate2
        '
        Me.cmbDate2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDate2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDate2.ItemHeight = 13
        Me.cmbDate2.Location = New System.Drawing.Point(228, 82)
        Me.cmbDate2.MaxDropDownItems = 9
        Me.cmbDate2.Name = "cmbDate2"
        Me.cmbDate2.Size = New System.Drawing.Size(102, 21)
        Me.cmbDate2.TabIndex = 14
        '
        'txtQuery
        '
        Me.txtQuery.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuery.Location = New System.Drawing.Point(130, 300)
        Me.txtQuery.Multiline = True
        Me.txtQuery.Name = "txtQuery"
        Me.txtQuery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuery.Size = New System.Drawing.Size(374, 71)
        Me.txtQuery.TabIndex = 40
        '
        'cmbField6
        '
        Me.cmbField6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance1.BackColor = System.Drawing.Color.White
        Me.cmbField6.Appearance = Appearance1
        Me.cmbField6.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbField6.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbField6.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbField6.Location = New System.Drawing.Point(98, 246)
        Me.cmbField6.Name = "cmbField6"
        Me.cmbField6.Size = New System.Drawing.Size(126, 20)
        Me.cmbField6.TabIndex = 34
        '
        'cmbField5
        '
        Me.cmbField5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance2.BackColor = System.Drawing.Color.White
        Me.cmbField5.Appearance = Appearance2
        Me.cmbField5.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbField5.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbField5.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbField5.Location = New System.Drawing.Point(98, 214)
        Me.cmbField5.Name = "cmbField5"
        Me.cmbField5.Size = New System.Drawing.Size(126, 20)
        Me.cmbField5.TabIndex = 29
        '
        'cmbField4
        '
        Me.cmbField4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance3.BackColor = System.Drawing.Color.White
        Me.cmbField4.Appearance = Appearance3
        Me.cmbField4.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbField4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbField4.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbField4.Location = New System.Drawing.Point(98, 184)
        Me.cmbField4.Name = "cmbField4"
        Me.cmbField4.Size = New System.Drawing.Size(126, 20)
        Me.cmbField4.TabIndex = 24
        '
        'cmbField3
        '
        Me.cmbField3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance4.BackColor = System.Drawing.Color.White
        Me.cmbField3.Appearance = Appearance4
        Me.cmbField3.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbField3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbField3.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbField3.Location = New System.Drawing.Point(98, 152)
        Me.cmbField3.Name = "cmbField3"
        Me.cmbField3.Size = New System.Drawing.Size(126, 20)
        Me.cmbField3.TabIndex = 19
        '
        'cmbField2
        '
        Me.cmbField2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance5.BackColor = System.Drawing.Color.White
        Me.cmbField2.Appearance = Appearance5
        Me.cmbField2.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbField2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbField2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbField2.Location = New System.Drawing.Point(98, 82)
        Me.cmbField2.Name = "cmbField2"
        Me.cmbField2.Size = New System.Drawing.Size(126, 20)
        Me.cmbField2.TabIndex = 13
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.opt4o)
        Me.Panel4.Controls.Add(Me.opt4a)
        Me.Panel4.Location = New System.Drawing.Point(38, 182)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(56, 20)
        Me.Panel4.TabIndex = 23
        '
        'opt4o
        '
        Me.opt4o.Location = New System.Drawing.Point(38, 3)
        Me.opt4o.Name = "opt4o"
        Me.opt4o.Size = New System.Drawing.Size(15, 14)
        Me.opt4o.TabIndex = 1
        '
        'opt4a
        '
        Me.opt4a.Checked = True
        Me.opt4a.Location = New System.Drawing.Point(8, 3)
        Me.opt4a.Name = "opt4a"
        Me.opt4a.Size = New System.Drawing.Size(14, 14)
        Me.opt4a.TabIndex = 0
        Me.opt4a.TabStop = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.opt1o)
        Me.Panel1.Controls.Add(Me.opt1a)
        Me.Panel1.Location = New System.Drawing.Point(38, 50)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(56, 20)
        Me.Panel1.TabIndex = 6
        '
        'opt1o
        '
        Me.opt1o.Location = New System.Drawing.Point(37, 3)
        Me.opt1o.Name = "opt1o"
        Me.opt1o.Size = New System.Drawing.Size(15, 14)
        Me.opt1o.TabIndex = 1
        '
        'opt1a
        '
        Me.opt1a.Checked = True
        Me.opt1a.Location = New System.Drawing.Point(8, 3)
        Me.opt1a.Name = "opt1a"
        Me.opt1a.Size = New System.Drawing.Size(14, 14)
        Me.opt1a.TabIndex = 0
        Me.opt1a.TabStop = True
        '
        'dateFrom1
        '
        Me.dateFrom1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dateFrom1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateFrom1.Location = New System.Drawing.Point(332, 50)
        Me.dateFrom1.Name = "dateFrom1"
        Me.dateFrom1.Size = New System.Drawing.Size(86, 20)
        Me.dateFrom1.TabIndex = 9
        '
        'chk1
        '
        Me.chk1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk1.Location = New System.Drawing.Point(19, 52)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(14, 14)
        Me.chk1.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(66, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(432, 2)
        Me.Label3.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(2, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Date Filters"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(38, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(466, 20)
        Me.Label4.TabIndex = 2
        Me.Label4.Tag = ""
        Me.Label4.Text = "AND   OR              Field:                             Range:                  From:                    To:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dateTo1
        '
        Me.dateTo1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dateTo1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateTo1.Location = New System.Drawing.Point(420, 50)
        Me.dateTo1.Name = "dateTo1"
        Me.dateTo1.Size = New System.Drawing.Size(86, 20)
        Me.dateTo1.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(68, 114)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(430, 2)
        Me.Label6.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label5.Location = New System.Drawing.Point(2, 106)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 14)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Other Filters"
        '
        'chk3
        '
        Me.chk3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk3.Location = New System.Drawing.Point(19, 154)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(14, 14)
        Me.chk3.TabIndex = 17
        '
        'chk4
        '
        Me.chk4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk4.Location = New System.Drawing.Point(19, 186)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(14, 14)
        Me.chk4.TabIndex = 22
        '
        'chk5
        '
        Me.chk5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk5.Location = New System.Drawing.Point(19, 218)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(14, 14)
        Me.chk5.TabIndex = 27
        '
        'chk6
        '
        Me.chk6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk6.Location = New System.Drawing.Point(19, 250)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(14, 14)
        Me.chk6.TabIndex = 32
        '
        'dateFrom2
        '
        Me.dateFrom2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dateFrom2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateFrom2.Location = New System.Drawing.Point(332, 82)
        Me.dateFrom2.Name = "dateFrom2"
        Me.dateFrom2.Size = New System.Drawing.Size(86, 20)
        Me.dateFrom2.TabIndex = 15
        '
        'chk2
        '
        Me.chk2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk2.Location = New System.Drawing.Point(19, 84)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(14, 14)
        Me.chk2.TabIndex = 11
        '
        'dateTo2
        '
        Me.dateTo2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dateTo2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateTo2.Location = New System.Drawing.Point(420, 82)
        Me.dateTo2.Name = "dateTo2"
        Me.dateTo2.Size = New System.Drawing.Size(86, 20)
        Me.dateTo2.TabIndex = 16
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.opt2o)
        Me.Panel2.Controls.Add(Me.opt2a)
        Me.Panel2.Location = New System.Drawing.Point(38, 80)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(58, 20)
        Me.Panel2.TabIndex = 12
        '
        'opt2o
        '
        Me.opt2o.Location = New System.Drawing.Point(37, 3)
        Me.opt2o.Name = "opt2o"
        Me.opt2o.Size = New System.Drawing.Size(15, 14)
        Me.opt2o.TabIndex = 1
        '
        'opt2a
        '
        Me.opt2a.Checked = True
        Me.opt2a.Location = New System.Drawing.Point(8, 3)
        Me.opt2a.Name = "opt2a"
        Me.opt2a.Size = New System.Drawing.Size(14, 14)
        Me.opt2a.TabIndex = 0
        Me.opt2a.TabStop = True
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.opt3a)
        Me.Panel3.Controls.Add(Me.opt3o)
        Me.Panel3.Location = New System.Drawing.Point(38, 150)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(56, 20)
        Me.Panel3.TabIndex = 18
        '
        'opt3a
        '
        Me.opt3a.Checked = True
        Me.opt3a.Location = New System.Drawing.Point(8, 4)
        Me.opt3a.Name = "opt3a"
        Me.opt3a.Size = New System.Drawing.Size(14, 14)
        Me.opt3a.TabIndex = 0
        Me.opt3a.TabStop = True
        '
        'opt3o
        '
        Me.opt3o.Location = New System.Drawing.Point(37, 4)
        Me.opt3o.Name = "opt3o"
        Me.opt3o.Size = New System.Drawing.Size(15, 14)
        Me.opt3o.TabIndex = 1
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.opt5a)
        Me.Panel5.Controls.Add(Me.opt5o)
        Me.Panel5.Location = New System.Drawing.Point(38, 214)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(56, 20)
        Me.Panel5.TabIndex = 28
        '
        'opt5a
        '
        Me.opt5a.Checked = True
        Me.opt5a.Location = New System.Drawing.Point(8, 4)
        Me.opt5a.Name = "opt5a"
        Me.opt5a.Size = New System.Drawing.Size(14, 14)
        Me.opt5a.TabIndex = 0
        Me.opt5a.TabStop = True
        '
        'opt5o
        '
        Me.opt5o.Location = New System.Drawing.Point(38, 4)
        Me.opt5o.Name = "opt5o"
        Me.opt5o.Size = New System.Drawing.Size(15, 14)
        Me.opt5o.TabIndex = 1
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.opt6a)
        Me.Panel6.Controls.Add(Me.opt6o)
        Me.Panel6.Location = New System.Drawing.Point(38, 246)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(56, 20)
        Me.Panel6.TabIndex = 33
        '
        'opt6a
        '
        Me.opt6a.Checked = True
        Me.opt6a.Location = New System.Drawing.Point(8, 3)
        Me.opt6a.Name = "opt6a"
        Me.opt6a.Size = New System.Drawing.Size(14, 14)
        Me.opt6a.TabIndex = 0
        Me.opt6a.TabStop = True
        '
        'opt6o
        '
        Me.opt6o.BackColor = System.Drawing.Color.Transparent
        Me.opt6o.Location = New System.Drawing.Point(37, 3)
        Me.opt6o.Name = "opt6o"
        Me.opt6o.Size = New System.Drawing.Size(15, 15)
        Me.opt6o.TabIndex = 1
        Me.opt6o.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(38, 124)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(466, 20)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = " AND   OR             Field:                                  From:                                      To:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbFrom6
        '
        Me.cmbFrom6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance6.BackColor = System.Drawing.Color.White
        Me.cmbFrom6.Appearance = Appearance6
        Me.cmbFrom6.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbFrom6.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFrom6.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbFrom6.Enabled = False
        Me.cmbFrom6.Location = New System.Drawing.Point(236, 246)
        Me.cmbFrom6.Name = "cmbFrom6"
        Me.cmbFrom6.Size = New System.Drawing.Size(130, 20)
        Me.cmbFrom6.TabIndex = 35
        '
        'cmbFrom5
        '
        Me.cmbFrom5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance7.BackColor = System.Drawing.Color.White
        Me.cmbFrom5.Appearance = Appearance7
        Me.cmbFrom5.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbFrom5.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFrom5.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbFrom5.Enabled = False
        Me.cmbFrom5.Location = New System.Drawing.Point(236, 214)
        Me.cmbFrom5.Name = "cmbFrom5"
        Me.cmbFrom5.Size = New System.Drawing.Size(130, 20)
        Me.cmbFrom5.TabIndex = 30
        '
        'cmbFrom4
        '
        Me.cmbFrom4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance8.BackColor = System.Drawing.Color.White
        Me.cmbFrom4.Appearance = Appearance8
        Me.cmbFrom4.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbFrom4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFrom4.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbFrom4.Enabled = False
        Me.cmbFrom4.Location = New System.Drawing.Point(236, 184)
        Me.cmbFrom4.Name = "cmbFrom4"
        Me.cmbFrom4.Size = New System.Drawing.Size(130, 20)
        Me.cmbFrom4.TabIndex = 25
        '
        'cmbFrom3
        '
        Me.cmbFrom3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance9.BackColor = System.Drawing.Color.White
        Me.cmbFrom3.Appearance = Appearance9
        Me.cmbFrom3.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbFrom3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFrom3.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbFrom3.Enabled = False
        Me.cmbFrom3.Location = New System.Drawing.Point(236, 152)
        Me.cmbFrom3.Name = "cmbFrom3"
        Me.cmbFrom3.Size = New System.Drawing.Size(130, 20)
        Me.cmbFrom3.TabIndex = 20
        '
        'cmbTo4
        '
        Me.cmbTo4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance10.BackColor = System.Drawing.Color.White
        Me.cmbTo4.Appearance = Appearance10
        Me.cmbTo4.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbTo4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTo4.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbTo4.Enabled = False
        Me.cmbTo4.Location = New System.Drawing.Point(374, 184)
        Me.cmbTo4.Name = "cmbTo4"
        Me.cmbTo4.Size = New System.Drawing.Size(130, 20)
        Me.cmbTo4.TabIndex = 26
        '
        'cmbTo6
        '
        Me.cmbTo6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance11.BackColor = System.Drawing.Color.White
        Me.cmbTo6.Appearance = Appearance11
        Me.cmbTo6.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbTo6.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTo6.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbTo6.Enabled = False
        Me.cmbTo6.Location = New System.Drawing.Point(374, 246)
        Me.cmbTo6.Name = "cmbTo6"
        Me.cmbTo6.Size = New System.Drawing.Size(130, 20)
        Me.cmbTo6.TabIndex = 36
        '
        'cmbTo5
        '
        Me.cmbTo5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance12.BackColor = System.Drawing.Color.White
        Me.cmbTo5.Appearance = Appearance12
        Me.cmbTo5.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbTo5.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTo5.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbTo5.Enabled = False
        Me.cmbTo5.Location = New System.Drawing.Point(374, 214)
        Me.cmbTo5.Name = "cmbTo5"
        Me.cmbTo5.Size = New System.Drawing.Size(130, 20)
        Me.cmbTo5.TabIndex = 31
        '
        'cmbTo3
        '
        Me.cmbTo3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance13.BackColor = System.Drawing.Color.White
        Me.cmbTo3.Appearance = Appearance13
        Me.cmbTo3.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbTo3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTo3.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbTo3.Enabled = False
        Me.cmbTo3.Location = New System.Drawing.Point(374, 152)
        Me.cmbTo3.Name = "cmbTo3"
        Me.cmbTo3.Size = New System.Drawing.Size(130, 20)
        Me.cmbTo3.TabIndex = 21
        '
        'cmbField1
        '
        Me.cmbField1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance14.BackColor = System.Drawing.Color.White
        Me.cmbField1.Appearance = Appearance14
        Me.cmbField1.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbField1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbField1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbField1.Location = New System.Drawing.Point(98, 50)
        Me.cmbField1.Name = "cmbField1"
        Me.cmbField1.Size = New System.Drawing.Size(126, 20)
        Me.cmbField1.TabIndex = 7
        '
        'chkAppend
        '
        Me.chkAppend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAppend.BackColor = System.Drawing.Color.Transparent
        Me.chkAppend.Checked = True
        Me.chkAppend.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAppend.Location = New System.Drawing.Point(19, 278)
        Me.chkAppend.Name = "chkAppend"
        Me.chkAppend.Size = New System.Drawing.Size(144, 16)
        Me.chkAppend.TabIndex = 39
        Me.chkAppend.Text = "Append to (E) &Query"
        Me.ToolTip1.SetToolTip(Me.chkAppend, "Add the Query Filter to Existing Filters")
        Me.chkAppend.UseVisualStyleBackColor = False
        '
        'optQSa
        '
        Me.optQSa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optQSa.BackColor = System.Drawing.Color.Transparent
        Me.optQSa.Checked = True
        Me.optQSa.Location = New System.Drawing.Point(19, 320)
        Me.optQSa.Name = "optQSa"
        Me.optQSa.Size = New System.Drawing.Size(55, 16)
        Me.optQSa.TabIndex = 37
        Me.optQSa.TabStop = True
        Me.optQSa.Text = "AND"
        Me.optQSa.UseVisualStyleBackColor = False
        '
        'optQSo
        '
        Me.optQSo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optQSo.BackColor = System.Drawing.Color.Transparent
        Me.optQSo.Location = New System.Drawing.Point(80, 320)
        Me.optQSo.Name = "optQSo"
        Me.optQSo.Size = New System.Drawing.Size(44, 16)
        Me.optQSo.TabIndex = 38
        Me.optQSo.Text = "OR"
        Me.optQSo.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(48, 301)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 16)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Query String :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UltraTabSharedControlsPage1_Fill_Panel
        '
        Me.UltraTabSharedControlsPage1_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.UltraTabSharedControlsPage1_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabSharedControlsPage1_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.UltraTabSharedControlsPage1_Fill_Panel.Name = "UltraTabSharedControlsPage1_Fill_Panel"
        Me.UltraTabSharedControlsPage1_Fill_Panel.Size = New System.Drawing.Size(516, 380)
        Me.UltraTabSharedControlsPage1_Fill_Panel.TabIndex = 0
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.GroupBox2)
        Me.UltraTabPageControl2.Controls.Add(Me.cmbPrinterName)
        Me.UltraTabPageControl2.Controls.Add(Me.Frame4)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(516, 380)
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.cmbFreq)
        Me.GroupBox2.Controls.Add(Me.cmbProcessOn)
        Me.GroupBox2.Controls.Add(Me.chkPreview)
        Me.GroupBox2.Controls.Add(Me.chkprint)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox2.Location = New System.Drawing.Point(4, 10)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(502, 82)
        Me.GroupBox2.TabIndex = 156
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Process"
        '
        'cmbFreq
        '
        Me.cmbFreq.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbFreq.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFreq.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Me.cmbFreq.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cmbFreq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFreq.Layouts.Add(UltraGridLayout1)
        Me.cmbFreq.Location = New System.Drawing.Point(128, 52)
        Me.cmbFreq.MaxDropDownItems = 15
        Me.cmbFreq.Name = "cmbFreq"
        Me.cmbFreq.Size = New System.Drawing.Size(128, 20)
        Me.cmbFreq.TabIndex = 1
        '
        'cmbProcessOn
        '
        Me.cmbProcessOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProcessOn.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.cmbProcessOn.Location = New System.Drawing.Point(128, 24)
        Me.cmbProcessOn.Name = "cmbProcessOn"
        Me.cmbProcessOn.Size = New System.Drawing.Size(128, 20)
        Me.cmbProcessOn.TabIndex = 0
        '
        'chkPreview
        '
        Me.chkPreview.BackColor = System.Drawing.Color.Transparent
        Me.chkPreview.Checked = True
        Me.chkPreview.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPreview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPreview.Location = New System.Drawing.Point(292, 24)
        Me.chkPreview.Name = "chkPreview"
        Me.chkPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPreview.Size = New System.Drawing.Size(144, 17)
        Me.chkPreview.TabIndex = 2
        Me.chkPreview.Text = "Preview on screen"
        Me.chkPreview.UseVisualStyleBackColor = False
        '
        'chkprint
        '
        Me.chkprint.BackColor = System.Drawing.Color.Transparent
        Me.chkprint.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkprint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkprint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkprint.Location = New System.Drawing.Point(292, 50)
        Me.chkprint.Name = "chkprint"
        Me.chkprint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkprint.Size = New System.Drawing.Size(192, 18)
        Me.chkprint.TabIndex = 3
        Me.chkprint.Text = "Print report to the Default Printer"
        Me.chkprint.UseVisualStyleBackColor = False
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(58, 28)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(67, 17)
        Me.Label17.TabIndex = 159
        Me.Label17.Text = "Process on :"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(74, 54)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(48, 17)
        Me.Label18.TabIndex = 158
        Me.Label18.Text = "Repeat :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbPrinterName
        '
        Me.cmbPrinterName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPrinterName.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbPrinterName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbPrinterName.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbPrinterName.Location = New System.Drawing.Point(-167, 160)
        Me.cmbPrinterName.Name = "cmbPrinterName"
        Me.cmbPrinterName.Size = New System.Drawing.Size(116, 20)
        Me.cmbPrinterName.TabIndex = 157
        Me.cmbPrinterName.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.cmbPrinterName.Visible = False
        '
        'Frame4
        '
        Me.Frame4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame4.BackColor = System.Drawing.Color.Transparent
        Me.Frame4.Controls.Add(Me.cmbEmpTitles)
        Me.Frame4.Controls.Add(Me.cmbClientGps)
        Me.Frame4.Controls.Add(Me.cmbEmpGps)
        Me.Frame4.Controls.Add(Me.txtEmailbody)
        Me.Frame4.Controls.Add(Me.txtEmailTitles)
        Me.Frame4.Controls.Add(Me.txtEmailClientGps)
        Me.Frame4.Controls.Add(Me.txtEmailEmpGps)
        Me.Frame4.Controls.Add(Me.txtEmailAddresses)
        Me.Frame4.Controls.Add(Me.Label11)
        Me.Frame4.Controls.Add(Me.Label16)
        Me.Frame4.Controls.Add(Me.chktitle)
        Me.Frame4.Controls.Add(Me.chkClientGps)
        Me.Frame4.Controls.Add(Me.chkEmpGps)
        Me.Frame4.Controls.Add(Me.chkEmail)
        Me.Frame4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Frame4.Location = New System.Drawing.Point(6, 96)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(502, 283)
        Me.Frame4.TabIndex = 158
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Email this memorized report to"
        '
        'cmbEmpTitles
        '
        Me.cmbEmpTitles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance15.BackColor = System.Drawing.Color.White
        Me.cmbEmpTitles.Appearance = Appearance15
        Me.cmbEmpTitles.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbEmpTitles.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEmpTitles.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbEmpTitles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEmpTitles.Location = New System.Drawing.Point(366, 104)
        Me.cmbEmpTitles.Name = "cmbEmpTitles"
        Me.cmbEmpTitles.Size = New System.Drawing.Size(128, 20)
        Me.cmbEmpTitles.TabIndex = 73
        '
        'cmbClientGps
        '
        Me.cmbClientGps.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance16.BackColor = System.Drawing.Color.White
        Me.cmbClientGps.Appearance = Appearance16
        Me.cmbClientGps.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbClientGps.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbClientGps.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbClientGps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbClientGps.Location = New System.Drawing.Point(366, 80)
        Me.cmbClientGps.Name = "cmbClientGps"
        Me.cmbClientGps.Size = New System.Drawing.Size(128, 20)
        Me.cmbClientGps.TabIndex = 70
        '
        'cmbEmpGps
        '
        Me.cmbEmpGps.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance17.BackColor = System.Drawing.Color.White
        Me.cmbEmpGps.Appearance = Appearance17
        Me.cmbEmpGps.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbEmpGps.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEmpGps.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbEmpGps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEmpGps.Location = New System.Drawing.Point(366, 56)
        Me.cmbEmpGps.Name = "cmbEmpGps"
        Me.cmbEmpGps.Size = New System.Drawing.Size(128, 20)
        Me.cmbEmpGps.TabIndex = 67
        '
        'txtEmailbody
        '
        Me.txtEmailbody.AcceptsReturn = True
        Me.txtEmailbody.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailbody.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmailbody.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmailbody.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailbody.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmailbody.Location = New System.Drawing.Point(8, 144)
        Me.txtEmailbody.MaxLength = 0
        Me.txtEmailbody.Multiline = True
        Me.txtEmailbody.Name = "txtEmailbody"
        Me.txtEmailbody.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmailbody.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEmailbody.Size = New System.Drawing.Size(482, 129)
        Me.txtEmailbody.TabIndex = 74
        '
        'txtEmailTitles
        '
        Me.txtEmailTitles.AcceptsReturn = True
        Me.txtEmailTitles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailTitles.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmailTitles.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmailTitles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailTitles.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmailTitles.Location = New System.Drawing.Point(128, 104)
        Me.txtEmailTitles.MaxLength = 0
        Me.txtEmailTitles.Name = "txtEmailTitles"
        Me.txtEmailTitles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmailTitles.Size = New System.Drawing.Size(229, 20)
        Me.txtEmailTitles.TabIndex = 72
        '
        'txtEmailClientGps
        '
        Me.txtEmailClientGps.AcceptsReturn = True
        Me.txtEmailClientGps.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailClientGps.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmailClientGps.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmailClientGps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailClientGps.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmailClientGps.Location = New System.Drawing.Point(128, 80)
        Me.txtEmailClientGps.MaxLength = 0
        Me.txtEmailClientGps.Name = "txtEmailClientGps"
        Me.txtEmailClientGps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmailClientGps.Size = New System.Drawing.Size(229, 20)
        Me.txtEmailClientGps.TabIndex = 69
        '
        'txtEmailEmpGps
        '
        Me.txtEmailEmpGps.AcceptsReturn = True
        Me.txtEmailEmpGps.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailEmpGps.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmailEmpGps.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmailEmpGps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailEmpGps.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmailEmpGps.Location = New System.Drawing.Point(128, 56)
        Me.txtEmailEmpGps.MaxLength = 0
        Me.txtEmailEmpGps.Name = "txtEmailEmpGps"
        Me.txtEmailEmpGps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmailEmpGps.Size = New System.Drawing.Size(229, 20)
        Me.txtEmailEmpGps.TabIndex = 66
        '
        'txtEmailAddresses
        '
        Me.txtEmailAddresses.AcceptsReturn = True
        Me.txtEmailAddresses.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailAddresses.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmailAddresses.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmailAddresses.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailAddresses.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmailAddresses.Location = New System.Drawing.Point(128, 30)
        Me.txtEmailAddresses.MaxLength = 0
        Me.txtEmailAddresses.Multiline = True
        Me.txtEmailAddresses.Name = "txtEmailAddresses"
        Me.txtEmailAddresses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmailAddresses.Size = New System.Drawing.Size(366, 20)
        Me.txtEmailAddresses.TabIndex = 64
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(10, 130)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(379, 17)
        Me.Label11.TabIndex = 121
        Me.Label11.Text = "The following text will appear in the body of the email sent."
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label16.Location = New System.Drawing.Point(248, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(252, 16)
        Me.Label16.TabIndex = 115
        Me.Label16.Text = "Separate multiple email addresses with a comma"
        '
        'chktitle
        '
        Me.chktitle.BackColor = System.Drawing.Color.Transparent
        Me.chktitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.chktitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chktitle.Location = New System.Drawing.Point(8, 104)
        Me.chktitle.Name = "chktitle"
        Me.chktitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chktitle.Size = New System.Drawing.Size(124, 17)
        Me.chktitle.TabIndex = 71
        Me.chktitle.Text = "Employees Titles"
        Me.chktitle.UseVisualStyleBackColor = False
        '
        'chkClientGps
        '
        Me.chkClientGps.BackColor = System.Drawing.Color.Transparent
        Me.chkClientGps.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkClientGps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkClientGps.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkClientGps.Location = New System.Drawing.Point(8, 80)
        Me.chkClientGps.Name = "chkClientGps"
        Me.chkClientGps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkClientGps.Size = New System.Drawing.Size(124, 17)
        Me.chkClientGps.TabIndex = 68
        Me.chkClientGps.Text = "Client Groups"
        Me.chkClientGps.UseVisualStyleBackColor = False
        '
        'chkEmpGps
        '
        Me.chkEmpGps.BackColor = System.Drawing.Color.Transparent
        Me.chkEmpGps.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEmpGps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmpGps.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpGps.Location = New System.Drawing.Point(8, 56)
        Me.chkEmpGps.Name = "chkEmpGps"
        Me.chkEmpGps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEmpGps.Size = New System.Drawing.Size(124, 17)
        Me.chkEmpGps.TabIndex = 65
        Me.chkEmpGps.Text = "Employees Groups"
        Me.chkEmpGps.UseVisualStyleBackColor = False
        '
        'chkEmail
        '
        Me.chkEmail.BackColor = System.Drawing.Color.Transparent
        Me.chkEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmail.Location = New System.Drawing.Point(8, 32)
        Me.chkEmail.Name = "chkEmail"
        Me.chkEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEmail.Size = New System.Drawing.Size(124, 17)
        Me.chkEmail.TabIndex = 63
        Me.chkEmail.Text = "Email addresses"
        Me.chkEmail.UseVisualStyleBackColor = False
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.FrameSelectSQLDB)
        Me.UltraTabPageControl3.Controls.Add(Me.FrameSelectACCDB)
        Me.UltraTabPageControl3.Controls.Add(Me.gpSelectDBType)
        Me.UltraTabPageControl3.Controls.Add(Me.UltraTabSharedControlsPage1_Fill_Panel)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(2, 21)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(516, 380)
        '
        'FrameSelectSQLDB
        '
        Me.FrameSelectSQLDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrameSelectSQLDB.BackColor = System.Drawing.Color.Transparent
        Me.FrameSelectSQLDB.Controls.Add(Me.chkUseWinAuth)
        Me.FrameSelectSQLDB.Controls.Add(Me.cmbSQLDB)
        Me.FrameSelectSQLDB.Controls.Add(Me.Label13)
        Me.FrameSelectSQLDB.Controls.Add(Me.txtSQLUserPwd)
        Me.FrameSelectSQLDB.Controls.Add(Me.txtDBSQLServerName)
        Me.FrameSelectSQLDB.Controls.Add(Me.Label12)
        Me.FrameSelectSQLDB.Controls.Add(Me.cmdApplySQLDB)
        Me.FrameSelectSQLDB.Controls.Add(Me.Label8)
        Me.FrameSelectSQLDB.Controls.Add(Me.Label10)
        Me.FrameSelectSQLDB.Controls.Add(Me.txtSQLUserID)
        Me.FrameSelectSQLDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameSelectSQLDB.ForeColor = System.Drawing.Color.RoyalBlue
        Me.FrameSelectSQLDB.Location = New System.Drawing.Point(6, 250)
        Me.FrameSelectSQLDB.Name = "FrameSelectSQLDB"
        Me.FrameSelectSQLDB.Size = New System.Drawing.Size(505, 122)
        Me.FrameSelectSQLDB.TabIndex = 5
        Me.FrameSelectSQLDB.TabStop = False
        Me.FrameSelectSQLDB.Text = "Select SQL Server Database"
        '
        'chkUseWinAuth
        '
        Me.chkUseWinAuth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseWinAuth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseWinAuth.Location = New System.Drawing.Point(110, 102)
        Me.chkUseWinAuth.Name = "chkUseWinAuth"
        Me.chkUseWinAuth.Size = New System.Drawing.Size(168, 16)
        Me.chkUseWinAuth.TabIndex = 177
        Me.chkUseWinAuth.Text = "Use Windows Authentication"
        '
        'cmbSQLDB
        '
        Me.cmbSQLDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSQLDB.ItemHeight = 13
        Me.cmbSQLDB.Location = New System.Drawing.Point(108, 74)
        Me.cmbSQLDB.Name = "cmbSQLDB"
        Me.cmbSQLDB.Size = New System.Drawing.Size(301, 21)
        Me.cmbSQLDB.TabIndex = 175
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(249, 49)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(59, 13)
        Me.Label13.TabIndex = 175
        Me.Label13.Text = "Password : "
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSQLUserPwd
        '
        Me.txtSQLUserPwd.AcceptsReturn = True
        Me.txtSQLUserPwd.BackColor = System.Drawing.SystemColors.Window
        Me.txtSQLUserPwd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSQLUserPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSQLUserPwd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSQLUserPwd.Location = New System.Drawing.Point(311, 46)
        Me.txtSQLUserPwd.MaxLength = 0
        Me.txtSQLUserPwd.Name = "txtSQLUserPwd"
        Me.txtSQLUserPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSQLUserPwd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSQLUserPwd.Size = New System.Drawing.Size(97, 20)
        Me.txtSQLUserPwd.TabIndex = 174
        '
        'txtDBSQLServerName
        '
        Me.txtDBSQLServerName.AcceptsReturn = True
        Me.txtDBSQLServerName.BackColor = System.Drawing.SystemColors.Window
        Me.txtDBSQLServerName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDBSQLServerName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDBSQLServerName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDBSQLServerName.Location = New System.Drawing.Point(108, 20)
        Me.txtDBSQLServerName.MaxLength = 0
        Me.txtDBSQLServerName.Name = "txtDBSQLServerName"
        Me.txtDBSQLServerName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDBSQLServerName.Size = New System.Drawing.Size(300, 20)
        Me.txtDBSQLServerName.TabIndex = 172
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(26, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(82, 17)
        Me.Label12.TabIndex = 173
        Me.Label12.Text = "Server Name : "
        '
        'cmdApplySQLDB
        '
        Me.cmdApplySQLDB.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdApplySQLDB.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdApplySQLDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApplySQLDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApplySQLDB.Image = CType(resources.GetObject("cmdApplySQLDB.Image"), System.Drawing.Image)
        Me.cmdApplySQLDB.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdApplySQLDB.Location = New System.Drawing.Point(445, 44)
        Me.cmdApplySQLDB.Name = "cmdApplySQLDB"
        Me.cmdApplySQLDB.Size = New System.Drawing.Size(50, 46)
        Me.cmdApplySQLDB.TabIndex = 176
        Me.cmdApplySQLDB.Text = "&Apply"
        Me.cmdApplySQLDB.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdApplySQLDB, "Apply database for the selected report.")
        Me.cmdApplySQLDB.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(52, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 170
        Me.Label8.Text = "User ID : "
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(11, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(98, 17)
        Me.Label10.TabIndex = 169
        Me.Label10.Text = "Database Name :"
        '
        'txtSQLUserID
        '
        Me.txtSQLUserID.AcceptsReturn = True
        Me.txtSQLUserID.BackColor = System.Drawing.SystemColors.Window
        Me.txtSQLUserID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSQLUserID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSQLUserID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSQLUserID.Location = New System.Drawing.Point(108, 47)
        Me.txtSQLUserID.MaxLength = 0
        Me.txtSQLUserID.Name = "txtSQLUserID"
        Me.txtSQLUserID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSQLUserID.Size = New System.Drawing.Size(112, 20)
        Me.txtSQLUserID.TabIndex = 173
        '
        'FrameSelectACCDB
        '
        Me.FrameSelectACCDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrameSelectACCDB.BackColor = System.Drawing.Color.Transparent
        Me.FrameSelectACCDB.Controls.Add(Me.ApplyAccess)
        Me.FrameSelectACCDB.Controls.Add(Me.txtPwd)
        Me.FrameSelectACCDB.Controls.Add(Me.cmdDBPath)
        Me.FrameSelectACCDB.Controls.Add(Me.txtDBName)
        Me.FrameSelectACCDB.Controls.Add(Me.Label19)
        Me.FrameSelectACCDB.Controls.Add(Me.Label15)
        Me.FrameSelectACCDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameSelectACCDB.ForeColor = System.Drawing.Color.RoyalBlue
        Me.FrameSelectACCDB.Location = New System.Drawing.Point(6, 122)
        Me.FrameSelectACCDB.Name = "FrameSelectACCDB"
        Me.FrameSelectACCDB.Size = New System.Drawing.Size(505, 122)
        Me.FrameSelectACCDB.TabIndex = 4
        Me.FrameSelectACCDB.TabStop = False
        Me.FrameSelectACCDB.Text = "Select Access DataFile"
        '
        'ApplyAccess
        '
        Me.ApplyAccess.BackColor = System.Drawing.Color.AliceBlue
        Me.ApplyAccess.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ApplyAccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplyAccess.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ApplyAccess.Image = CType(resources.GetObject("ApplyAccess.Image"), System.Drawing.Image)
        Me.ApplyAccess.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ApplyAccess.Location = New System.Drawing.Point(445, 41)
        Me.ApplyAccess.Name = "ApplyAccess"
        Me.ApplyAccess.Size = New System.Drawing.Size(50, 46)
        Me.ApplyAccess.TabIndex = 171
        Me.ApplyAccess.Text = "Appl&y"
        Me.ApplyAccess.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.ApplyAccess, "Apply database for the selected report.")
        Me.ApplyAccess.UseVisualStyleBackColor = False
        '
        'txtPwd
        '
        Me.txtPwd.AcceptsReturn = True
        Me.txtPwd.BackColor = System.Drawing.SystemColors.Window
        Me.txtPwd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPwd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPwd.Location = New System.Drawing.Point(108, 74)
        Me.txtPwd.MaxLength = 0
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPwd.Size = New System.Drawing.Size(301, 20)
        Me.txtPwd.TabIndex = 3
        '
        'cmdDBPath
        '
        Me.cmdDBPath.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdDBPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDBPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDBPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDBPath.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDBPath.Location = New System.Drawing.Point(413, 41)
        Me.cmdDBPath.Name = "cmdDBPath"
        Me.cmdDBPath.Size = New System.Drawing.Size(24, 20)
        Me.cmdDBPath.TabIndex = 4
        Me.cmdDBPath.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdDBPath, "Pick database for the selected report.")
        Me.cmdDBPath.UseVisualStyleBackColor = False
        '
        'txtDBName
        '
        Me.txtDBName.AcceptsReturn = True
        Me.txtDBName.BackColor = System.Drawing.SystemColors.Window
        Me.txtDBName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDBName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDBName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDBName.Location = New System.Drawing.Point(107, 43)
        Me.txtDBName.MaxLength = 0
        Me.txtDBName.Name = "txtDBName"
        Me.txtDBName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDBName.Size = New System.Drawing.Size(302, 20)
        Me.txtDBName.TabIndex = 2
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(43, 78)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(65, 13)
        Me.Label19.TabIndex = 170
        Me.Label19.Text = "Password : "
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(21, 46)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(87, 17)
        Me.Label15.TabIndex = 169
        Me.Label15.Text = "DataFile Name : "
        '
        'gpSelectDBType
        '
        Me.gpSelectDBType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpSelectDBType.BackColor = System.Drawing.Color.Transparent
        Me.gpSelectDBType.Controls.Add(Me.rbUseBQAccessDB)
        Me.gpSelectDBType.Controls.Add(Me.rbUseSQLDB)
        Me.gpSelectDBType.Controls.Add(Me.rbUseAccessDB)
        Me.gpSelectDBType.Controls.Add(Me.rbUseBQSQLDB)
        Me.gpSelectDBType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gpSelectDBType.ForeColor = System.Drawing.Color.RoyalBlue
        Me.gpSelectDBType.Location = New System.Drawing.Point(6, 12)
        Me.gpSelectDBType.Name = "gpSelectDBType"
        Me.gpSelectDBType.Size = New System.Drawing.Size(505, 106)
        Me.gpSelectDBType.TabIndex = 3
        Me.gpSelectDBType.TabStop = False
        Me.gpSelectDBType.Text = "Database Type"
        '
        'rbUseBQAccessDB
        '
        Me.rbUseBQAccessDB.Checked = True
        Me.rbUseBQAccessDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUseBQAccessDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbUseBQAccessDB.Location = New System.Drawing.Point(107, 32)
        Me.rbUseBQAccessDB.Name = "rbUseBQAccessDB"
        Me.rbUseBQAccessDB.Size = New System.Drawing.Size(138, 16)
        Me.rbUseBQAccessDB.TabIndex = 0
        Me.rbUseBQAccessDB.TabStop = True
        Me.rbUseBQAccessDB.Text = "VelroVio Standard"
        '
        'rbUseSQLDB
        '
        Me.rbUseSQLDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUseSQLDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbUseSQLDB.Location = New System.Drawing.Point(304, 64)
        Me.rbUseSQLDB.Name = "rbUseSQLDB"
        Me.rbUseSQLDB.Size = New System.Drawing.Size(118, 16)
        Me.rbUseSQLDB.TabIndex = 3
        Me.rbUseSQLDB.Text = "Other SQL Server"
        '
        'rbUseAccessDB
        '
        Me.rbUseAccessDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUseAccessDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbUseAccessDB.Location = New System.Drawing.Point(304, 32)
        Me.rbUseAccessDB.Name = "rbUseAccessDB"
        Me.rbUseAccessDB.Size = New System.Drawing.Size(140, 16)
        Me.rbUseAccessDB.TabIndex = 2
        Me.rbUseAccessDB.Text = "Other Access"
        '
        'rbUseBQSQLDB
        '
        Me.rbUseBQSQLDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUseBQSQLDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbUseBQSQLDB.Location = New System.Drawing.Point(107, 64)
        Me.rbUseBQSQLDB.Name = "rbUseBQSQLDB"
        Me.rbUseBQSQLDB.Size = New System.Drawing.Size(134, 16)
        Me.rbUseBQSQLDB.TabIndex = 1
        Me.rbUseBQSQLDB.Text = "VelroVio SQL Server"
        '
        'chkQueryAutomate
        '
        Me.chkQueryAutomate.BackColor = System.Drawing.Color.Transparent
        Me.chkQueryAutomate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkQueryAutomate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkQueryAutomate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkQueryAutomate.Location = New System.Drawing.Point(260, 34)
        Me.chkQueryAutomate.Name = "chkQueryAutomate"
        Me.chkQueryAutomate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkQueryAutomate.Size = New System.Drawing.Size(199, 22)
        Me.chkQueryAutomate.TabIndex = 1
        Me.chkQueryAutomate.Text = "&Auto run this memorized report"
        Me.chkQueryAutomate.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(1, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Load:"
        '
        'cmbQueryName
        '
        Appearance18.BackColor = System.Drawing.Color.White
        Me.cmbQueryName.Appearance = Appearance18
        Me.cmbQueryName.BorderStyle = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.cmbQueryName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbQueryName.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbQueryName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbQueryName.Location = New System.Drawing.Point(35, 36)
        Me.cmbQueryName.Name = "cmbQueryName"
        Me.cmbQueryName.Size = New System.Drawing.Size(219, 20)
        Me.cmbQueryName.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbQueryName, "Load memorized report")
        '
        'lblClearAutoRunSetting
        '
        Me.lblClearAutoRunSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblClearAutoRunSetting.BackColor = System.Drawing.Color.Transparent
        Me.lblClearAutoRunSetting.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblClearAutoRunSetting.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClearAutoRunSetting.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblClearAutoRunSetting.Location = New System.Drawing.Point(4, 477)
        Me.lblClearAutoRunSetting.Name = "lblClearAutoRunSetting"
        Me.lblClearAutoRunSetting.Size = New System.Drawing.Size(292, 16)
        Me.lblClearAutoRunSetting.TabIndex = 80
        Me.lblClearAutoRunSetting.Tag = ""
        Me.lblClearAutoRunSetting.Text = "Click here to clear recent Auto Run report Setting..."
        Me.lblClearAutoRunSetting.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblClearAutoRunSetting, resources.GetString("lblClearAutoRunSetting.ToolTip"))
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowse.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse.ForeColor = System.Drawing.Color.RoyalBlue
        Me.cmdBrowse.Image = CType(resources.GetObject("cmdBrowse.Image"), System.Drawing.Image)
        Me.cmdBrowse.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBrowse.Location = New System.Drawing.Point(3, 446)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(198, 28)
        Me.cmdBrowse.TabIndex = 2
        Me.cmdBrowse.Text = "Load Reports  ..."
        Me.ToolTip1.SetToolTip(Me.cmdBrowse, "Load Reports from a different Folder..")
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'OleDbDataAdapter1
        '
        Me.OleDbDataAdapter1.DeleteCommand = Me.OleDbDeleteCommand1
        Me.OleDbDataAdapter1.InsertCommand = Me.OleDbInsertCommand1
        Me.OleDbDataAdapter1.SelectCommand = Me.OleDbSelectCommand1
        Me.OleDbDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {DataTableMapping1})
        Me.OleDbDataAdapter1.UpdateCommand = Me.OleDbUpdateCommand1
        '
        'OleDbDeleteCommand1
        '
        Me.OleDbDeleteCommand1.CommandText = resources.GetString("OleDbDeleteCommand1.CommandText")
        OleDbDeleteCommand1_Parameters(0) = New System.Data.OleDb.OleDbParameter("Original_QueryID", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryID", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(1) = New System.Data.OleDb.OleDbParameter("Original_DBName", System.Data.OleDb.OleDbType.VarWChar, 195, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DBName", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(2) = New System.Data.OleDb.OleDbParameter("Original_DBName1", System.Data.OleDb.OleDbType.VarWChar, 195, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DBName", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(3) = New System.Data.OleDb.OleDbParameter("Original_DBPwd", System.Data.OleDb.OleDbType.VarWChar, 95, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DBPwd", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(4) = New System.Data.OleDb.OleDbParameter("Original_DBPwd1", System.Data.OleDb.OleDbType.VarWChar, 95, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DBPwd", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(5) = New System.Data.OleDb.OleDbParameter("Original_IsBQDB", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "IsBQDB", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(6) = New System.Data.OleDb.OleDbParameter("Original_IsBQDB1", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "IsBQDB", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(7) = New System.Data.OleDb.OleDbParameter("Original_Q1And", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1And", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(8) = New System.Data.OleDb.OleDbParameter("Original_Q1Field", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(9) = New System.Data.OleDb.OleDbParameter("Original_Q1Field1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(10) = New System.Data.OleDb.OleDbParameter("Original_Q1From", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1From", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(11) = New System.Data.OleDb.OleDbParameter("Original_Q1From1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1From", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(12) = New System.Data.OleDb.OleDbParameter("Original_Q1On", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1On", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(13) = New System.Data.OleDb.OleDbParameter("Original_Q1RangeOn", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1RangeOn", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(14) = New System.Data.OleDb.OleDbParameter("Original_Q1RangeOn1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1RangeOn", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(15) = New System.Data.OleDb.OleDbParameter("Original_Q1RangeType", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1RangeType", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(16) = New System.Data.OleDb.OleDbParameter("Original_Q1RangeType1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1RangeType", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(17) = New System.Data.OleDb.OleDbParameter("Original_Q1To", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1To", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(18) = New System.Data.OleDb.OleDbParameter("Original_Q1To1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1To", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(19) = New System.Data.OleDb.OleDbParameter("Original_Q2And", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2And", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(20) = New System.Data.OleDb.OleDbParameter("Original_Q2Field", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(21) = New System.Data.OleDb.OleDbParameter("Original_Q2Field1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(22) = New System.Data.OleDb.OleDbParameter("Original_Q2From", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2From", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(23) = New System.Data.OleDb.OleDbParameter("Original_Q2From1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2From", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(24) = New System.Data.OleDb.OleDbParameter("Original_Q2On", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2On", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(25) = New System.Data.OleDb.OleDbParameter("Original_Q2RangeOn", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2RangeOn", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(26) = New System.Data.OleDb.OleDbParameter("Original_Q2RangeOn1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2RangeOn", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(27) = New System.Data.OleDb.OleDbParameter("Original_Q2RangeType", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2RangeType", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(28) = New System.Data.OleDb.OleDbParameter("Original_Q2RangeType1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2RangeType", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(29) = New System.Data.OleDb.OleDbParameter("Original_Q2To", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2To", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(30) = New System.Data.OleDb.OleDbParameter("Original_Q2To1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2To", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(31) = New System.Data.OleDb.OleDbParameter("Original_Q3And", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3And", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(32) = New System.Data.OleDb.OleDbParameter("Original_Q3Field", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(33) = New System.Data.OleDb.OleDbParameter("Original_Q3Field1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(34) = New System.Data.OleDb.OleDbParameter("Original_Q3From", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3From", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(35) = New System.Data.OleDb.OleDbParameter("Original_Q3From1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3From", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(36) = New System.Data.OleDb.OleDbParameter("Original_Q3On", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3On", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(37) = New System.Data.OleDb.OleDbParameter("Original_Q3To", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3To", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(38) = New System.Data.OleDb.OleDbParameter("Original_Q3To1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3To", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(39) = New System.Data.OleDb.OleDbParameter("Original_Q4And", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4And", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(40) = New System.Data.OleDb.OleDbParameter("Original_Q4Field", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(41) = New System.Data.OleDb.OleDbParameter("Original_Q4Field1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(42) = New System.Data.OleDb.OleDbParameter("Original_Q4From", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4From", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(43) = New System.Data.OleDb.OleDbParameter("Original_Q4From1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4From", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(44) = New System.Data.OleDb.OleDbParameter("Original_Q4On", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4On", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(45) = New System.Data.OleDb.OleDbParameter("Original_Q4To", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4To", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(46) = New System.Data.OleDb.OleDbParameter("Original_Q4To1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4To", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(47) = New System.Data.OleDb.OleDbParameter("Original_Q5And", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5And", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(48) = New System.Data.OleDb.OleDbParameter("Original_Q5Field", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(49) = New System.Data.OleDb.OleDbParameter("Original_Q5Field1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(50) = New System.Data.OleDb.OleDbParameter("Original_Q5From", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5From", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(51) = New System.Data.OleDb.OleDbParameter("Original_Q5From1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5From", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(52) = New System.Data.OleDb.OleDbParameter("Original_Q5On", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5On", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(53) = New System.Data.OleDb.OleDbParameter("Original_Q5To", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5To", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(54) = New System.Data.OleDb.OleDbParameter("Original_Q5To1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5To", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(55) = New System.Data.OleDb.OleDbParameter("Original_Q6And", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6And", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(56) = New System.Data.OleDb.OleDbParameter("Original_Q6Field", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(57) = New System.Data.OleDb.OleDbParameter("Original_Q6Field1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(58) = New System.Data.OleDb.OleDbParameter("Original_Q6From", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6From", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(59) = New System.Data.OleDb.OleDbParameter("Original_Q6From1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6From", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(60) = New System.Data.OleDb.OleDbParameter("Original_Q6On", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6On", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(61) = New System.Data.OleDb.OleDbParameter("Original_Q6To", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6To", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(62) = New System.Data.OleDb.OleDbParameter("Original_Q6To1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6To", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(63) = New System.Data.OleDb.OleDbParameter("Original_QSAnd", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QSAnd", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(64) = New System.Data.OleDb.OleDbParameter("Original_QSon", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QSon", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(65) = New System.Data.OleDb.OleDbParameter("Original_QueryAppend", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryAppend", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(66) = New System.Data.OleDb.OleDbParameter("Original_QueryAutomate", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryAutomate", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(67) = New System.Data.OleDb.OleDbParameter("Original_QueryName", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryName", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(68) = New System.Data.OleDb.OleDbParameter("Original_QueryName1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryName", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(69) = New System.Data.OleDb.OleDbParameter("Original_QueryReportName", System.Data.OleDb.OleDbType.VarWChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryReportName", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(70) = New System.Data.OleDb.OleDbParameter("Original_QueryReportName1", System.Data.OleDb.OleDbType.VarWChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryReportName", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(71) = New System.Data.OleDb.OleDbParameter("Original_QueryReportpath", System.Data.OleDb.OleDbType.VarWChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryReportpath", System.Data.DataRowVersion.Original, Nothing)
        OleDbDeleteCommand1_Parameters(72) = New System.Data.OleDb.OleDbParameter("Original_QueryReportpath1", System.Data.OleDb.OleDbType.VarWChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryReportpath", System.Data.DataRowVersion.Original, Nothing)
        Me.OleDbDeleteCommand1.Parameters.AddRange(OleDbDeleteCommand1_Parameters)
        '
        'OleDbInsertCommand1
        '
        Me.OleDbInsertCommand1.CommandText = resources.GetString("OleDbInsertCommand1.CommandText")
        OleDbInsertCommand1_Parameters(0) = New System.Data.OleDb.OleDbParameter("DBSQLServerName", System.Data.OleDb.OleDbType.VarWChar, 50, "DBSQLServerName")
        OleDbInsertCommand1_Parameters(1) = New System.Data.OleDb.OleDbParameter("DBSQLUserID", System.Data.OleDb.OleDbType.VarWChar, 50, "DBSQLUserID")
        OleDbInsertCommand1_Parameters(2) = New System.Data.OleDb.OleDbParameter("DBName", System.Data.OleDb.OleDbType.VarWChar, 195, "DBName")
        OleDbInsertCommand1_Parameters(3) = New System.Data.OleDb.OleDbParameter("DBPwd", System.Data.OleDb.OleDbType.VarWChar, 95, "DBPwd")
        OleDbInsertCommand1_Parameters(4) = New System.Data.OleDb.OleDbParameter("IsBQDB", System.Data.OleDb.OleDbType.SmallInt, 0, "IsBQDB")
        OleDbInsertCommand1_Parameters(5) = New System.Data.OleDb.OleDbParameter("Q1And", System.Data.OleDb.OleDbType.[Boolean], 2, "Q1And")
        OleDbInsertCommand1_Parameters(6) = New System.Data.OleDb.OleDbParameter("Q1Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1Field")
        OleDbInsertCommand1_Parameters(7) = New System.Data.OleDb.OleDbParameter("Q1From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1From")
        OleDbInsertCommand1_Parameters(8) = New System.Data.OleDb.OleDbParameter("Q1On", System.Data.OleDb.OleDbType.[Boolean], 2, "Q1On")
        OleDbInsertCommand1_Parameters(9) = New System.Data.OleDb.OleDbParameter("Q1RangeOn", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1RangeOn")
        OleDbInsertCommand1_Parameters(10) = New System.Data.OleDb.OleDbParameter("Q1RangeType", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1RangeType")
        OleDbInsertCommand1_Parameters(11) = New System.Data.OleDb.OleDbParameter("Q1To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1To")
        OleDbInsertCommand1_Parameters(12) = New System.Data.OleDb.OleDbParameter("Q2And", System.Data.OleDb.OleDbType.[Boolean], 2, "Q2And")
        OleDbInsertCommand1_Parameters(13) = New System.Data.OleDb.OleDbParameter("Q2Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2Field")
        OleDbInsertCommand1_Parameters(14) = New System.Data.OleDb.OleDbParameter("Q2From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2From")
        OleDbInsertCommand1_Parameters(15) = New System.Data.OleDb.OleDbParameter("Q2On", System.Data.OleDb.OleDbType.[Boolean], 2, "Q2On")
        OleDbInsertCommand1_Parameters(16) = New System.Data.OleDb.OleDbParameter("Q2RangeOn", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2RangeOn")
        OleDbInsertCommand1_Parameters(17) = New System.Data.OleDb.OleDbParameter("Q2RangeType", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2RangeType")
        OleDbInsertCommand1_Parameters(18) = New System.Data.OleDb.OleDbParameter("Q2To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2To")
        OleDbInsertCommand1_Parameters(19) = New System.Data.OleDb.OleDbParameter("Q3And", System.Data.OleDb.OleDbType.[Boolean], 2, "Q3And")
        OleDbInsertCommand1_Parameters(20) = New System.Data.OleDb.OleDbParameter("Q3Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q3Field")
        OleDbInsertCommand1_Parameters(21) = New System.Data.OleDb.OleDbParameter("Q3From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q3From")
        OleDbInsertCommand1_Parameters(22) = New System.Data.OleDb.OleDbParameter("Q3On", System.Data.OleDb.OleDbType.[Boolean], 2, "Q3On")
        OleDbInsertCommand1_Parameters(23) = New System.Data.OleDb.OleDbParameter("Q3To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q3To")
        OleDbInsertCommand1_Parameters(24) = New System.Data.OleDb.OleDbParameter("Q4And", System.Data.OleDb.OleDbType.[Boolean], 2, "Q4And")
        OleDbInsertCommand1_Parameters(25) = New System.Data.OleDb.OleDbParameter("Q4Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q4Field")
        OleDbInsertCommand1_Parameters(26) = New System.Data.OleDb.OleDbParameter("Q4From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q4From")
        OleDbInsertCommand1_Parameters(27) = New System.Data.OleDb.OleDbParameter("Q4On", System.Data.OleDb.OleDbType.[Boolean], 2, "Q4On")
        OleDbInsertCommand1_Parameters(28) = New System.Data.OleDb.OleDbParameter("Q4To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q4To")
        OleDbInsertCommand1_Parameters(29) = New System.Data.OleDb.OleDbParameter("Q5And", System.Data.OleDb.OleDbType.[Boolean], 2, "Q5And")
        OleDbInsertCommand1_Parameters(30) = New System.Data.OleDb.OleDbParameter("Q5Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q5Field")
        OleDbInsertCommand1_Parameters(31) = New System.Data.OleDb.OleDbParameter("Q5From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q5From")
        OleDbInsertCommand1_Parameters(32) = New System.Data.OleDb.OleDbParameter("Q5On", System.Data.OleDb.OleDbType.[Boolean], 2, "Q5On")
        OleDbInsertCommand1_Parameters(33) = New System.Data.OleDb.OleDbParameter("Q5To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q5To")
        OleDbInsertCommand1_Parameters(34) = New System.Data.OleDb.OleDbParameter("Q6And", System.Data.OleDb.OleDbType.[Boolean], 2, "Q6And")
        OleDbInsertCommand1_Parameters(35) = New System.Data.OleDb.OleDbParameter("Q6Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q6Field")
        OleDbInsertCommand1_Parameters(36) = New System.Data.OleDb.OleDbParameter("Q6From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q6From")
        OleDbInsertCommand1_Parameters(37) = New System.Data.OleDb.OleDbParameter("Q6On", System.Data.OleDb.OleDbType.[Boolean], 2, "Q6On")
        OleDbInsertCommand1_Parameters(38) = New System.Data.OleDb.OleDbParameter("Q6To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q6To")
        OleDbInsertCommand1_Parameters(39) = New System.Data.OleDb.OleDbParameter("QSAnd", System.Data.OleDb.OleDbType.[Boolean], 2, "QSAnd")
        OleDbInsertCommand1_Parameters(40) = New System.Data.OleDb.OleDbParameter("QSon", System.Data.OleDb.OleDbType.[Boolean], 2, "QSon")
        OleDbInsertCommand1_Parameters(41) = New System.Data.OleDb.OleDbParameter("QueryAppend", System.Data.OleDb.OleDbType.[Boolean], 2, "QueryAppend")
        OleDbInsertCommand1_Parameters(42) = New System.Data.OleDb.OleDbParameter("QueryAutomate", System.Data.OleDb.OleDbType.[Boolean], 2, "QueryAutomate")
        OleDbInsertCommand1_Parameters(43) = New System.Data.OleDb.OleDbParameter("QueryName", System.Data.OleDb.OleDbType.VarWChar, 50, "QueryName")
        OleDbInsertCommand1_Parameters(44) = New System.Data.OleDb.OleDbParameter("QueryReportName", System.Data.OleDb.OleDbType.VarWChar, 100, "QueryReportName")
        OleDbInsertCommand1_Parameters(45) = New System.Data.OleDb.OleDbParameter("QueryReportpath", System.Data.OleDb.OleDbType.VarWChar, 100, "QueryReportpath")
        OleDbInsertCommand1_Parameters(46) = New System.Data.OleDb.OleDbParameter("QueryString", System.Data.OleDb.OleDbType.VarWChar, 0, "QueryString")
        Me.OleDbInsertCommand1.Parameters.AddRange(OleDbInsertCommand1_Parameters)
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = resources.GetString("OleDbSelectCommand1.CommandText")
        '
        'OleDbUpdateCommand1
        '
        Me.OleDbUpdateCommand1.CommandText = resources.GetString("OleDbUpdateCommand1.CommandText")
        OleDbUpdateCommand1_Parameters(0) = New System.Data.OleDb.OleDbParameter("DBSQLServerName", System.Data.OleDb.OleDbType.VarWChar, 50, "DBSQLServerName")
        OleDbUpdateCommand1_Parameters(1) = New System.Data.OleDb.OleDbParameter("DBSQLUserID", System.Data.OleDb.OleDbType.VarWChar, 50, "DBSQLUserID")
        OleDbUpdateCommand1_Parameters(2) = New System.Data.OleDb.OleDbParameter("DBName", System.Data.OleDb.OleDbType.VarWChar, 195, "DBName")
        OleDbUpdateCommand1_Parameters(3) = New System.Data.OleDb.OleDbParameter("DBPwd", System.Data.OleDb.OleDbType.VarWChar, 95, "DBPwd")
        OleDbUpdateCommand1_Parameters(4) = New System.Data.OleDb.OleDbParameter("IsBQDB", System.Data.OleDb.OleDbType.SmallInt, 0, "IsBQDB")
        OleDbUpdateCommand1_Parameters(5) = New System.Data.OleDb.OleDbParameter("Q1And", System.Data.OleDb.OleDbType.[Boolean], 2, "Q1And")
        OleDbUpdateCommand1_Parameters(6) = New System.Data.OleDb.OleDbParameter("Q1Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1Field")
        OleDbUpdateCommand1_Parameters(7) = New System.Data.OleDb.OleDbParameter("Q1From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1From")
        OleDbUpdateCommand1_Parameters(8) = New System.Data.OleDb.OleDbParameter("Q1On", System.Data.OleDb.OleDbType.[Boolean], 2, "Q1On")
        OleDbUpdateCommand1_Parameters(9) = New System.Data.OleDb.OleDbParameter("Q1RangeOn", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1RangeOn")
        OleDbUpdateCommand1_Parameters(10) = New System.Data.OleDb.OleDbParameter("Q1RangeType", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1RangeType")
        OleDbUpdateCommand1_Parameters(11) = New System.Data.OleDb.OleDbParameter("Q1To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1To")
        OleDbUpdateCommand1_Parameters(12) = New System.Data.OleDb.OleDbParameter("Q2And", System.Data.OleDb.OleDbType.[Boolean], 2, "Q2And")
        OleDbUpdateCommand1_Parameters(13) = New System.Data.OleDb.OleDbParameter("Q2Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2Field")
        OleDbUpdateCommand1_Parameters(14) = New System.Data.OleDb.OleDbParameter("Q2From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2From")
        OleDbUpdateCommand1_Parameters(15) = New System.Data.OleDb.OleDbParameter("Q2On", System.Data.OleDb.OleDbType.[Boolean], 2, "Q2On")
        OleDbUpdateCommand1_Parameters(16) = New System.Data.OleDb.OleDbParameter("Q2RangeOn", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2RangeOn")
        OleDbUpdateCommand1_Parameters(17) = New System.Data.OleDb.OleDbParameter("Q2RangeType", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2RangeType")
        OleDbUpdateCommand1_Parameters(18) = New System.Data.OleDb.OleDbParameter("Q2To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2To")
        OleDbUpdateCommand1_Parameters(19) = New System.Data.OleDb.OleDbParameter("Q3And", System.Data.OleDb.OleDbType.[Boolean], 2, "Q3And")
        OleDbUpdateCommand1_Parameters(20) = New System.Data.OleDb.OleDbParameter("Q3Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q3Field")
        OleDbUpdateCommand1_Parameters(21) = New System.Data.OleDb.OleDbParameter("Q3From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q3From")
        OleDbUpdateCommand1_Parameters(22) = New System.Data.OleDb.OleDbParameter("Q3On", System.Data.OleDb.OleDbType.[Boolean], 2, "Q3On")
        OleDbUpdateCommand1_Parameters(23) = New System.Data.OleDb.OleDbParameter("Q3To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q3To")
        OleDbUpdateCommand1_Parameters(24) = New System.Data.OleDb.OleDbParameter("Q4And", System.Data.OleDb.OleDbType.[Boolean], 2, "Q4And")
        OleDbUpdateCommand1_Parameters(25) = New System.Data.OleDb.OleDbParameter("Q4Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q4Field")
        OleDbUpdateCommand1_Parameters(26) = New System.Data.OleDb.OleDbParameter("Q4From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q4From")
        OleDbUpdateCommand1_Parameters(27) = New System.Data.OleDb.OleDbParameter("Q4On", System.Data.OleDb.OleDbType.[Boolean], 2, "Q4On")
        OleDbUpdateCommand1_Parameters(28) = New System.Data.OleDb.OleDbParameter("Q4To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q4To")
        OleDbUpdateCommand1_Parameters(29) = New System.Data.OleDb.OleDbParameter("Q5And", System.Data.OleDb.OleDbType.[Boolean], 2, "Q5And")
        OleDbUpdateCommand1_Parameters(30) = New System.Data.OleDb.OleDbParameter("Q5Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q5Field")
        OleDbUpdateCommand1_Parameters(31) = New System.Data.OleDb.OleDbParameter("Q5From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q5From")
        OleDbUpdateCommand1_Parameters(32) = New System.Data.OleDb.OleDbParameter("Q5On", System.Data.OleDb.OleDbType.[Boolean], 2, "Q5On")
        OleDbUpdateCommand1_Parameters(33) = New System.Data.OleDb.OleDbParameter("Q5To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q5To")
        OleDbUpdateCommand1_Parameters(34) = New System.Data.OleDb.OleDbParameter("Q6And", System.Data.OleDb.OleDbType.[Boolean], 2, "Q6And")
        OleDbUpdateCommand1_Parameters(35) = New System.Data.OleDb.OleDbParameter("Q6Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q6Field")
        OleDbUpdateCommand1_Parameters(36) = New System.Data.OleDb.OleDbParameter("Q6From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q6From")
        OleDbUpdateCommand1_Parameters(37) = New System.Data.OleDb.OleDbParameter("Q6On", System.Data.OleDb.OleDbType.[Boolean], 2, "Q6On")
        OleDbUpdateCommand1_Parameters(38) = New System.Data.OleDb.OleDbParameter("Q6To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q6To")
        OleDbUpdateCommand1_Parameters(39) = New System.Data.OleDb.OleDbParameter("QSAnd", System.Data.OleDb.OleDbType.[Boolean], 2, "QSAnd")
        OleDbUpdateCommand1_Parameters(40) = New System.Data.OleDb.OleDbParameter("QSon", System.Data.OleDb.OleDbType.[Boolean], 2, "QSon")
        OleDbUpdateCommand1_Parameters(41) = New System.Data.OleDb.OleDbParameter("QueryAppend", System.Data.OleDb.OleDbType.[Boolean], 2, "QueryAppend")
        OleDbUpdateCommand1_Parameters(42) = New System.Data.OleDb.OleDbParameter("QueryAutomate", System.Data.OleDb.OleDbType.[Boolean], 2, "QueryAutomate")
        OleDbUpdateCommand1_Parameters(43) = New System.Data.OleDb.OleDbParameter("QueryName", System.Data.OleDb.OleDbType.VarWChar, 50, "QueryName")
        OleDbUpdateCommand1_Parameters(44) = New System.Data.OleDb.OleDbParameter("QueryReportName", System.Data.OleDb.OleDbType.VarWChar, 100, "QueryReportName")
        OleDbUpdateCommand1_Parameters(45) = New System.Data.OleDb.OleDbParameter("QueryReportpath", System.Data.OleDb.OleDbType.VarWChar, 100, "QueryReportpath")
        OleDbUpdateCommand1_Parameters(46) = New System.Data.OleDb.OleDbParameter("QueryString", System.Data.OleDb.OleDbType.VarWChar, 0, "QueryString")
        OleDbUpdateCommand1_Parameters(47) = New System.Data.OleDb.OleDbParameter("Original_QueryID", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryID", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(48) = New System.Data.OleDb.OleDbParameter("Original_DBName", System.Data.OleDb.OleDbType.VarWChar, 195, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DBName", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(49) = New System.Data.OleDb.OleDbParameter("Original_DBName1", System.Data.OleDb.OleDbType.VarWChar, 195, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DBName", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(50) = New System.Data.OleDb.OleDbParameter("Original_DBPwd", System.Data.OleDb.OleDbType.VarWChar, 95, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DBPwd", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(51) = New System.Data.OleDb.OleDbParameter("Original_DBPwd1", System.Data.OleDb.OleDbType.VarWChar, 95, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DBPwd", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(52) = New System.Data.OleDb.OleDbParameter("Original_IsBQDB", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "IsBQDB", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(53) = New System.Data.OleDb.OleDbParameter("Original_IsBQDB1", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "IsBQDB", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(54) = New System.Data.OleDb.OleDbParameter("Original_Q1And", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1And", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(55) = New System.Data.OleDb.OleDbParameter("Original_Q1Field", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(56) = New System.Data.OleDb.OleDbParameter("Original_Q1Field1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(57) = New System.Data.OleDb.OleDbParameter("Original_Q1From", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1From", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(58) = New System.Data.OleDb.OleDbParameter("Original_Q1From1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1From", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(59) = New System.Data.OleDb.OleDbParameter("Original_Q1On", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1On", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(60) = New System.Data.OleDb.OleDbParameter("Original_Q1RangeOn", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1RangeOn", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(61) = New System.Data.OleDb.OleDbParameter("Original_Q1RangeOn1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1RangeOn", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(62) = New System.Data.OleDb.OleDbParameter("Original_Q1RangeType", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1RangeType", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(63) = New System.Data.OleDb.OleDbParameter("Original_Q1RangeType1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1RangeType", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(64) = New System.Data.OleDb.OleDbParameter("Original_Q1To", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1To", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(65) = New System.Data.OleDb.OleDbParameter("Original_Q1To1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q1To", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(66) = New System.Data.OleDb.OleDbParameter("Original_Q2And", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2And", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(67) = New System.Data.OleDb.OleDbParameter("Original_Q2Field", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(68) = New System.Data.OleDb.OleDbParameter("Original_Q2Field1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(69) = New System.Data.OleDb.OleDbParameter("Original_Q2From", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2From", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(70) = New System.Data.OleDb.OleDbParameter("Original_Q2From1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2From", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(71) = New System.Data.OleDb.OleDbParameter("Original_Q2On", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2On", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(72) = New System.Data.OleDb.OleDbParameter("Original_Q2RangeOn", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2RangeOn", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(73) = New System.Data.OleDb.OleDbParameter("Original_Q2RangeOn1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2RangeOn", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(74) = New System.Data.OleDb.OleDbParameter("Original_Q2RangeType", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2RangeType", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(75) = New System.Data.OleDb.OleDbParameter("Original_Q2RangeType1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2RangeType", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(76) = New System.Data.OleDb.OleDbParameter("Original_Q2To", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2To", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(77) = New System.Data.OleDb.OleDbParameter("Original_Q2To1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q2To", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(78) = New System.Data.OleDb.OleDbParameter("Original_Q3And", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3And", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(79) = New System.Data.OleDb.OleDbParameter("Original_Q3Field", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(80) = New System.Data.OleDb.OleDbParameter("Original_Q3Field1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(81) = New System.Data.OleDb.OleDbParameter("Original_Q3From", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3From", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(82) = New System.Data.OleDb.OleDbParameter("Original_Q3From1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3From", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(83) = New System.Data.OleDb.OleDbParameter("Original_Q3On", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3On", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(84) = New System.Data.OleDb.OleDbParameter("Original_Q3To", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3To", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(85) = New System.Data.OleDb.OleDbParameter("Original_Q3To1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q3To", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(86) = New System.Data.OleDb.OleDbParameter("Original_Q4And", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4And", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(87) = New System.Data.OleDb.OleDbParameter("Original_Q4Field", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(88) = New System.Data.OleDb.OleDbParameter("Original_Q4Field1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(89) = New System.Data.OleDb.OleDbParameter("Original_Q4From", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4From", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(90) = New System.Data.OleDb.OleDbParameter("Original_Q4From1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4From", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(91) = New System.Data.OleDb.OleDbParameter("Original_Q4On", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4On", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(92) = New System.Data.OleDb.OleDbParameter("Original_Q4To", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4To", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(93) = New System.Data.OleDb.OleDbParameter("Original_Q4To1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q4To", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(94) = New System.Data.OleDb.OleDbParameter("Original_Q5And", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5And", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(95) = New System.Data.OleDb.OleDbParameter("Original_Q5Field", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(96) = New System.Data.OleDb.OleDbParameter("Original_Q5Field1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(97) = New System.Data.OleDb.OleDbParameter("Original_Q5From", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5From", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(98) = New System.Data.OleDb.OleDbParameter("Original_Q5From1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5From", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(99) = New System.Data.OleDb.OleDbParameter("Original_Q5On", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5On", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(100) = New System.Data.OleDb.OleDbParameter("Original_Q5To", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5To", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(101) = New System.Data.OleDb.OleDbParameter("Original_Q5To1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q5To", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(102) = New System.Data.OleDb.OleDbParameter("Original_Q6And", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6And", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(103) = New System.Data.OleDb.OleDbParameter("Original_Q6Field", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(104) = New System.Data.OleDb.OleDbParameter("Original_Q6Field1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6Field", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(105) = New System.Data.OleDb.OleDbParameter("Original_Q6From", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6From", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(106) = New System.Data.OleDb.OleDbParameter("Original_Q6From1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6From", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(107) = New System.Data.OleDb.OleDbParameter("Original_Q6On", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6On", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(108) = New System.Data.OleDb.OleDbParameter("Original_Q6To", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6To", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(109) = New System.Data.OleDb.OleDbParameter("Original_Q6To1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Q6To", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(110) = New System.Data.OleDb.OleDbParameter("Original_QSAnd", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QSAnd", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(111) = New System.Data.OleDb.OleDbParameter("Original_QSon", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QSon", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(112) = New System.Data.OleDb.OleDbParameter("Original_QueryAppend", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryAppend", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(113) = New System.Data.OleDb.OleDbParameter("Original_QueryAutomate", System.Data.OleDb.OleDbType.[Boolean], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryAutomate", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(114) = New System.Data.OleDb.OleDbParameter("Original_QueryName", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryName", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(115) = New System.Data.OleDb.OleDbParameter("Original_QueryName1", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryName", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(116) = New System.Data.OleDb.OleDbParameter("Original_QueryReportName", System.Data.OleDb.OleDbType.VarWChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryReportName", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(117) = New System.Data.OleDb.OleDbParameter("Original_QueryReportName1", System.Data.OleDb.OleDbType.VarWChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryReportName", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(118) = New System.Data.OleDb.OleDbParameter("Original_QueryReportpath", System.Data.OleDb.OleDbType.VarWChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryReportpath", System.Data.DataRowVersion.Original, Nothing)
        OleDbUpdateCommand1_Parameters(119) = New System.Data.OleDb.OleDbParameter("Original_QueryReportpath1", System.Data.OleDb.OleDbType.VarWChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryReportpath", System.Data.DataRowVersion.Original, Nothing)
        Me.OleDbUpdateCommand1.Parameters.AddRange(OleDbUpdateCommand1_Parameters)
        '
        'lblReport
        '
        Me.lblReport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReport.Location = New System.Drawing.Point(2, 72)
        Me.lblReport.Name = "lblReport"
        Me.lblReport.Size = New System.Drawing.Size(200, 20)
        Me.lblReport.TabIndex = 1
        '
        'gridFileList
        '
        Me.gridFileList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridFileList.Cursor = System.Windows.Forms.Cursors.Default
        Appearance19.BackColor = System.Drawing.Color.White
        Me.gridFileList.DisplayLayout.Appearance = Appearance19
        Me.gridFileList.Location = New System.Drawing.Point(2, 98)
        Me.gridFileList.Name = "gridFileList"
        Me.gridFileList.Size = New System.Drawing.Size(198, 342)
        Me.gridFileList.TabIndex = 170
        '
        'ssTab
        '
        Me.ssTab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ssTab.BackColorInternal = System.Drawing.SystemColors.Control
        Me.ssTab.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.ssTab.Controls.Add(Me.UltraTabPageControl1)
        Me.ssTab.Controls.Add(Me.UltraTabPageControl2)
        Me.ssTab.Controls.Add(Me.UltraTabPageControl3)
        Me.ssTab.Location = New System.Drawing.Point(204, 71)
        Me.ssTab.Name = "ssTab"
        Me.ssTab.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.UltraTabSharedControlsPage1_Fill_Panel})
        Me.ssTab.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.ssTab.Size = New System.Drawing.Size(520, 403)
        Me.ssTab.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Excel
        Me.ssTab.TabIndex = 180
        Me.ssTab.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.SingleRowSizeToFit
        Me.ssTab.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        Appearance20.BackColor = System.Drawing.Color.Transparent
        Appearance20.BackColor2 = System.Drawing.Color.Transparent
        UltraTab1.ClientAreaAppearance = Appearance20
        UltraTab1.Key = "Reports Selection and Filters"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Report Filters"
        Appearance21.BackColor = System.Drawing.Color.Transparent
        Appearance21.BackColor2 = System.Drawing.Color.Transparent
        UltraTab2.ClientAreaAppearance = Appearance21
        UltraTab2.Key = "Report Scheduling and Auto Run Settings"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Scheduling and Auto Run Settings"
        Appearance22.BackColor = System.Drawing.Color.Transparent
        Appearance22.BackColor2 = System.Drawing.Color.Transparent
        UltraTab3.ClientAreaAppearance = Appearance22
        UltraTab3.Key = "Database Options"
        UltraTab3.TabPage = Me.UltraTabPageControl3
        UltraTab3.Text = "Database Options"
        Me.ssTab.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        Me.ssTab.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        Me.ssTab.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.UltraTabSharedControlsPage1_Fill_Panel)
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(516, 380)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbQueryName)
        Me.GroupBox1.Controls.Add(Me.chkQueryAutomate)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(710, 62)
        Me.GroupBox1.TabIndex = 187
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Memorized Reports"
        '
        'frmReports_Fill_Panel
        '
        Me.frmReports_Fill_Panel.Controls.Add(Me.GroupBox1)
        Me.frmReports_Fill_Panel.Controls.Add(Me.ssTab)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmdBrowse)
        Me.frmReports_Fill_Panel.Controls.Add(Me.lblReport)
        Me.frmReports_Fill_Panel.Controls.Add(Me.gridFileList)
        Me.frmReports_Fill_Panel.Controls.Add(Me.lblClearAutoRunSetting)
        Me.frmReports_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmReports_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmReports_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmReports_Fill_Panel.Name = "frmReports_Fill_Panel"
        Me.frmReports_Fill_Panel.Size = New System.Drawing.Size(724, 502)
        Me.frmReports_Fill_Panel.TabIndex = 0
        '
        '_frmReports_Toolbars_Dock_Area_Left
        '
        Me._frmReports_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReports_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReports_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmReports_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReports_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmReports_Toolbars_Dock_Area_Left.Name = "_frmReports_Toolbars_Dock_Area_Left"
        Me._frmReports_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 502)
        Me._frmReports_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        'TB
        '
        Me.TB.DesignerFlags = 0
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, StateButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.Left
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance23
        ButtonTool9.SharedProps.Caption = "&Help"
        ButtonTool9.SharedProps.Category = "Buttons"
        ButtonTool9.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool9.SharedProps.ToolTipText = "Help"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool10.SharedProps.AppearancesLarge.Appearance = Appearance24
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance25
        ButtonTool10.SharedProps.Caption = "&New"
        ButtonTool10.SharedProps.Category = "Buttons"
        ButtonTool10.SharedProps.ToolTipText = "Create New Memorized Report"
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        ButtonTool11.SharedProps.AppearancesLarge.Appearance = Appearance26
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance27
        ButtonTool11.SharedProps.Caption = "&Delete"
        ButtonTool11.SharedProps.Category = "Buttons"
        ButtonTool11.SharedProps.ToolTipText = "Delete Selected Memorized Report"
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        ButtonTool12.SharedProps.AppearancesLarge.Appearance = Appearance28
        Appearance29.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance29
        ButtonTool12.SharedProps.Caption = "&Clear"
        ButtonTool12.SharedProps.Category = "Buttons"
        ButtonTool12.SharedProps.ToolTipText = "Clear Current Settings"
        Appearance30.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        StateButtonTool2.SharedProps.AppearancesLarge.Appearance = Appearance30
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance31
        StateButtonTool2.SharedProps.Caption = "&Print"
        StateButtonTool2.SharedProps.Category = "Buttons"
        StateButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool2.SharedProps.ToolTipText = "Print Select Report"
        Appearance32.Image = CType(resources.GetObject("Appearance32.Image"), Object)
        ButtonTool13.SharedProps.AppearancesLarge.Appearance = Appearance32
        Appearance33.Image = CType(resources.GetObject("Appearance33.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance33
        ButtonTool13.SharedProps.Caption = "&Close"
        ButtonTool13.SharedProps.Category = "Buttons"
        ButtonTool13.SharedProps.ToolTipText = "Close Reports Scheduler Screen"
        Appearance34.Image = CType(resources.GetObject("Appearance34.Image"), Object)
        ButtonTool14.SharedProps.AppearancesLarge.Appearance = Appearance34
        Appearance35.Image = CType(resources.GetObject("Appearance35.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance35
        ButtonTool14.SharedProps.Caption = "&Save"
        ButtonTool14.SharedProps.ToolTipText = "Save Memorized Report"
        Appearance36.Image = CType(resources.GetObject("Appearance36.Image"), Object)
        ButtonTool15.SharedProps.AppearancesLarge.Appearance = Appearance36
        Appearance37.Image = CType(resources.GetObject("Appearance37.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance37
        ButtonTool15.SharedProps.Caption = "Sa&veAs"
        ButtonTool15.SharedProps.Category = "Buttons"
        ButtonTool15.SharedProps.ToolTipText = "Save Selected Report as"
        Appearance38.Image = CType(resources.GetObject("Appearance38.Image"), Object)
        ButtonTool16.SharedProps.AppearancesLarge.Appearance = Appearance38
        Appearance39.Image = CType(resources.GetObject("Appearance39.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance39
        ButtonTool16.SharedProps.Caption = "Pre&view"
        ButtonTool16.SharedProps.ToolTipText = "Preview Selected Report"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, StateButtonTool2, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16})
        '
        '_frmReports_Toolbars_Dock_Area_Right
        '
        Me._frmReports_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReports_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReports_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmReports_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReports_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(724, 50)
        Me._frmReports_Toolbars_Dock_Area_Right.Name = "_frmReports_Toolbars_Dock_Area_Right"
        Me._frmReports_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 502)
        Me._frmReports_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmReports_Toolbars_Dock_Area_Top
        '
        Me._frmReports_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReports_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReports_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmReports_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReports_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmReports_Toolbars_Dock_Area_Top.Name = "_frmReports_Toolbars_Dock_Area_Top"
        Me._frmReports_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(724, 50)
        Me._frmReports_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmReports_Toolbars_Dock_Area_Bottom
        '
        Me._frmReports_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReports_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReports_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmReports_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReports_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 552)
        Me._frmReports_Toolbars_Dock_Area_Bottom.Name = "_frmReports_Toolbars_Dock_Area_Bottom"
        Me._frmReports_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(724, 0)
        Me._frmReports_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'PopReports
        '
        Me.PopReports.DesignerFlags = 1
        Me.PopReports.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.PopReports.ShowFullMenusDelay = 500
        '
        'frmReports
        '
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(724, 552)
        Me.PopReports.SetContextMenuUltra(Me, "PopUpReports")
        Me.Controls.Add(Me.frmReports_Fill_Panel)
        Me.Controls.Add(Me._frmReports_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmReports_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmReports_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmReports_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(732, 586)
        Me.Name = "frmReports"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Reports Scheduler"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1_Fill_Panel.ResumeLayout(False)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.ResumeLayout(False)
        Me.UltraTabPageControl1_Fill_Panel_Fill_Panel.PerformLayout()
        CType(Me.cmbField6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbField5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbField4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbField3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbField2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.cmbFrom6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFrom5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFrom4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFrom3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTo4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTo6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTo5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbField1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.cmbFreq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPrinterName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        CType(Me.cmbEmpTitles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbClientGps, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEmpGps, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.FrameSelectSQLDB.ResumeLayout(False)
        Me.FrameSelectSQLDB.PerformLayout()
        Me.FrameSelectACCDB.ResumeLayout(False)
        Me.FrameSelectACCDB.PerformLayout()
        Me.gpSelectDBType.ResumeLayout(False)
        CType(Me.cmbQueryName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridFileList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ssTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ssTab.ResumeLayout(False)
        Me.UltraTabSharedControlsPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.frmReports_Fill_Panel.ResumeLayout(False)
        Me.frmReports_Fill_Panel.PerformLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
