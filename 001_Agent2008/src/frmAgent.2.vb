' Declares a Windows Forms form class with its constructor, its disposal routine, the controls it
' exposes for event handling, and the fields that hold its data access objects and state flags.
' The form's labels, group boxes, check boxes, buttons, an Infragistics UltraCombo and a timer are
' all declared WithEvents so that handlers can attach to them. The OleDb data adapters, datasets
' and command are created when the form is constructed and stay with it for its lifetime.
Imports System.Windows.Forms
Imports BQInstrument90
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Security.Cryptography

Partial Public Class frmAgent
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent has to run first, because every control field below is Nothing until
    ''' that call creates it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Managed components are released only when disposing is True. The Nothing check covers a form
    ''' whose components container was never created. MyBase.Dispose runs in both cases so the base
    ''' Form still frees its own resources.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to these controls, and assigning a new
    ''' object to one of these fields moves those handlers to the new object.
    ''' </summary>
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents txtXTime As System.Windows.Forms.Label
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents txtOTime As System.Windows.Forms.Label
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents txtComAvail As System.Windows.Forms.Label
    Public WithEvents txtComUsed As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents txtAVac As System.Windows.Forms.Label
    Public WithEvents txtVAC As System.Windows.Forms.Label
    Public WithEvents lblVAcAvailed As System.Windows.Forms.Label
    Public WithEvents lblPer As System.Windows.Forms.Label
    Public WithEvents Frame7 As System.Windows.Forms.GroupBox
    Public WithEvents txtASic As System.Windows.Forms.Label
    Public WithEvents txtSic As System.Windows.Forms.Label
    Public WithEvents Availed As System.Windows.Forms.Label
    Public WithEvents lblSickPer As System.Windows.Forms.Label
    Public WithEvents Frame8 As System.Windows.Forms.GroupBox
    Public WithEvents lblUnBilledHrs As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents txtpNBTime As System.Windows.Forms.Label
    Public WithEvents txtpBillHrs As System.Windows.Forms.Label
    Public WithEvents txtNBTime As System.Windows.Forms.Label
    Public WithEvents txtBillHrs As System.Windows.Forms.Label
    Public WithEvents lblNonBillableHrs As System.Windows.Forms.Label
    Public WithEvents lblBillableHrs As System.Windows.Forms.Label
    Public WithEvents txtHireDate As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents chkDateFilter As System.Windows.Forms.CheckBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents cmdUsers As System.Windows.Forms.Button
    Public WithEvents txtUsers As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents lblRegister As System.Windows.Forms.Label
    Public WithEvents Frame16 As System.Windows.Forms.GroupBox
    Public WithEvents chkAutoUpdateLoc As System.Windows.Forms.CheckBox
    Public WithEvents chkAutoUpdate As System.Windows.Forms.CheckBox
    Public WithEvents chkStartup As System.Windows.Forms.CheckBox
    Public WithEvents chkSkipWarning As System.Windows.Forms.CheckBox
    Public WithEvents cmdSMTPSettings As System.Windows.Forms.Button
    Public WithEvents Lblmonitor As System.Windows.Forms.Label
    ''' <summary>
    ''' Declared with Dim, this combo is private to the class, unlike the Public controls around it.
    ''' </summary>
    Dim WithEvents cmbEmp As Infragistics.Win.UltraWinGrid.UltraCombo

    ''' <summary>
    ''' As a Windows Forms timer, tmrTC raises Tick on the UI thread, so its handlers can update
    ''' these labels directly.
    ''' </summary>
    Public WithEvents tmrTC As System.Windows.Forms.Timer

#End Region

    ''' <summary>
    ''' The adapters, datasets and command are created when the form is constructed, and the Friend
    ''' ones can be reached by other code in the same assembly.
    ''' </summary>
    Friend dAdapter_Report As New OleDbDataAdapter
    Friend l_dtSet_Report As New DataSet
    Friend daGeneral As New OleDbDataAdapter
    Dim dsGeneral As New DataSet
    Friend objCmd As New OleDbCommand
    ''' <summary>
    ''' All of these flags start False. fb_OKtoClose is Friend, so code outside this class in the
    ''' same assembly can change it.
    ''' </summary>
    Friend fb_OKtoClose As Boolean = False
    Dim chkhide As Boolean = False
    Private fb_TimeNotificationOnly As Boolean = False
    Private dsClient As New DataSet
End Class
