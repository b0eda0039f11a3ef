Imports PrintDocumentUtilities.StructuredDocuments

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The assembly attribute above stops xUnit from running test classes in parallel, because these
''' tests and the editor tests use Windows Forms and GDI+ state such as Application.OpenForms.
''' </summary>
Public Class StyleTests

    <Fact>
    Public Sub DefaultStyleSetHoldsHeadingSubheadingAndBody()
        ' The set is read through a new provider, so this also checks what a provider starts with.
        Dim styles As DocumentParagraphTextStyles = New TextStyleProvider().DocumentTextStyles
        Assert.Equal(3, styles.Count)

        Dim heading As DocumentParagraphTextStyle = styles("Heading")
        Assert.Equal(14.0F, heading.Font.SizeInPoints)
        Assert.True(heading.Font.Bold)
        Assert.Equal(Color.Black, heading.Border.Color)
        Assert.True(heading.BottomBorder)
        ' Or on Booleans evaluates every operand, and the assertion holds only if all three side
        ' flags are False.
        Assert.False(heading.TopBorder Or heading.LeftSideBorder Or heading.RightSideBorder)
        Assert.Equal(DocumentParagraphTextStyle.CellTextVerticalAlignment.MiddleAlign, heading.VerticalAlignment)
        Assert.Equal(DocumentParagraphTextStyle.CellTextHorizontalAlignment.CentreAlign, heading.HorizontalAlignment)

        Dim subheading As DocumentParagraphTextStyle = styles("Subheading")
        Assert.Equal(12.0F, subheading.Font.SizeInPoints)
        Assert.True(subheading.Font.Bold)
        Assert.Equal(Color.LightGray, subheading.Highlight)

        Dim body As DocumentParagraphTextStyle = styles("Body")
        Assert.Equal(10.0F, body.Font.SizeInPoints)
        Assert.Equal(FontStyle.Regular, body.Font.Style)
    End Sub

    <Fact>
    Public Sub StylesAreAddedFoundListedAndRemovedByName()
        Dim styles As New DocumentParagraphTextStyles
        Dim quote As New DocumentParagraphTextStyle("Quote")
        ' Styles are found by Name, so the indexer returns the very object that was added.
        styles.AddStyle(quote)
        styles.AddStyle(New DocumentParagraphTextStyle("Note"))

        Assert.Same(quote, styles("Quote"))
        Assert.Equal(2, styles.Styles.Count)
        Assert.Contains(quote, styles.Styles.Cast(Of DocumentParagraphTextStyle)())

        styles.RemoveStyle("Quote")
        ' An unknown name gives Nothing from the indexer rather than an exception.
        Assert.Null(styles("Quote"))
        Assert.Equal(1, styles.Styles.Count)
    End Sub

    <Fact>
    Public Sub DuplicateNameIsRefusedAndUnknownNameRemovesNothing()
        Dim styles As DocumentParagraphTextStyles = DocumentParagraphTextStyles.GenerateDefaultStyleSet()
        ' A second style named Body throws ArgumentException, while RemoveStyle with a name not in
        ' the set neither throws nor removes anything, leaving 3 styles.
        Assert.Throws(Of ArgumentException)(Sub() styles.AddStyle(New DocumentParagraphTextStyle("Body")))
        styles.RemoveStyle("Missing")
        Assert.Equal(3, styles.Count)
    End Sub

    <Fact>
    Public Sub DrawStringFillsBordersAndAlignsTextInTheForeColour()
        ' Worked case: a cell from (10, 10) to (190, 70) with a yellow fill, a red border on the
        ' left side only, and blue text aligned bottom right.
        Dim style As New DocumentParagraphTextStyle("Cell", New Font(FontFamily.GenericSansSerif, 12))
        style.Highlight = Color.Yellow
        style.Border = New Pen(Color.Red, 1)
        style.LeftSideBorder = True
        style.Forecolour = Color.Blue
        style.HorizontalAlignment = DocumentParagraphTextStyle.CellTextHorizontalAlignment.RightAlign
        style.VerticalAlignment = DocumentParagraphTextStyle.CellTextVerticalAlignment.BottomAlign

        Using bmp As New Bitmap(200, 80), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            style.DrawString("MMMM", g, New Rectangle(10, 10, 180, 60))

            ' (100, 20) is inside the cell above the text, so it shows the highlight; (10, 40) is
            ' on the left edge, which has the border, and (190, 40) is on the right edge, which
            ' has none.
            Assert.Equal(Color.Yellow.ToArgb(), bmp.GetPixel(100, 20).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(10, 40).ToArgb())
            Assert.NotEqual(Color.Red.ToArgb(), bmp.GetPixel(190, 40).ToArgb())
            Dim blue As New List(Of Point)
            For x As Integer = 0 To 199
                For y As Integer = 0 To 79
                    Dim c As Color = bmp.GetPixel(x, y)
                    ' Blue text is found by colour thresholds so that anti-aliased pixels count;
                    ' each one must lie at x 101 to 189 and y 41 to 69, the lower right of the
                    ' cell.
                    If c.B > 150 AndAlso c.R < 100 AndAlso c.G < 100 Then blue.Add(New Point(x, y))
                Next
            Next
            Assert.NotEmpty(blue)
            Assert.True(blue.All(Function(p) p.X > 100 AndAlso p.Y > 40 AndAlso p.X < 190 AndAlso p.Y < 70))
        End Using

        ' A negative TextGutter is refused with ArgumentException.
        Assert.Throws(Of ArgumentException)(Sub() style.TextGutter = -1)
    End Sub

    <Fact>
    Public Sub DrawStringKeepsTheWholeTextLineInsideTheGutters()
        ' Gutter 2 in a cell must draw what gutter 0 draws in that cell shrunk by 2 on each side,
        ' descenders included, whatever the vertical alignment.
        Dim style As New DocumentParagraphTextStyle("Cell", New Font(FontFamily.GenericSansSerif, 12))
        For Each alignment As DocumentParagraphTextStyle.CellTextVerticalAlignment In [Enum].GetValues(GetType(DocumentParagraphTextStyle.CellTextVerticalAlignment))
            style.VerticalAlignment = alignment
            Dim drawn As New List(Of Bitmap)
            ' With gutter 2 the cell is (8, 8) and 184 by 44, so its area inside the gutter is
            ' exactly the gutter-0 cell at (10, 10), 180 by 40.
            For Each gutter As Integer In {2, 0}
                style.TextGutter = gutter
                Dim bmp As New Bitmap(200, 60)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    style.DrawString("gjpqy", g, New Rectangle(10 - gutter, 10 - gutter, 180 + 2 * gutter, 40 + 2 * gutter))
                End Using
                drawn.Add(bmp)
            Next
            For x As Integer = 0 To 199
                For y As Integer = 0 To 59
                    ' GetPixel returns colours without names, so Color equality here compares the
                    ' ARGB values alone.
                    Assert.True(drawn(0).GetPixel(x, y) = drawn(1).GetPixel(x, y), alignment.ToString & " differs at " & x & "," & y)
                Next
            Next
        Next
    End Sub

    <Fact>
    Public Sub DrawCellStringPlacesTextByTheVerticalAlignment()
        Dim tops As New List(Of Integer)
        For Each alignment As DocumentParagraphTextStyle.CellTextVerticalAlignment In [Enum].GetValues(GetType(DocumentParagraphTextStyle.CellTextVerticalAlignment))
            Using bmp As New Bitmap(100, 90), g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                PrintUtilityFunctions.DrawCellString("MMM", DocumentParagraphTextStyle.CellTextHorizontalAlignment.LeftAlign, alignment, New Rectangle(0, 0, 100, 90), False, g, New Font(FontFamily.GenericSansSerif, 12), Brushes.White, Pens.Black, 0)
                ' The first row holding any dark pixel marks the top of the left-aligned text in
                ' the 100 by 90 cell for each vertical alignment.
                tops.Add(Enumerable.Range(0, 90).First(Function(y) Enumerable.Range(0, 100).Any(Function(x) bmp.GetPixel(x, y).R < 128)))
            End Using
        Next
        ' GetValues orders the values numerically, and the tops must be under 20, between 30 and
        ' 50, and over 60, which puts those values in the order top, middle, bottom.
        Assert.True(tops(0) < 20 AndAlso tops(1) > 30 AndAlso tops(1) < 50 AndAlso tops(2) > 60, String.Join(",", tops))
    End Sub

    <Fact>
    Public Sub StyleSetSurvivesBinarySerializationWithItsBorders()
        Dim styles As DocumentParagraphTextStyles = DocumentParagraphTextStyles.GenerateDefaultStyleSet()
        ' Pen is not serializable itself, so the set has to keep its borders in a form
        ' BinaryFormatter can write; the checks cover both a changed border and a default one.
        styles("Body").Border = New Pen(Color.Red, 3)
        Dim copy As DocumentParagraphTextStyles
        Using stream As New IO.MemoryStream
            Dim formatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            formatter.Serialize(stream, styles)
            stream.Position = 0
            copy = CType(formatter.Deserialize(stream), DocumentParagraphTextStyles)
        End Using
        Assert.Equal(Color.Red, copy("Body").Border.Color)
        Assert.Equal(3.0F, copy("Body").Border.Width)
        Assert.Equal(Color.Black, copy("Heading").Border.Color)
        Assert.Equal(14.0F, copy("Heading").Font.SizeInPoints)
    End Sub

End Class
