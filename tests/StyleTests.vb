Imports PrintDocumentUtilities.StructuredDocuments

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StyleTests

    <Fact>
    Public Sub DefaultStyleSetHoldsHeadingSubheadingAndBody()
        Dim styles As DocumentParagraphTextStyles = New TextStyleProvider().DocumentTextStyles
        Assert.Equal(3, styles.Count)

        Dim heading As DocumentParagraphTextStyle = styles("Heading")
        Assert.Equal(14.0F, heading.Font.SizeInPoints)
        Assert.True(heading.Font.Bold)
        Assert.Equal(Color.Black, heading.Border.Color)
        Assert.True(heading.BottomBorder)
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
        styles.AddStyle(quote)
        styles.AddStyle(New DocumentParagraphTextStyle("Note"))

        Assert.Same(quote, styles("Quote"))
        Assert.Equal(2, styles.Styles.Count)
        Assert.Contains(quote, styles.Styles.Cast(Of DocumentParagraphTextStyle)())

        styles.RemoveStyle("Quote")
        Assert.Null(styles("Quote"))
        Assert.Equal(1, styles.Styles.Count)
    End Sub

    <Fact>
    Public Sub DuplicateNameIsRefusedAndUnknownNameRemovesNothing()
        Dim styles As DocumentParagraphTextStyles = DocumentParagraphTextStyles.GenerateDefaultStyleSet()
        Assert.Throws(Of ArgumentException)(Sub() styles.AddStyle(New DocumentParagraphTextStyle("Body")))
        styles.RemoveStyle("Missing")
        Assert.Equal(3, styles.Count)
    End Sub

    <Fact>
    Public Sub DrawStringFillsBordersAndAlignsTextInTheForeColour()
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

            Assert.Equal(Color.Yellow.ToArgb(), bmp.GetPixel(100, 20).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(10, 40).ToArgb())
            Assert.NotEqual(Color.Red.ToArgb(), bmp.GetPixel(190, 40).ToArgb())
            Dim blue As New List(Of Point)
            For x As Integer = 0 To 199
                For y As Integer = 0 To 79
                    Dim c As Color = bmp.GetPixel(x, y)
                    If c.B > 150 AndAlso c.R < 100 AndAlso c.G < 100 Then blue.Add(New Point(x, y))
                Next
            Next
            Assert.NotEmpty(blue)
            Assert.True(blue.All(Function(p) p.X > 100 AndAlso p.Y > 40 AndAlso p.X < 190 AndAlso p.Y < 70))
        End Using

        Assert.Throws(Of ArgumentException)(Sub() style.TextGutter = -1)
    End Sub

End Class
