''' <summary>
''' Hides focus rectangles. GetPhasesToFilter requests only BeforeDrawFocus, and DrawElement returns
''' True for it, which tells Infragistics the phase is handled, so the default focus drawing is
''' skipped.
''' </summary>
Public Class NoFocusRect
    Implements Infragistics.Win.IUIElementDrawFilter

    Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
        Return True
    End Function


    Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        Return Infragistics.Win.DrawPhase.BeforeDrawFocus

    End Function
End Class
