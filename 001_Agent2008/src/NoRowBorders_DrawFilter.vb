Option Explicit On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Public Class NoRowBorders_DrawFilter
    Implements Infragistics.Win.IUIElementDrawFilter

    ' Create a class, NoRowBorders_DrawFilter, and then use it in the 
    ' UltraGrid application by adding it to the UltraGrid.
    ' DrawFilter collection.
    ' This DrawFilter object removes the row selector borders from the UltraGrid.
    ' This object controls the drawing of the scrollbar tips and the row
    ' selector borders.
    ' Write an IUIElementDrawFilter class that implements these two methods.
    ' You can use this filter to remove unwanted borders from any UIElement.
    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
        ' This event fires once for each DrawPhase that you said you were
        ' interested in. Each of these phases represents painting
        ' another part or aspect of the element.
        '
        Dim objectCellUIElement As CellUIElement

        ' Fully qualify our DrawPhase constants to avoid ambiguity.
        '
        Select Case drawPhase

            ' GetPhasesToFilter only returns these phases for CellUIElement, so the cast below can
            ' rely on the element being a cell.
            Case Infragistics.Win.DrawPhase.AfterDrawElement

                Return True

            ' Draws only the right border, as a solid line. The rectangle is inflated by 1 pixel
            ' at the top and bottom. For example, a cell at Y=10 with height 20 is drawn at Y=9
            ' with height 22, which keeps the focused and unfocused cell the same height.
            Case Infragistics.Win.DrawPhase.AfterDrawBorders
                '
                '  Note: If your method returns true to cancel the default drawing of the
                '  element, it must perform all the drawing for the element, including the
                '  borders and selection highlights.

                ' cast the drawparams.element to be a cellUIElement type so we can use the 
                '  cell.rect property, which represents the full extent of the cell in the grid
                objectCellUIElement = drawParams.Element

                ' draw default outline border using the cell.Rect for the extent  This implementation
                ' uses the .Right property of the cell only.  It uses the right border color by default.
                ' Change the width parameter and the type parameter to your liking.  This implemenation 
                ' inflates the rect by 1 pixel to compensate for having removed the right border.
                ' This compensates the row height of the cell by 1 pixel and prevents the cell displaying
                ' differently when it has focus!
                drawParams.DrawBorders(UIElementBorderStyle.Solid, System.Windows.Forms.Border3DSide.Right, System.Drawing.Rectangle.Inflate(objectCellUIElement.Rect, 0, 1))

                Return True


        End Select


    End Function

    ''' <summary>
    ''' For any element that is not a cell, nothing is assigned, so the function returns zero and no
    ''' phases are filtered.
    ''' </summary>
    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter

        ' Check if it is a cellUIElement so we only change the cell borders
        ' not something else (The only thing in the grid is cells ?)
        Dim returnPhases As Infragistics.Win.DrawPhase

        '  Note: If your method returns true to cancel the default drawing of the
        '  element, it must perform all the drawing for the element, including the
        '  borders and selection highlights.


        If TypeOf drawParams.Element Is CellUIElement Then

            ' Fully qualify our DrawPhase constants to avoid ambiguity.
            '
            returnPhases = Infragistics.Win.DrawPhase.AfterDrawBorders Or Infragistics.Win.DrawPhase.AfterDrawElement

            ' Both phases are needed: DrawElement handles AfterDrawElement and AfterDrawBorders,
            ' and any other phase falls through to a False result.
            Return returnPhases
        End If


    End Function
End Class
