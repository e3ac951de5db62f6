' Declares part of the reports form: its control fields, a constructor that builds the controls
' and then runs fp_FormLoad under a wait cursor, and disposal of the designer component container.
' The constructor order matters because fp_FormLoad runs after InitializeComponent, so the
' controls already exist when it runs. Form-level fields hold a dirty flag, a sub-directory flag
' and two fixed-size string arrays.
Imports BQUserManagment90
Imports adodb
Imports BQTimeLock90Net
Imports BQInstrument90
Imports System.Drawing.printing
Imports Agent2008.AgentAlertDll2008


Partial Public Class frmReports
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Starts False for every new instance of the form.
    ''' </summary>
    Dim IsDirty As Boolean = False

#Region " Windows Form Designer generated code "
    Public WithEvents txtEmailTitles As System.Windows.Forms.TextBox
    Public WithEvents txtEmailClientGps As System.Windows.Forms.TextBox
    Public WithEvents txtEmailEmpGps As System.Windows.Forms.TextBox
    Public WithEvents txtEmailAddresses As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents chktitle As System.Windows.Forms.CheckBox
    Public WithEvents chkClientGps As System.Windows.Forms.CheckBox
    Public WithEvents chkEmpGps As System.Windows.Forms.CheckBox
    Public WithEvents chkEmail As System.Windows.Forms.CheckBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents txtSQLUserPwd As System.Windows.Forms.TextBox
    Public WithEvents txtDBSQLServerName As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents cmdApplySQLDB As System.Windows.Forms.Button
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents txtSQLUserID As System.Windows.Forms.TextBox
    Public WithEvents ApplyAccess As System.Windows.Forms.Button
    Public WithEvents txtPwd As System.Windows.Forms.TextBox
    Public WithEvents cmdDBPath As System.Windows.Forms.Button
    Public WithEvents txtDBName As System.Windows.Forms.TextBox
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label

    Public Sub New()
        MyBase.New()

        ' No Try/Finally surrounds these steps, so the default cursor is restored only if both
        ' InitializeComponent and fp_FormLoad return normally.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        fp_FormLoad()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only when disposing is True, meaning an explicit
        ' Dispose call rather than finalization. The base call runs in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents chkQueryAutomate As System.Windows.Forms.CheckBox
#End Region
    ''' <summary>
    ''' A VB array bound is the upper index, so this holds 51 strings, indices 0 to 50.
    ''' </summary>
    Dim lArrayFields2(50) As String
    ''' <summary>
    ''' Eight slots, indices 0 to 7.
    ''' </summary>
    Dim lArrayFields(7) As String
    Dim IsSubDir_Reports As Boolean = False
End Class
