' Stand-in for the Infragistics.Shared and Infragistics.Win base types (appearances, enums, draw filters).
Namespace Infragistics.Shared
    Public MustInherit Class KeyedSubObjectBase
        Public Property Key As String = ""
    End Class
End Namespace

Namespace Infragistics.Win
    Public Enum Alpha
        [Default]
        Opaque
        Transparent
    End Enum

    Public Enum BackHatchStyle
        [Default]
        None
        LightHorizontal
        NarrowHorizontal
    End Enum

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    <Flags()> Public Enum DrawPhase
        None = 0
        BeforeDrawFill = 1
        BeforeDrawBorders = 2
        AfterDrawBorders = 4
        BeforeDrawFocus = 8
        AfterDrawFocus = 16
        AfterDrawElement = 32
    End Enum

    Public Enum EmbeddableElementDisplayStyle
        [Default]
        Office2003
        Office2007
    End Enum

    Public Enum GradientAlignment
        [Default]
        Element
    End Enum

    Public Enum GradientStyle
        [Default]
        None
        Horizontal
        Vertical
        ForwardDiagonal
        HorizontalBottomProminent
    End Enum

    Public Enum HAlign
        [Default]
        Left
        Center
    End Enum

    Public Enum VAlign
        [Default]
        Top
    End Enum

    Public Enum HeaderStyle
        [Default]
        XPThemed
    End Enum

    Public Enum TextPlacement
        [Default]
        Left
        LeftOfImage
        Hidden
    End Enum

    Public Enum UIElementBorderStyle
        [Default]
        None
        Solid
        Dotted
        Etched
        Raised
        RaisedSoft
        InsetSoft
    End Enum

    Public Enum UIElementButtonStyle
        [Default]
    End Enum

    Public Class FontData
        Public Property Bold As DefaultableBoolean
        Public Property Name As String
        Public Property SizeInPoints As Single
    End Class

    Public Class Appearance
        Public Property AlphaLevel As Short
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BackColorDisabled As Color
        Public Property BackGradientAlignment As GradientAlignment
        Public Property BackGradientStyle As GradientStyle
        Public Property BackHatchStyle As BackHatchStyle
        Public Property BorderColor As Color
        Public ReadOnly Property FontData As New FontData
        Public Property ForeColor As Color
        Public Property Image As Object
        Public Property ImageAlpha As Alpha
        Public Property ImageHAlign As HAlign
        Public Property ImageVAlign As VAlign
        Public Property TextHAlign As HAlign
        Public Property TextHAlignAsString As String
        Public Property TextVAlignAsString As String
        Public Property ThemedElementAlpha As Alpha
    End Class

    Public Class UIElement
    End Class

    Public Structure UIElementDrawParams
        Private _element As UIElement
        Public ReadOnly Property Element As UIElement
            Get
                ' Always Nothing here, as _element is never set, whereas Infragistics passes the
                ' element being drawn.
                Return _element
            End Get
        End Property
        ''' <summary>
        ''' Draws nothing in this stub, whereas Infragistics paints the element's borders in the
        ''' given style on the given sides.
        ''' </summary>
        Public Sub DrawBorders(ByVal borderStyle As UIElementBorderStyle, ByVal sides As Border3DSide, ByVal rect As Rectangle)
        End Sub
    End Structure

    Public Interface IUIElementDrawFilter
        Function DrawElement(ByVal drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean
        Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase
    End Interface

    Friend Module KeyHelp
        ' Case-insensitive key comparison used by every keyed collection.
        Friend Function SameKey(ByVal a As String, ByVal b As String) As Boolean
            Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
        End Function

        Friend Function FindKey(Of T As Infragistics.Shared.KeyedSubObjectBase)(ByVal items As IEnumerable(Of T), ByVal key As String) As T
            For Each it As T In items
                If SameKey(it.Key, key) Then Return it
            Next
            Return Nothing
        End Function

        Friend Function ImageOf(ByVal app As Appearance) As Image
            If app Is Nothing Then Return Nothing
            ' Only a value that is already an Image is used; an image list index or key, which
            ' Infragistics resolves through the image list, gives no image here.
            Return TryCast(app.Image, Image)
        End Function
    End Module
End Namespace
