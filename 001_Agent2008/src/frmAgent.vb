' Declares part of a Windows Forms window: its menu items, date pickers, option buttons, tab
' pages, toolbar dock areas, tray icon, print dialog and data-access objects, plus a few private
' status fields. A shared DefInstance property gives callers one default form object. It builds
' that object on first use and builds it again whenever the stored one is missing or disposed. A
' shared flag marks the span during which the property is constructing the form, and a setter lets
' callers replace or clear the stored instance.
Imports System.Data.OleDb
Imports BQTimeLock90Net.clsTimeLock
Imports ADODB
Imports Microsoft.Win32
Imports BQUserManagment90.clsUserInfo
Imports System.Threading
Imports System.Resources

Partial Public Class frmAgent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Backing store for DefInstance. It is shared, so every caller of the property gets the same
    ''' form until that form is disposed or replaced.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmAgent
    ''' <summary>
    ''' True only while DefInstance is running the frmAgent constructor, and False at all other
    ''' times.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

#Region "Variables"
    Private fv_lastQueryTime As Object
    Private fi_InProcess As Short
    Private fi_IsFormLoaded As Short
    Private fi_ShowForm As Short
    Private hCRPEMod As Long
    Private hCRWRAPMod As Long
#End Region

    Public WithEvents MainMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLicense As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMonitor As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTimeCard As System.Windows.Forms.MenuItem
    Friend WithEvents MNuEmployee As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSchedule As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewAlertUI As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRunAlerts As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents dateto As System.Windows.Forms.DateTimePicker
    Friend WithEvents datefrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents cmdAutoUpdate As System.Windows.Forms.Button
    Friend WithEvents txtAutoUpdatefolder As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents optUseSMTP As System.Windows.Forms.RadioButton
    Friend WithEvents optUseMAPI As System.Windows.Forms.RadioButton
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabSharedControlsPage2 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents GrpQuery As System.Windows.Forms.GroupBox
    Friend WithEvents lblEmpID As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents epbMain As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents _frmAgent_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmAgent_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmAgent_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmAgent_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents PrtDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents frmAgent_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl

    ''' <summary>
    ''' Dim at class level makes these private fields, and they hold Nothing until something assigns
    ''' them.
    ''' </summary>
    Dim cmdbuild As System.Data.OleDb.OleDbCommandBuilder
    Dim OleDbDataAdapter1 As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' 17 is the numeric id (0x11) of the Windows WM_QUERYENDSESSION message, which is sent when
    ''' the session is ending.
    ''' </summary>
    Private Shared WM_QUERYENDSESSION As Integer = 17
    ''' <summary>
    ''' Shared across all instances, so a value set through one form object is also seen by any new
    ''' one that DefInstance creates.
    ''' </summary>
    Private Shared systemShutdown As Boolean = False

    Public Shared Property DefInstance() As frmAgent
        Get
            ' OrElse skips the IsDisposed check when the field is Nothing. A form shown with Show
            ' and then closed is disposed, so the next Get builds a fresh form instead of
            ' returning a dead object.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmAgent()
                m_InitializingDefInstance = False
            End If
            ' Assigning to the property name sets the Get result, which is either the cached form
            ' or the newly built one.
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(value As frmAgent)
            ' Stores the given form without disposing the old one. Setting Nothing makes the next
            ' Get construct a new form.
            m_vb6FormDefInstance = value
        End Set
    End Property

End Class
