' Declares the state behind a Windows Forms reports form. It holds OleDb data-access objects,
' Infragistics tab, combo, grid and toolbar controls, standard WinForms inputs, Win32 message and
' window-style constants, and per-form and shared working fields. Controls and adapters declared
' WithEvents can have handlers attached through Handles clauses. The Shared fields hold one value
' for the whole type, so every frmReports instance reads and writes the same copy. The instance
' fields start at their language defaults (Nothing, False or 0) unless an initializer is given.
Imports VB = Microsoft.VisualBasic
Imports BQTimeLock90Net.SecurityClass
Imports AgentAlertDll2008.cReportsDll

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Public Class frmReports
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' WM_GETMINMAXINFO (0x24) is the Win32 message a window receives when the system asks for its
  ''' minimum and maximum size and position limits.
  ''' </summary>
  Private Const WM_GETMINMAXINFO As Int32 = &H24

	''' <summary>
	''' Under the standard DataAdapter pattern, Fill runs the select command and Update sends added,
	''' changed and deleted rows through the insert, update and delete commands.
	''' </summary>
	Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter
	Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
	Friend WithEvents OleDbInsertCommand1 As System.Data.OleDb.OleDbCommand
	Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
	Friend WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand

  ''' <summary>
  ''' An OleDbCommandBuilder bound to an adapter generates insert, update and delete commands from
  ''' that adapter's single-table select command.
  ''' </summary>
  Private fc_Autorunstng As System.Data.OleDb.OleDbCommandBuilder
  ''' <summary>
  ''' dAdapter is Public, so code outside the form can reach it directly; it is Nothing until
  ''' assigned.
  ''' </summary>
  Public dAdapter As System.Data.OleDb.OleDbDataAdapter
  ''' <summary>
  ''' fb_FromCombo starts as False, and li_IsBQRpt starts as 0 until assigned.
  ''' </summary>
  Dim fb_FromCombo As Boolean
  Dim li_IsBQRpt As Integer
  ''' <summary>
  ''' fs_QueryReportPath starts as Nothing, so calling a String instance member on it before
  ''' assignment raises a NullReferenceException.
  ''' </summary>
  Private fs_QueryReportPath As String

#Region "Windows Form Designer generated code "
	''' <summary>
	''' ssTab is the Infragistics tab control; its shared-controls page and page controls each get a
	''' fill panel that docks their content.
	''' </summary>
	Friend WithEvents ssTab As Infragistics.Win.UltraWinTabControl.UltraTabControl
	Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
	Friend WithEvents UltraTabSharedControlsPage1_Fill_Panel As System.Windows.Forms.Panel
	Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
	Friend WithEvents UltraTabPageControl1_Fill_Panel As System.Windows.Forms.Panel
	Friend WithEvents UltraTabPageControl1_Fill_Panel_Fill_Panel As System.Windows.Forms.Panel
	Friend WithEvents cmbDate1 As System.Windows.Forms.ComboBox
	Friend WithEvents cmbDate2 As System.Windows.Forms.ComboBox
	Friend WithEvents txtQuery As System.Windows.Forms.TextBox
	''' <summary>
	''' Each numbered slot from 1 to 6 has its own separately declared combo, check box and option
	''' buttons, so code that handles the slots by number has to name each field explicitly.
	''' </summary>
	Friend WithEvents cmbField6 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbField5 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbField4 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbField3 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbField2 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents Panel4 As System.Windows.Forms.Panel
	Friend WithEvents opt4o As System.Windows.Forms.RadioButton
	Friend WithEvents opt4a As System.Windows.Forms.RadioButton
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents opt1o As System.Windows.Forms.RadioButton
	Friend WithEvents opt1a As System.Windows.Forms.RadioButton
	''' <summary>
	''' The DateTimePicker pairs dateFrom1/dateTo1 and dateFrom2/dateTo2 always hold a value; "no
	''' date" cannot be represented by the picker itself.
	''' </summary>
	Friend WithEvents dateFrom1 As System.Windows.Forms.DateTimePicker
	Friend WithEvents chk1 As System.Windows.Forms.CheckBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents dateTo1 As System.Windows.Forms.DateTimePicker
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents chk3 As System.Windows.Forms.CheckBox
	Friend WithEvents chk4 As System.Windows.Forms.CheckBox
	Friend WithEvents chk5 As System.Windows.Forms.CheckBox
	Friend WithEvents chk6 As System.Windows.Forms.CheckBox
	Friend WithEvents dateFrom2 As System.Windows.Forms.DateTimePicker
	Friend WithEvents chk2 As System.Windows.Forms.CheckBox
	Friend WithEvents dateTo2 As System.Windows.Forms.DateTimePicker
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents opt2o As System.Windows.Forms.RadioButton
	Friend WithEvents opt2a As System.Windows.Forms.RadioButton
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents opt3a As System.Windows.Forms.RadioButton
	Friend WithEvents opt3o As System.Windows.Forms.RadioButton
	Friend WithEvents Panel5 As System.Windows.Forms.Panel
	Friend WithEvents opt5a As System.Windows.Forms.RadioButton
	Friend WithEvents opt5o As System.Windows.Forms.RadioButton
	Friend WithEvents Panel6 As System.Windows.Forms.Panel
	Friend WithEvents opt6a As System.Windows.Forms.RadioButton
	Friend WithEvents opt6o As System.Windows.Forms.RadioButton
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents cmbFrom6 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbFrom5 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbFrom4 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbFrom3 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbTo4 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbTo6 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbTo5 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbTo3 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbField1 As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents chkAppend As System.Windows.Forms.CheckBox
	Friend WithEvents optQSa As System.Windows.Forms.RadioButton
	Friend WithEvents optQSo As System.Windows.Forms.RadioButton
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents cmbFreq As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbProcessOn As System.Windows.Forms.DateTimePicker
	Friend WithEvents cmbPrinterName As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbEmpTitles As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbClientGps As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmbEmpGps As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
	Friend WithEvents FrameSelectSQLDB As System.Windows.Forms.GroupBox
	Friend WithEvents chkUseWinAuth As System.Windows.Forms.CheckBox
	Friend WithEvents cmbSQLDB As System.Windows.Forms.ComboBox
	Friend WithEvents FrameSelectACCDB As System.Windows.Forms.GroupBox
	Friend WithEvents gpSelectDBType As System.Windows.Forms.GroupBox
	Friend WithEvents rbUseBQAccessDB As System.Windows.Forms.RadioButton
	Friend WithEvents rbUseSQLDB As System.Windows.Forms.RadioButton
	Friend WithEvents rbUseAccessDB As System.Windows.Forms.RadioButton
	Friend WithEvents rbUseBQSQLDB As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	''' <summary>
	''' An UltraToolbarsManager places its toolbars in dock areas along the form's edges, which is
	''' why there are four dock-area fields: left, right, top and bottom.
	''' </summary>
	Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
  Friend WithEvents frmReports_Fill_Panel As System.Windows.Forms.Panel
  Friend WithEvents _frmReports_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
  Friend WithEvents _frmReports_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
  Friend WithEvents _frmReports_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
  Friend WithEvents _frmReports_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
  ''' <summary>
  ''' The IContainer holds non-visual components, such as tooltip providers, so they can be disposed
  ''' together with the form.
  ''' </summary>
  Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbQueryName As Infragistics.Win.UltraWinGrid.UltraCombo
Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
''' <summary>
''' PopReports is a second toolbars manager and is separate from TB, so tools and events on one are
''' not shared with the other.
''' </summary>
Friend WithEvents PopReports As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents lblClearAutoRunSetting As System.Windows.Forms.Label
  Friend WithEvents cmdBrowse As System.Windows.Forms.Button
  Friend WithEvents lblReport As System.Windows.Forms.TextBox
    ''' <summary>
    ''' gridFileList is an UltraGrid and is declared WithEvents, like the other controls.
    ''' </summary>
    Friend WithEvents gridFileList As Infragistics.Win.UltraWinGrid.UltraGrid
#End Region

#Region "Initialization"
  ''' <summary>
  ''' Both fields are Shared, so their values hold across every frmReports instance;
  ''' m_InitializingDefInstance starts as False.
  ''' </summary>
  Private Shared m_vb6FormDefInstance As frmReports
  Private Shared m_InitializingDefInstance As Boolean
#End Region

  ''' <summary>
  ''' fs_GotFocusText starts as Nothing until it is assigned.
  ''' </summary>
  Private fs_GotFocusText As String

  ''' <summary>
  ''' Each WS_ value is a single Win32 window-style bit or a fixed bit group, so styles combine with
  ''' Or. For example, WS_CAPTION &amp;HC00000 is WS_BORDER &amp;H800000 Or WS_DLGFRAME
  ''' &amp;H400000.
  ''' </summary>
  Private Const WS_MINIMIZE As Int32 = &H20000000
  Private Const WS_VISIBLE As Int32 = &H10000000
  Private Const WS_DISABLED As Int32 = &H8000000
  Private Const WS_CLIPSIBLINGS As Int32 = &H4000000
  Private Const WS_CLIPCHILDREN As Int32 = &H2000000
  Private Const WS_MAXIMIZE As Int32 = &H1000000
  Private Const WS_CAPTION As Int32 = &HC00000
  Private Const WS_BORDER As Int32 = &H800000
  Private Const WS_DLGFRAME As Int32 = &H400000
  Private Const WS_VSCROLL As Int32 = &H200000
  Private Const WS_HSCROLL As Int32 = &H100000
  Private Const WS_SYSMENU As Int32 = &H80000
  Private Const WS_THICKFRAME As Int32 = &H40000
  Private Const WS_MINIMIZEBOX As Int32 = &H20000
  Private Const WS_MAXIMIZEBOX As Int32 = &H10000
  Private Const CW_USEDEFAULT As Short = -32768

  ''' <summary>
  ''' rsData4, rsData5 and rsData6 are Nothing until a DataTable is assigned, so reading Rows or
  ''' Columns before then raises a NullReferenceException.
  ''' </summary>
  Private rsData4 As System.Data.DataTable
  Private rsData5 As System.Data.DataTable
  Private rsData6 As System.Data.DataTable
  ''' <summary>
  ''' fs_SaveType starts as Nothing, the same as the other String fields.
  ''' </summary>
  Private fs_SaveType As String
  Private RC As Short
  Private PJ As Short
  ''' <summary>
  ''' In VB.NET, Long is a 64-bit signed integer; both fields are Public and start at 0.
  ''' </summary>
  Public hCRPEMod As Long
  Public hCRWRAPMod As Long
  ''' <summary>
  ''' Because it is Shared with an initializer, fbAllowRead is set to True once for the type rather
  ''' than per form, and a change made through any instance is seen by all of them.
  ''' </summary>
  Private Shared fbAllowRead As Boolean = True

End Class
