Imports System.ComponentModel
Imports PrintDocumentUtilities.StructuredDocuments

Public Class ComponentTests

    <Fact>
    Public Sub PrintDocumentProviderCreatesItsTextStyleProviderOnFirstRead()
        Dim document As New StructuredPrintDocumentProvider
        Dim first As TextStyleProvider = document.TextStyleProvider
        Assert.NotNull(first.DocumentTextStyles("Heading"))
        Assert.Same(first, document.TextStyleProvider)

        ' Reading TextStyleProvider creates a provider when none is held and keeps returning that
        ' instance, so assigning Nothing makes the next read create a different one rather than
        ' give Nothing.
        document.TextStyleProvider = Nothing
        Dim fresh As TextStyleProvider = document.TextStyleProvider
        Assert.NotNull(fresh)
        Assert.NotSame(first, fresh)
    End Sub

    <Theory>
    <InlineData(GetType(TextStyleProvider))>
    <InlineData(GetType(StructuredPrintDocumentProvider))>
    Public Sub ToolboxBitmapIsFoundInTheEmbeddedResources(ByVal component As Type)
        ' The attribute is read through TypeDescriptor, and GetImage must find a 16 by 16 image in
        ' the assembly's embedded resources for each component type.
        Dim attribute As ToolboxBitmapAttribute = CType(TypeDescriptor.GetAttributes(component)(GetType(ToolboxBitmapAttribute)), ToolboxBitmapAttribute)
        Dim image As Image = attribute.GetImage(component)
        Assert.NotNull(image)
        Assert.Equal(New Size(16, 16), image.Size)
    End Sub

    <Fact>
    Public Sub PagesAreNumberedFromOneAndIndexedFromZero()
        Dim pages As New StructuredPrintPages
        Dim first As New StructuredPrintPage
        Dim second As New StructuredPrintPage
        ' AddPage returns the one-based page number, while Page(i) and the default indexer take
        ' zero-based positions, so Page(1) is the second page added.
        Assert.Equal(1, pages.AddPage(first))
        Assert.Equal(2, pages.AddPage(second))
        Assert.Same(second, pages.Page(1))
        Assert.Equal(1, pages(0).PageNumber)
        Assert.Equal(2, pages.TotalPages)
    End Sub

End Class
