' Draws table-cell content onto a Graphics surface for printing. One routine renders text in a
' rectangle with an optional fill and border, and the other stretches an image into a rectangle
' with an optional border. Both inset the content by a gutter so it stays clear of the border.
' Neither routine keeps any state, and the caller supplies the Graphics, font, brush and pen.
Imports System
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Drawing.Printing

Module PrintUtilityFunctions

    ''' <summary>
    ''' Draw a text component into a cell region, clipped to fit
    ''' </summary>
    Function DrawCellString(ByVal s As String, _
                            ByVal HorizontalAlignment As DocumentParagraphTextStyle.CellTextHorizontalAlignment, _
                            ByVal VerticalAlignment As DocumentParagraphTextStyle.CellTextVerticalAlignment, _
                            ByVal BoundingRect As Rectangle, _
                            ByVal DrawRectangle As Boolean, _
                            ByVal Target As Graphics, _
                            ByVal PrintFont As Font, _
                            ByVal FillColour As Brush, _
                            ByVal BorderPen As Pen, _
                            ByVal CellGutter As Integer)

        ' The fill is painted before the border so that it cannot cover the border line.
        If DrawRectangle Then
            Target.FillRectangle(FillColour, BoundingRect)
            Target.DrawRectangle(BorderPen, BoundingRect)
        End If

        Dim CellStringFormat As New StringFormat
        ' Text too long for the cell is cut short with an ellipsis. Any alignment other than left
        ' or right falls through to centred.
        CellStringFormat.Trimming = StringTrimming.EllipsisCharacter
        If HorizontalAlignment = DocumentParagraphTextStyle.CellTextHorizontalAlignment.LeftAlign Then
            CellStringFormat.Alignment = StringAlignment.Near
        ElseIf HorizontalAlignment = DocumentParagraphTextStyle.CellTextHorizontalAlignment.RightAlign Then
            CellStringFormat.Alignment = StringAlignment.Far
        Else
            CellStringFormat.Alignment = StringAlignment.Center
        End If
        ' Any value other than top or bottom centres the text vertically.
        If VerticalAlignment = DocumentParagraphTextStyle.CellTextVerticalAlignment.TopAlign Then
            CellStringFormat.LineAlignment = StringAlignment.Near
        ElseIf VerticalAlignment = DocumentParagraphTextStyle.CellTextVerticalAlignment.BottomAlign Then
            CellStringFormat.LineAlignment = StringAlignment.Far
        Else
            CellStringFormat.LineAlignment = StringAlignment.Center
        End If
        ' Shrinks the cell by the gutter on every side. For example, a 100x40 cell with a gutter
        ' of 4 gives a 92x32 text area at X+4, Y+4.
        Dim TextBounds As New RectangleF(BoundingRect.X + CellGutter, _
                                         BoundingRect.Y + CellGutter, _
                                         BoundingRect.Width - 2 * CellGutter, _
                                         BoundingRect.Height - 2 * CellGutter)
        ' The text is always black, and FillColour only colours the background.
        Target.DrawString(s, _
                          PrintFont, _
                          Brushes.Black, _
                          TextBounds, _
                          CellStringFormat)
        ' StringFormat is disposable, so it is released once drawing is done.
        CellStringFormat.Dispose()

    End Function

    ''' <summary>
    ''' Draw an image scaled to fit within the bounding rectangle
    ''' </summary>
    Function DrawPicture(ByVal p As Image, _
                         ByVal BoundingRect As Rectangle, _
                         ByVal DrawRectangle As Boolean, _
                         ByVal Target As Graphics, _
                         ByVal BorderPen As Pen, _
                         ByVal CellGutter As Integer)

        ' The border uses the full rectangle before the gutter inset is applied, and unlike text
        ' cells there is no fill.
        If DrawRectangle Then Target.DrawRectangle(BorderPen, BoundingRect)

        If CellGutter > 0 Then
            ' Rectangle is a structure passed ByVal, so these changes alter only the local copy
            ' and never the caller's rectangle.
            BoundingRect.Offset(CellGutter, CellGutter)
            BoundingRect.Width -= CellGutter * 2
            BoundingRect.Height -= CellGutter * 2
        End If

        ' DrawImage stretches the image to exactly this rectangle and does not keep its aspect
        ' ratio.
        Target.DrawImage(p, BoundingRect)

    End Function


End Module
