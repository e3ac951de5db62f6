' Stand-in for the Infragistics UltraLabel, UltraProgressBar and UltraDateTimeEditor, built on WinForms controls.
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Infragistics.Win.Misc
    Public Class UltraLabel
        Inherits Label
        Private _appearance As Appearance

        Public Property BackColorInternal As Color
        Public Property BorderStyleInner As UIElementBorderStyle
        Public Property BorderStyleOuter As UIElementBorderStyle

        ''' <summary>
        ''' Only back colour, fore colour and centred horizontal alignment are copied, and only at
        ''' assignment, so later edits to the same Appearance object don't reach the label, unlike
        ''' Infragistics.
        ''' </summary>
        Public Property Appearance As Appearance
            Get
                Return _appearance
            End Get
            Set(ByVal value As Appearance)
                _appearance = value
                If value Is Nothing Then Return
                If Not value.BackColor.IsEmpty Then BackColor = value.BackColor
                If Not value.ForeColor.IsEmpty Then ForeColor = value.ForeColor
                If value.TextHAlignAsString = "Center" Then TextAlign = ContentAlignment.MiddleCenter
            End Set
        End Property
    End Class
End Namespace

Namespace Infragistics.Win.UltraWinProgressBar
    Public Class UltraProgressBar
        Inherits ProgressBar
        Public Property BorderStyle As UIElementBorderStyle
        Public Property FillAppearance As Appearance
    End Class
End Namespace

Namespace Infragistics.Win.UltraWinEditors
    ' A date picker whose Text is empty when no date is set, so a bound empty or null column round-trips.
    Public Class UltraDateTimeEditor
        Inherits DateTimePicker
        Implements ISupportInitialize

        Public Sub New()
            Format = DateTimePickerFormat.Short
            ShowCheckBox = True
            Checked = False
        End Sub

        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Property FormatString As String

        Public Overrides Property Text As String
            Get
                Return If(Checked, Value.ToShortDateString(), "")
            End Get
            Set(ByVal value As String)
                Dim d As Date
                If Date.TryParse(value, d) Then
                    Me.Value = d
                    Checked = True
                Else
                    Checked = False
                End If
                OnTextChanged(EventArgs.Empty)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
