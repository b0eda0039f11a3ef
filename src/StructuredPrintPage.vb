Imports System.Drawing
Imports System.Drawing.Printing


#Region " StructuredPrintPage - A page to print  "

Public Class StructuredPrintPage

    Dim _Landscape As Boolean = False
    Private _BottomMargin As Integer
    Private _TopMargin As Integer
    Private _LeftMargin As Integer
    Private _RightMargin As Integer

    Public Property PageNumber As Integer

    Public Sub Print(ByVal e As Graphics)


    End Sub


End Class

''' <summary>
''' Collection of StructuredPrintPages
''' </summary>
''' <remarks></remarks>
Public Class StructuredPrintPages
    Inherits ArrayList

    ''' <summary>
    ''' Add a page to the array and return its number (1 based)
    ''' </summary>
    ''' <param name="Page"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AddPage(ByVal Page As StructuredPrintPage) As Integer
        ' ArrayList.Add returns the zero-based index, so PageNumber is one-based: the first
        ' page gets index 0 and PageNumber 1.
        Page.PageNumber = Add(Page) + 1
        Return Page.PageNumber
    End Function

    ''' <summary>
    ''' Return the nth page of the document - 0 based indexing
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Page(ByVal Index As Integer) As StructuredPrintPage
        Get
            ' Throws InvalidCastException if the item is not a StructuredPrintPage, since the
            ' base ArrayList methods accept any object.
            Return CType(Item(Index), StructuredPrintPage)
        End Get
        Set(ByVal Value As StructuredPrintPage)
            ' PageNumber is not updated here, so a replacement page keeps whatever number it
            ' already had.
            Item(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' The number of pages in the collection
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalPages() As Integer
        Get
            Return Count
        End Get
    End Property

End Class

#End Region
