' The library's example: a StructuredPrintDocumentProvider held as a form holds it, its text styles
' edited in the Text Styles Editor, then one sample line per style drawn into the PNG file named by
' the first argument.
Imports System.ComponentModel
Imports PrintDocumentUtilities.StructuredDocuments

Module Example

    Sub Main(ByVal args() As String)
        Dim components As New Container
        Dim document As New StructuredPrintDocumentProvider(components)
        Dim styles As DocumentParagraphTextStyles = document.TextStyleProvider.DocumentTextStyles
        styles.Edit()

        Using page As New Bitmap(400, 40 * styles.Count), g As Graphics = Graphics.FromImage(page)
            g.Clear(Color.White)
            Dim line As New Rectangle(0, 0, 399, 39)
            For Each style As DocumentParagraphTextStyle In styles.Styles
                style.DrawString(style.Name & ": sample line", g, line)
                line.Offset(0, 40)
            Next
            page.Save(args(0), Imaging.ImageFormat.Png)
        End Using
        components.Dispose()
    End Sub

End Module
