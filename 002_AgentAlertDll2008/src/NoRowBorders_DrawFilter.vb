''' <summary>
''' Replaces grid cell borders with one raised line on each cell's right edge. GetPhasesToFilter
''' requests two phases only for CellUIElement instances, which is why DrawElement can cast the
''' element without a type check.
''' </summary>
Public Class NoRowBorders_DrawFilter
    Implements Infragistics.Win.IUIElementDrawFilter

    Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
        Select Case drawPhase
            Case Infragistics.Win.DrawPhase.BeforeDrawBorders
                ' Returning True suppresses the cell's normal borders.
                Return True
            Case Infragistics.Win.DrawPhase.AfterDrawFocus
                Dim cell As Infragistics.Win.UltraWinGrid.CellUIElement = DirectCast(drawParams.Element, Infragistics.Win.UltraWinGrid.CellUIElement)
                ' Inflating by 0,1 makes the line reach one pixel past the cell's top and bottom.
                drawParams.DrawBorders(Infragistics.Win.UIElementBorderStyle.Raised, System.Windows.Forms.Border3DSide.Right, Rectangle.Inflate(cell.Rect, 0, 1))
                Return True
            Case Else
                Return False
        End Select

    End Function

    Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        If TypeOf drawParams.Element Is Infragistics.Win.UltraWinGrid.CellUIElement Then
            Return Infragistics.Win.DrawPhase.BeforeDrawBorders Or Infragistics.Win.DrawPhase.AfterDrawFocus
        Else
            ' Nothing becomes the zero DrawPhase value, so no phases are requested for these
            ' elements.
            Return Nothing 'we don't care about anything else
        End If
    End Function
End Class
