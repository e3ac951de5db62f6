' Declares public controls for the reports form: two check boxes, two labels, a group box and a
' text box.
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.OleDb
Imports Infragistics.Win

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' WithEvents lets Handles clauses in other parts of the class bind these controls' events.
    ''' </summary>
    Public WithEvents chkPreview As System.Windows.Forms.CheckBox
    Public WithEvents chkprint As System.Windows.Forms.CheckBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents txtEmailbody As System.Windows.Forms.TextBox

#End Region
End Class
