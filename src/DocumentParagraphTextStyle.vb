Option Strict On
Option Explicit On 

Imports System.Drawing.Printing
Imports System.Drawing
Imports System.ComponentModel

''' <summary>
''' Represents the style of text drawn in paragraphs
''' </summary>
<Serializable()> _
Public Class DocumentParagraphTextStyle

#Region "Stock line widths"
    ''' <summary>
    ''' A new array is built on every call, so a caller changing an entry does not alter the
    ''' list seen by any other caller.
    ''' </summary>
    Public Shared Function StockLineWidths() As Single()
        Return New Single() {0.5F, 0.75F, 1.0F, 1.5F, 2.0F, 3.0F, 4.0F, 5.0F}
    End Function
#End Region

#Region "Fields"
    ''' <summary>
    ''' Set only by the constructors. DocumentParagraphTextStyles uses it as the dictionary key
    ''' when the style is added.
    ''' </summary>
    Private _Name As String

    ''' <summary>
    ''' The font used by this style
    ''' </summary>
    Private _Font As Font


    ''' <summary>
    ''' Border colour used by this style. A Pen cannot be serialized, so its colour and width
    ''' are serialized in its place and the pen is rebuilt from them.
    ''' </summary>
    <NonSerialized()> Private _Border As Pen = Pens.Transparent
    Private _BorderColour As Color
    Private _BorderWidth As Single

    <System.Runtime.Serialization.OnSerializing()> _
    Private Sub SaveBorder(ByVal Context As System.Runtime.Serialization.StreamingContext)
        _BorderColour = _Border.Color
        _BorderWidth = _Border.Width
    End Sub

    <System.Runtime.Serialization.OnDeserialized()> _
    Private Sub RestoreBorder(ByVal Context As System.Runtime.Serialization.StreamingContext)
        _Border = New Pen(_BorderColour, _BorderWidth)
    End Sub

    ''' <summary>
    ''' Fill highlight used by this style
    ''' </summary>
    Private _Highlight As Color = Color.Transparent

    ''' <summary>
    ''' Forecolour used for this text style
    ''' </summary>
    Private _ForeColour As Color = Color.Black

#End Region

    ''' <summary>
    ''' The name of this style
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return _Name
        End Get
    End Property

    ''' <summary>
    ''' The font used by this style
    ''' </summary>
    Public Property Font() As Font
        Get
            ' Reading the font never yields Nothing. If no font was given, or Nothing was
            ' assigned, a 10 point regular sans serif font is created here and kept.
            If _Font Is Nothing Then _Font = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular)
            Return _Font
        End Get
        Set(ByVal Value As Font)
            _Font = Value
        End Set

    End Property

    ''' <summary>
    ''' Border pen to draw around cell
    ''' </summary>
    Public Property Border() As Pen
        Get
            Return _Border
        End Get
        Set(ByVal Value As Pen)
            _Border = Value
        End Set
    End Property

    ''' <summary>
    ''' Get or set the highlight used
    ''' </summary>
    Public Property Highlight() As Color
        Get
            Return _Highlight
        End Get
        Set(ByVal Value As Color)
            _Highlight = Value
        End Set
    End Property

    ''' <summary>
    ''' Get or set the fore colour of the text in this style
    ''' </summary>
    Public Property Forecolour() As Color
        Get
            Return _ForeColour
        End Get
        Set(ByVal Value As Color)
            _ForeColour = Value
        End Set
    End Property


    ''' <summary>
    ''' Whether or not to draw the left side border
    ''' </summary>
    Private _LeftSideBorder As Boolean = False
    Public Property LeftSideBorder() As Boolean
        Get
            Return _LeftSideBorder
        End Get
        Set(ByVal Value As Boolean)
            _LeftSideBorder = Value
        End Set
    End Property

    ''' <summary>
    ''' Whether or not to draw the top border
    ''' </summary>
    Private _TopBorder As Boolean = False
    Public Property TopBorder() As Boolean
        Get
            Return _TopBorder
        End Get
        Set(ByVal Value As Boolean)
            _TopBorder = Value
        End Set
    End Property

    ''' <summary>
    ''' Whether or not to draw the right side border
    ''' </summary>
    Private _RightSideBorder As Boolean = False
    Public Property RightSideBorder() As Boolean
        Get
            Return _RightSideBorder
        End Get
        Set(ByVal Value As Boolean)
            _RightSideBorder = Value
        End Set
    End Property

#Region "Text alignment enumerations"
    Public Enum CellTextVerticalAlignment
        TopAlign
        MiddleAlign
        BottomAlign
    End Enum
    Private _VerticalAlignment As CellTextVerticalAlignment = CellTextVerticalAlignment.TopAlign
    Public Enum CellTextHorizontalAlignment
        LeftAlign
        CentreAlign
        RightAlign
    End Enum
    Private _HorizontalAlignment As CellTextHorizontalAlignment = CellTextHorizontalAlignment.LeftAlign

    Public Property VerticalAlignment() As CellTextVerticalAlignment
        Get
            Return _VerticalAlignment
        End Get
        Set(ByVal Value As CellTextVerticalAlignment)
            _VerticalAlignment = Value
        End Set
    End Property
    Public Property HorizontalAlignment() As CellTextHorizontalAlignment
        Get
            Return _HorizontalAlignment
        End Get
        Set(ByVal Value As CellTextHorizontalAlignment)
            _HorizontalAlignment = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Whether or not to draw the bottom border
    ''' </summary>
    Private _BottomBorder As Boolean
    Public Property BottomBorder() As Boolean
        Get
            Return _BottomBorder
        End Get
        Set(ByVal Value As Boolean)
            _BottomBorder = Value
        End Set
    End Property

    ''' <summary>
    ''' Text gutter cannot be below zero
    ''' </summary>
    Private _TextGutter As Integer = 2
    Public Property TextGutter() As Integer
        Get
            Return _TextGutter
        End Get
        Set(ByVal Value As Integer)
            ' Zero is allowed and means the text rectangle is not shrunk at all.
            If Value < 0 Then Throw New ArgumentException("Text gutter cannot be below zero")
            _TextGutter = Value
        End Set
    End Property

    ''' <summary>
    ''' Draws a string using this style over the Rectangle provided with the supplied Graphics surface
    ''' </summary>
    Public Sub DrawString(ByVal s As String, ByVal g As Graphics, ByVal rcBounds As Rectangle)

        ' If there is a highlight to be drawn then fill background
        If Not _Highlight.Equals(Color.Transparent) Then
            ' The fill is drawn first so that the borders and text end up on top of it. The
            ' test compares against the named Transparent colour. An ARGB colour with zero
            ' alpha is not equal to it, so it still takes this fill call.
            Using HighlightBrush As SolidBrush = ColourBrush(_Highlight)
                g.FillRectangle(HighlightBrush, rcBounds)
            End Using
        End If

        ' Cells may have borders on any or all sides
        If Not Me.Border.Color.Equals(Color.Transparent) Then

            ' Draws a border with text gutters
            If BottomBorder Then g.DrawLine(Me.Border, rcBounds.Left, rcBounds.Bottom, rcBounds.Right, rcBounds.Bottom)
            If TopBorder Then g.DrawLine(Me.Border, rcBounds.Left, rcBounds.Top, rcBounds.Right, rcBounds.Top)
            If LeftSideBorder Then g.DrawLine(Me.Border, rcBounds.Left, rcBounds.Top, rcBounds.Left, rcBounds.Bottom)
            ' Rectangle.Right is Left + Width and Bottom is Top + Height. These lines
            ' therefore sit one pixel past the cell's last column and row.
            If RightSideBorder Then g.DrawLine(Me.Border, rcBounds.Right, rcBounds.Top, rcBounds.Right, rcBounds.Bottom)

        End If

        ' ... and draw the text with this style in specific alignment
        Dim sf As New StringFormat()
        ' Text that does not fit the rectangle ends with an ellipsis instead of being cut
        ' mid-character.
        sf.Trimming = StringTrimming.EllipsisCharacter
        ' CentreAlign has no test of its own. It, and any other value, falls to the centred
        ' branch.
        If HorizontalAlignment = CellTextHorizontalAlignment.LeftAlign Then
            sf.Alignment = StringAlignment.Near
        ElseIf HorizontalAlignment = CellTextHorizontalAlignment.RightAlign Then
            sf.Alignment = StringAlignment.Far
        Else
            sf.Alignment = StringAlignment.Center
        End If

        ' Vertical Alignment. The text line is placed with a gutter above and below it, which the
        ' Inflate below takes off again, so the whole line fits inside the gutters.
        Dim iTextHeight As Integer = Font.Height + 2 * _TextGutter

        Dim iTopPosition As Single

        Select Case VerticalAlignment

            Case CellTextVerticalAlignment.TopAlign

                iTopPosition = rcBounds.Top

            Case CellTextVerticalAlignment.MiddleAlign

                ' The division is floating point, so odd heights give half pixels. Example:
                ' Top 100, Height 40, font height 16 and gutter 2 give 100 + 20 - 10 = 110.
                iTopPosition = CSng(rcBounds.Top + rcBounds.Height / 2 - iTextHeight / 2)

            Case CellTextVerticalAlignment.BottomAlign

                ' The text line and the gutter below it end at the bottom edge of the cell.
                iTopPosition = rcBounds.Bottom - iTextHeight

        End Select

        ' Spans the full cell width and is one font line plus its gutters tall, placed by the
        ' vertical alignment above.
        Dim rcString As New RectangleF(rcBounds.Left, iTopPosition, rcBounds.Width, iTextHeight)

        ' Allow gutters on text according to style
        With rcString
            ' Each edge moves inward by the gutter. A 200 wide cell with gutter 2 leaves 196
            ' for the text, and the height loses the 4 that was added for the gutters.
            .Inflate(-_TextGutter, -_TextGutter)
        End With

        ' Draw the string
        Using TextBrush As New SolidBrush(Forecolour)
            g.DrawString(s, Font, TextBrush, rcString, sf)
        End Using
        sf.Dispose()

    End Sub

    Public Overrides Function ToString() As String
        ' The Font getter always returns a font, so only Name can be Nothing here.
        ' Concatenation treats Nothing as empty.
        Return Me.Name & " :: " & Me.Font.ToString
    End Function

    Private Function ColourBrush(ByVal c As Color) As SolidBrush
        ' A new brush is created on every call.
        Return New SolidBrush(c)
    End Function

#Region "Constructors"

    ''' <summary>
    ''' Creates a new style using the default font
    ''' </summary>
    Public Sub New(ByVal Name As String)
        ' The font is left unset. The Font getter creates the default on first read.
        _Name = Name
    End Sub

    ''' <summary>
    ''' Creates a new style using the specified font
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Font As Font)
        _Name = Name
        ' The caller's Font object is stored as the same reference, not copied.
        _Font = Font
    End Sub

#End Region

End Class
