' Draw filter that hides the grid's focus rectangle: GetPhasesToFilter asks for only the
' BeforeDrawFocus phase on every element, and DrawElement returns True there, which cancels the
' default focus drawing.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Public Class NoFocusRect
    Implements Infragistics.Win.IUIElementDrawFilter


    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement

        Return True

    End Function

    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        Return DrawPhase.BeforeDrawFocus
    End Function
End Class
