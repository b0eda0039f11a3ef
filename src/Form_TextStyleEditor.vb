''' <summary>
''' A dialog that edits a collection of paragraph text styles in place. Assigning TextStyles fills
''' the list box with the style objects and selects the first one. Selecting a style copies its
''' name, font, border, colours and alignment into the controls while _InEdit is set, so the change
''' handlers do not write anything back during the load. After that, each control's change handler
''' writes its value straight into the selected style object and refreshes the sample picture box,
''' which asks the style to draw a sample string. The colour and line-width combos are owner-drawn,
''' and adding a style locks the editing groups until a name is accepted.
''' </summary>
Public Class Form_TextStyleEditor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Builds the controls first, because every later step fills their item lists. The three colour
    ''' combos get the same fixed list of Color values. The line-width combo gets the stock widths,
    ''' and the font combo gets the installed family names.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        'Set up the colour drop down lists
        Me.InitialiseColourCombo(ComboBox_BorderColour)
        Me.InitialiseColourCombo(ComboBox_HighlightColour)
        Me.InitialiseColourCombo(ComboBox_TextColour)
        ' Set up the Line widths
        Dim LineWidth As Single
        ' Each width is added as a boxed Single. Later, Items.IndexOf(.Border.Width) finds a row
        ' only when the style's width equals one of these stock values exactly.
        For Each LineWidth In DocumentParagraphTextStyle.StockLineWidths
            Me.ComboBox_LineWidth.Items.Add(LineWidth)
        Next LineWidth

        ' Populate the Font name dropdown list
        Dim FontCollection As New System.Drawing.Text.InstalledFontCollection
        Dim Family As System.Drawing.FontFamily
        For Each Family In FontCollection.Families
            ' Family names are stored as plain strings, so the selection handler can find a
            ' style's font with FindStringExact on its name, and FontDataChanged can read the
            ' chosen name back from ComboBox_FontNames.Text.
            Me.ComboBox_FontNames.Items.Add(Family.Name)
        Next Family
    End Sub

#End Region

    ''' <summary>
    ''' The collection the dialog edits. Edits are made through the objects that RefreshScreen
    ''' placed in the list box, and RemoveStyle and AddStyle are called on this same reference.
    ''' </summary>
    Public Property TextStyles() As DocumentParagraphTextStyles
        Get
            Return _TextStyles
        End Get
        Set(ByVal TextStyles As DocumentParagraphTextStyles)
            _TextStyles = TextStyles
            ' Assigning Nothing leaves the list box as it was, because RefreshScreen does nothing
            ' without a collection.
            RefreshScreen()
        End Set
    End Property

    Private _TextStyles As DocumentParagraphTextStyles
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Loads this object's Attributes into the form controls
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub RefreshScreen()
        ' With no collection there is nothing to list, so the controls keep their current
        ' contents.
        If Not Me._TextStyles Is Nothing Then
            ' ListBox the document paragraph style names
            ListBox_TextStyleNames.Items.Clear()
            Dim Style As DocumentParagraphTextStyle
            For Each Style In _TextStyles.Styles
                ' The style object itself goes into the list, not its name. The list shows the
                ' object's text, and SelectedItem hands back the object the handlers edit.
                Me.ListBox_TextStyleNames.Items.Add(Style)
            Next Style

            If ListBox_TextStyleNames.Items.Count > 0 Then
                ' Selecting index 0 raises SelectedValueChanged, which loads the first style into
                ' the controls. An empty collection leaves nothing selected.
                ListBox_TextStyleNames.SelectedIndex = 0
            End If

        End If

    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Render the colour referred to on the graphics area provided. The Graphics is 
    ''' provided on an ItemPaint Combo box event, and the rectangle is also passed.
    ''' </summary>
    ''' <param name="g">the Graphics object on which the colour is rendered - always
    ''' the DrawItemEventArgs.Graphics of the combo</param>
    ''' <param name="c">the colour to draw</param>
    ''' <param name="rc">the rectangle within which the colour must be drawn.
    ''' DrawItemEventArgs.Bounds is the normal value use, 
    ''' though you may modify that value</param>
    ''' -----------------------------------------------------------------------------
    Private Sub DrawColour(ByVal g As System.Drawing.Graphics, ByVal c As System.Drawing.Color, ByVal rc As System.Drawing.Rectangle)
        ' Clear the area
        g.FillRectangle(Brushes.White, rc)

        ' Draw the sample colour oval
        Dim ColourRectangle As New Rectangle(rc.Left, rc.Top, 15, 15)
        ' The swatch is a 15 x 15 circle at the top left of rc. The name text starts 10 px in from
        ' rc.Left.
        Using ColourBrush As New System.Drawing.SolidBrush(c)
            ' The brush is disposed at End Using, once the ellipse has been filled.
            g.FillEllipse(ColourBrush, ColourRectangle)
        End Using

        ' Draw the text in an exposed bit to access it
        g.DrawString(c.Name, Me.Font, Brushes.Black, New RectangleF(rc.Left + 10, rc.Top, rc.Width, rc.Height))
    End Sub

    ''' <summary>
    ''' True while ListBox_TextStyleNames_SelectedValueChanged pushes a style's values into the
    ''' controls. Every write-back path checks it. Without it, setting the bold box before the size
    ''' would rebuild the style's font from half-loaded controls, and each combo assignment would
    ''' overwrite the style being shown.
    ''' </summary>
    Private _InEdit As Boolean
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Changes the font in response to a change in font type data
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub FontDataChanged()
        ' Rebuilds the whole font from all four font controls, so each of the four font handlers
        ' can call this one routine.
        If Not Me._InEdit Then
            ' Calculate the Font
            Dim FontStyle As System.Drawing.FontStyle
            ' The two check boxes map to FontStyle flags. Both checked gives Italic Or Bold, one
            ' checked gives that flag alone, and neither gives Regular.
            If CheckBox_FontBold.Checked AndAlso CheckBox_Italic.Checked Then
                FontStyle = FontStyle.Italic Or FontStyle.Bold
            ElseIf CheckBox_Italic.Checked Then
                FontStyle = FontStyle.Italic
            ElseIf CheckBox_FontBold.Checked Then
                FontStyle = FontStyle.Bold
            Else
                FontStyle = FontStyle.Regular
            End If
            ' NumericUpDown.Value is a Decimal, so it is converted to Single for the Font
            ' constructor. For example, name "Arial", size 12 and bold checked gives a 12 pt bold
            ' Arial.
            Dim NewFont As New System.Drawing.Font(ComboBox_FontNames.Text, Convert.ToSingle(NumericUpDown_FontSize.Value), FontStyle)
            ' Set the font on the Object
            If ListBox_TextStyleNames.SelectedIndex <> -1 Then
                With CType(Me.ListBox_TextStyleNames.SelectedItem, DocumentParagraphTextStyle)
                    .Font = NewFont
                End With
            End If
            PictureBox_Sample.Refresh()
        End If
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Re-sets the border data in response to a change in the data
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub BorderChanged()
        If Not Me._InEdit Then
            'Set ListBox_TextStyleNames object pen 
            Dim NewPen As New System.Drawing.Pen(CType(Me.ComboBox_BorderColour.SelectedItem, System.Drawing.Color), CType(Me.ComboBox_LineWidth.SelectedItem, Single))
            ' When a combo has no selection, SelectedItem is Nothing. CType of Nothing gives the
            ' default value: an empty Color or a width of 0. The two lines below therefore put
            ' back the style's current colour or width. Example: colour Red chosen, width combo
            ' unselected, style width 2.5 gives a Red pen of width 2.5.
            If ListBox_TextStyleNames.SelectedIndex <> -1 Then
                With CType(Me.ListBox_TextStyleNames.SelectedItem, DocumentParagraphTextStyle)
                    ' A combo with no selection keeps the style's own colour or width.
                    If Me.ComboBox_BorderColour.SelectedIndex = -1 Then NewPen.Color = .Border.Color
                    If Me.ComboBox_LineWidth.SelectedIndex = -1 Then NewPen.Width = .Border.Width
                    ' The style's pen is replaced with a new Pen object rather than changed in
                    ' place.
                    .Border = NewPen
                    PictureBox_Sample.Refresh()
                End With
            End If
        End If
    End Sub

#Region " Event handlers "
    ''' <summary>
    ''' Loads the selected style into the controls, or disables removal when nothing is selected.
    ''' </summary>
    Private Sub ListBox_TextStyleNames_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox_TextStyleNames.SelectedValueChanged
        If ListBox_TextStyleNames.SelectedIndex <> -1 Then
            Me.Button_RemoveTextStyle.Enabled = True
            ' Must be set before the first control assignment below. Each assignment raises a
            ' change event whose handler would otherwise write the partly loaded values back into
            ' the style.
            Me._InEdit = True
            Try
            With CType(Me.ListBox_TextStyleNames.SelectedItem, DocumentParagraphTextStyle)
                Me.TextBox_StyleName.Text = .Name
                ' Font
                Try
                    ' FindStringExact looks up the style's family name among the installed names.
                    ' Any exception from this assignment is rethrown as an ArgumentException that
                    ' carries the font name and the original exception as its inner exception.
                    Me.ComboBox_FontNames.SelectedIndex = ComboBox_FontNames.FindStringExact(.Font.Name)
                Catch ex As Exception
                    Throw New ArgumentException("Font not installed on this machine : " & .Font.Name, ex)
                End Try
                ' NumericUpDown throws ArgumentOutOfRangeException for a size outside its Minimum
                ' to Maximum range. The Finally block still clears _InEdit when that happens.
                Me.NumericUpDown_FontSize.Value = .Font.SizeInPoints
                Me.CheckBox_FontBold.Checked = .Font.Bold
                Me.CheckBox_Italic.Checked = .Font.Italic
                ' Border
                Me.ComboBox_BorderColour.ValueMember = "Name"
                ' The colour is looked up by its name. A name not in the fixed list gives -1,
                ' which leaves the combo with no selection.
                Me.ComboBox_BorderColour.SelectedIndex = ComboBox_BorderColour.FindStringExact(.Border.Color.Name)
                ' IndexOf compares the boxed Single values with Equals. A width of 1.5 finds the
                ' 1.5 row only if that stock width exists; any other width gives -1.
                Me.ComboBox_LineWidth.SelectedIndex = Me.ComboBox_LineWidth.Items.IndexOf(.Border.Width)
                Me.CheckBox_LeftBorder.Checked = .LeftSideBorder
                Me.CheckBox_RightBorder.Checked = .RightSideBorder
                Me.CheckBox_TopBorder.Checked = .TopBorder
                Me.CheckBox_BottomBorder.Checked = .BottomBorder
                ' Colours
                Me.ComboBox_TextColour.ValueMember = "Name"
                Me.ComboBox_TextColour.SelectedIndex = ComboBox_TextColour.FindStringExact(.Forecolour.Name)
                Me.ComboBox_HighlightColour.ValueMember = "Name"
                Me.ComboBox_HighlightColour.SelectedIndex = ComboBox_HighlightColour.FindStringExact(.Highlight.Name)
                ' Alignment
                Select Case .VerticalAlignment
                    Case DocumentParagraphTextStyle.CellTextVerticalAlignment.BottomAlign
                        Me.ComboBox_VerticalAlignment.SelectedIndex = 2
                    Case DocumentParagraphTextStyle.CellTextVerticalAlignment.MiddleAlign
                        Me.ComboBox_VerticalAlignment.SelectedIndex = 1
                    Case DocumentParagraphTextStyle.CellTextVerticalAlignment.TopAlign
                        Me.ComboBox_VerticalAlignment.SelectedIndex = 0
                End Select
                ' Left, Centre and Right map to rows 0, 1 and 2.
                ' ComboBox_HorizontalAlignment_SelectedIndexChanged relies on the same match
                ' between row number and enum value.
                Select Case .HorizontalAlignment
                    Case DocumentParagraphTextStyle.CellTextHorizontalAlignment.LeftAlign
                        Me.ComboBox_HorizontalAlignment.SelectedIndex = 0
                    Case DocumentParagraphTextStyle.CellTextHorizontalAlignment.CentreAlign
                        Me.ComboBox_HorizontalAlignment.SelectedIndex = 1
                    Case DocumentParagraphTextStyle.CellTextHorizontalAlignment.RightAlign
                        Me.ComboBox_HorizontalAlignment.SelectedIndex = 2
                End Select
                ' Repaints the sample with the newly loaded style. The paint handler reads the
                ' style from SelectedItem.
                Me.PictureBox_Sample.Refresh()
            End With
            Finally
            ' From here on, user changes to the controls write back to the style again, even
            ' when loading the style threw.
            Me._InEdit = False
            End Try
        Else
            ' With no style selected there is nothing to remove.
            Me.Button_RemoveTextStyle.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The caller reads DialogResult. The form is hidden rather than closed, so TextStyles stays
    ''' readable on the same instance afterwards.
    ''' </summary>
    Private Sub Button_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Me.DialogResult = DialogResult.OK
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Enters add mode. The list and the editing groups are disabled, so no other style can be
    ''' selected or edited while a name is typed.
    ''' </summary>
    Private Sub Button_AddTextStyle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_AddTextStyle.Click
        Me.ListBox_TextStyleNames.Enabled = False
        Me.GroupBox_Alignment.Enabled = False
        Me.GroupBox_Border.Enabled = False
        Me.GroupBox_Font.Enabled = False
        Me.GroupBox_Alignment.Enabled = False

        ' Making the box editable lets TextBox_StyleName_TextChanged enable or disable the accept
        ' button as the user types, starting with the clearing of the box.
        Me.TextBox_StyleName.ReadOnly = False
        Me.TextBox_StyleName.Text = ""
        ' The accept button stays visible until Button_AcceptName_Click hides it again, which ends
        ' add mode.
        Me.Button_AcceptName.Visible = True
    End Sub

    Private Sub Button_AcceptName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_AcceptName.Click
        ' Creates a style from the typed name and adds it to the collection. RefreshScreen then
        ' rebuilds the list and selects the first entry, not necessarily the new style.
        Me._TextStyles.AddStyle(New DocumentParagraphTextStyle(Me.TextBox_StyleName.Text))
        Me.RefreshScreen()
        Me.ListBox_TextStyleNames.Enabled = True
        Me.GroupBox_Alignment.Enabled = True
        Me.GroupBox_Border.Enabled = True
        Me.GroupBox_Font.Enabled = True
        Me.GroupBox_Alignment.Enabled = True

        ' Making the box read-only again stops TextBox_StyleName_TextChanged from toggling the
        ' accept button. Later selection changes write the style name into the box.
        Me.TextBox_StyleName.ReadOnly = True
        Me.Button_AcceptName.Visible = False
    End Sub

    Private Sub Button_RemoveTextStyle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_RemoveTextStyle.Click
        If Me.ListBox_TextStyleNames.SelectedIndex <> -1 Then
            ' The style is removed by passing its name to RemoveStyle; .name is resolved late
            ' bound on SelectedItem. The list is then rebuilt and the first remaining style
            ' selected.
            Me._TextStyles.RemoveStyle(Me.ListBox_TextStyleNames.SelectedItem.name)
            Me.RefreshScreen()
        End If
    End Sub

#Region " Picture Box paint "
    ''' <summary>
    ''' Every write-back handler calls PictureBox_Sample.Refresh, which raises this event. The
    ''' selected style then draws the sample text itself, using its current font, colours, borders
    ''' and alignment.
    ''' </summary>
    Private Sub PictureBox_Sample_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_Sample.Paint
        If ListBox_TextStyleNames.SelectedIndex <> -1 Then
            ' Set up the rectangle in the picture
            Dim rc As New System.Drawing.Rectangle(5, 5, Me.PictureBox_Sample.Width - 10, Me.PictureBox_Sample.Height - 10)
            ' Paint the picture
            With CType(Me.ListBox_TextStyleNames.SelectedItem, DocumentParagraphTextStyle)
                ' The drawing area is inset 5 px on every side. For example, a 200 x 60 picture
                ' box gives a rectangle at (5, 5) of size 190 x 50.
                .DrawString("Example Print Works", e.Graphics, rc)
            End With
        End If
  End Sub
#End Region
#Region " Combo box initialisation "
    ''' <summary>
    ''' Clears the combo first, so calling this again does not duplicate rows. It then adds a fixed
    ''' list of named Color values in alphabetical order, including Transparent. The items are Color
    ''' structures, which the DrawItem handlers and the colour write-back handlers cast back to
    ''' Color.
    ''' </summary>
    Private Function InitialiseColourCombo(ByVal cb As System.Windows.Forms.ComboBox)
        cb.Items.Clear()
        cb.Items.Add(Color.AliceBlue)
        cb.Items.Add(Color.AntiqueWhite)
        cb.Items.Add(Color.Aqua)
        cb.Items.Add(Color.Aquamarine)
        cb.Items.Add(Color.Azure)
        cb.Items.Add(Color.Beige)
        cb.Items.Add(Color.Bisque)
        cb.Items.Add(Color.Black)
        cb.Items.Add(Color.BlanchedAlmond)
        cb.Items.Add(Color.Blue)
        cb.Items.Add(Color.BlueViolet)
        cb.Items.Add(Color.Brown)
        cb.Items.Add(Color.BurlyWood)
        cb.Items.Add(Color.CadetBlue)
        cb.Items.Add(Color.Chartreuse)
        cb.Items.Add(Color.Chocolate)
        cb.Items.Add(Color.Coral)
        cb.Items.Add(Color.CornflowerBlue)
        cb.Items.Add(Color.Cornsilk)
        cb.Items.Add(Color.Crimson)
        cb.Items.Add(Color.Cyan)
        cb.Items.Add(Color.DarkBlue)
        cb.Items.Add(Color.DarkCyan)
        cb.Items.Add(Color.DarkGoldenrod)
        cb.Items.Add(Color.DarkGray)
        cb.Items.Add(Color.DarkGreen)
        cb.Items.Add(Color.DarkKhaki)
        cb.Items.Add(Color.DarkMagenta)
        cb.Items.Add(Color.DarkOliveGreen)
        cb.Items.Add(Color.DarkOrange)
        cb.Items.Add(Color.DarkOrchid)
        cb.Items.Add(Color.DarkRed)
        cb.Items.Add(Color.DarkSalmon)
        cb.Items.Add(Color.DarkSeaGreen)
        cb.Items.Add(Color.DarkSlateBlue)
        cb.Items.Add(Color.DarkSlateGray)
        cb.Items.Add(Color.DarkTurquoise)
        cb.Items.Add(Color.DarkViolet)
        cb.Items.Add(Color.DeepPink)
        cb.Items.Add(Color.DeepSkyBlue)
        cb.Items.Add(Color.DimGray)
        cb.Items.Add(Color.DodgerBlue)
        cb.Items.Add(Color.Firebrick)
        cb.Items.Add(Color.FloralWhite)
        cb.Items.Add(Color.ForestGreen)
        cb.Items.Add(Color.Fuchsia)
        cb.Items.Add(Color.Gainsboro)
        cb.Items.Add(Color.GhostWhite)
        cb.Items.Add(Color.Gold)
        cb.Items.Add(Color.Goldenrod)
        cb.Items.Add(Color.Gray)
        cb.Items.Add(Color.Green)
        cb.Items.Add(Color.GreenYellow)
        cb.Items.Add(Color.Honeydew)
        cb.Items.Add(Color.HotPink)
        cb.Items.Add(Color.IndianRed)
        cb.Items.Add(Color.Indigo)
        cb.Items.Add(Color.Ivory)
        cb.Items.Add(Color.Khaki)
        cb.Items.Add(Color.Lavender)
        cb.Items.Add(Color.LavenderBlush)
        cb.Items.Add(Color.LawnGreen)
        cb.Items.Add(Color.LemonChiffon)
        cb.Items.Add(Color.LightBlue)
        cb.Items.Add(Color.LightCoral)
        cb.Items.Add(Color.LightCyan)
        cb.Items.Add(Color.LightGoldenrodYellow)
        cb.Items.Add(Color.LightGray)
        cb.Items.Add(Color.LightGreen)
        cb.Items.Add(Color.LightPink)
        cb.Items.Add(Color.LightSalmon)
        cb.Items.Add(Color.LightSeaGreen)
        cb.Items.Add(Color.LightSkyBlue)
        cb.Items.Add(Color.LightSlateGray)
        cb.Items.Add(Color.LightSteelBlue)
        cb.Items.Add(Color.LightYellow)
        cb.Items.Add(Color.Lime)
        cb.Items.Add(Color.LimeGreen)
        cb.Items.Add(Color.Linen)
        cb.Items.Add(Color.Magenta)
        cb.Items.Add(Color.Maroon)
        cb.Items.Add(Color.MediumAquamarine)
        cb.Items.Add(Color.MediumBlue)
        cb.Items.Add(Color.MediumOrchid)
        cb.Items.Add(Color.MediumPurple)
        cb.Items.Add(Color.MediumSeaGreen)
        cb.Items.Add(Color.MediumSlateBlue)
        cb.Items.Add(Color.MediumSpringGreen)
        cb.Items.Add(Color.MediumTurquoise)
        cb.Items.Add(Color.MediumVioletRed)
        cb.Items.Add(Color.MidnightBlue)
        cb.Items.Add(Color.MintCream)
        cb.Items.Add(Color.MistyRose)
        cb.Items.Add(Color.Moccasin)
        cb.Items.Add(Color.NavajoWhite)
        cb.Items.Add(Color.Navy)
        cb.Items.Add(Color.OldLace)
        cb.Items.Add(Color.Olive)
        cb.Items.Add(Color.OliveDrab)
        cb.Items.Add(Color.Orange)
        cb.Items.Add(Color.OrangeRed)
        cb.Items.Add(Color.Orchid)
        cb.Items.Add(Color.PaleGoldenrod)
        cb.Items.Add(Color.PaleGreen)
        cb.Items.Add(Color.PaleTurquoise)
        cb.Items.Add(Color.PaleVioletRed)
        cb.Items.Add(Color.PapayaWhip)
        cb.Items.Add(Color.PeachPuff)
        cb.Items.Add(Color.Peru)
        cb.Items.Add(Color.Pink)
        cb.Items.Add(Color.Plum)
        cb.Items.Add(Color.PowderBlue)
        cb.Items.Add(Color.Purple)
        cb.Items.Add(Color.Red)
        cb.Items.Add(Color.RosyBrown)
        cb.Items.Add(Color.RoyalBlue)
        cb.Items.Add(Color.SaddleBrown)
        cb.Items.Add(Color.Salmon)
        cb.Items.Add(Color.SandyBrown)
        cb.Items.Add(Color.SeaGreen)
        cb.Items.Add(Color.SeaShell)
        cb.Items.Add(Color.Sienna)
        cb.Items.Add(Color.Silver)
        cb.Items.Add(Color.SkyBlue)
        cb.Items.Add(Color.SlateBlue)
        cb.Items.Add(Color.SlateGray)
        cb.Items.Add(Color.Snow)
        cb.Items.Add(Color.SpringGreen)
        cb.Items.Add(Color.SteelBlue)
        cb.Items.Add(Color.Tan)
        cb.Items.Add(Color.Teal)
        cb.Items.Add(Color.Thistle)
        cb.Items.Add(Color.Tomato)
        cb.Items.Add(Color.Transparent)
        cb.Items.Add(Color.Turquoise)
        cb.Items.Add(Color.Violet)
        cb.Items.Add(Color.Wheat)
        cb.Items.Add(Color.White)
        cb.Items.Add(Color.WhiteSmoke)
        cb.Items.Add(Color.Yellow)
        cb.Items.Add(Color.YellowGreen)
    End Function
    ''' <summary>
    ''' Owner-draws each text colour row through DrawColour: a swatch plus the colour's name on a
    ''' white background.
    ''' </summary>
    Private Sub ComboBox_TextColour_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBox_TextColour.DrawItem
        ' sender and Items are late bound, which needs Option Strict Off. The colour drawn is the
        ' item at e.Index, which is -1 when there is no item to draw.
        If e.Index <> -1 Then Me.DrawColour(e.Graphics, sender.Items(e.Index), e.Bounds)
        ' The focus rectangle is drawn even when there is no item, so the focused combo still
        ' shows focus.
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Same drawing as the text colour combo, applied to the highlight colour rows.
    ''' </summary>
    Private Sub ComboBox_HighlightColour_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBox_HighlightColour.DrawItem
        If e.Index <> -1 Then Me.DrawColour(e.Graphics, sender.Items(e.Index), e.Bounds)
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Same drawing as the text colour combo, applied to the border colour rows.
    ''' </summary>
    Private Sub ComboBox_BorderColour_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBox_BorderColour.DrawItem
        If e.Index <> -1 Then Me.DrawColour(e.Graphics, sender.Items(e.Index), e.Bounds)
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Owner-draws each width row as a horizontal black line as wide as the row, on a white
    ''' background.
    ''' </summary>
    Private Sub ComboBox_LineWidth_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBox_LineWidth.DrawItem
        ' Clear the area
        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
        ' With no item there is no width to draw, so the row is left blank and no focus rectangle
        ' is drawn.
        If e.Index = -1 Then Return

        ' The pen width is the row's stock width in pixels, so the row shows how thick the line
        ' will be.
        Dim LinePen As New System.Drawing.Pen(Drawing.Color.Black, sender.Items(e.Index))
        ' The line is drawn at half the item height using integer division, so a 15 px item puts
        ' it 7 px below the item's top.
        e.Graphics.DrawLine(LinePen, e.Bounds.Left, e.Bounds.Top + e.Bounds.Height \ 2, e.Bounds.Right, e.Bounds.Top + e.Bounds.Height \ 2)
        ' The pen is disposed as soon as the line is drawn, before the focus rectangle.
        LinePen.Dispose()
        e.DrawFocusRectangle()
    End Sub
#End Region
#Region "Font data changed "
    ''' <summary>
    ''' Each of the four font controls calls FontDataChanged, which rebuilds the font from all four
    ''' values.
    ''' </summary>
    Private Sub ComboBox_FontNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_FontNames.SelectedIndexChanged
        Me.FontDataChanged()
    End Sub
    ''' <summary>
    ''' Bold listens to CheckStateChanged and italic to CheckedChanged. Both end in FontDataChanged,
    ''' which reads the Checked state of both boxes.
    ''' </summary>
    Private Sub CheckBox_FontBold_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_FontBold.CheckStateChanged
        Me.FontDataChanged()
    End Sub
    Private Sub CheckBox_Italic_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_Italic.CheckedChanged
        Me.FontDataChanged()
    End Sub
    Private Sub NumericUpDown_FontSize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown_FontSize.ValueChanged
        Me.FontDataChanged()
    End Sub
#End Region
    ''' <summary>
    ''' Writes the chosen colour into the selected style's Highlight. This is skipped while _InEdit
    ''' is set or no style is selected.
    ''' </summary>
    Private Sub ComboBox_HighlightColour_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_HighlightColour.SelectedIndexChanged
        If ListBox_TextStyleNames.SelectedIndex <> -1 Then
            If Not Me._InEdit Then
                With CType(Me.ListBox_TextStyleNames.SelectedItem, DocumentParagraphTextStyle)
                    .Highlight = CType(Me.ComboBox_HighlightColour.SelectedItem, System.Drawing.Color)
                    PictureBox_Sample.Refresh()
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the chosen colour into the selected style's Forecolour under the same two guards as
    ''' the highlight handler.
    ''' </summary>
    Private Sub ComboBox_TextColour_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_TextColour.SelectedIndexChanged
        If ListBox_TextStyleNames.SelectedIndex <> -1 Then
            If Not Me._InEdit Then
                With CType(Me.ListBox_TextStyleNames.SelectedItem, DocumentParagraphTextStyle)
                    .Forecolour = CType(Me.ComboBox_TextColour.SelectedItem, System.Drawing.Color)
                    PictureBox_Sample.Refresh()
                End With
            End If
        End If
    End Sub

    Private Sub ComboBox_VerticalAlignment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_VerticalAlignment.SelectedIndexChanged
        If ListBox_TextStyleNames.SelectedIndex <> -1 Then
            If Not Me._InEdit Then
                With CType(Me.ListBox_TextStyleNames.SelectedItem, DocumentParagraphTextStyle)
                    ' The row number is cast directly to the enum, so row 0 gives the enum's 0
                    ' value, and so on. This mirrors the mapping in the selection handler.
                    .VerticalAlignment = CType(Me.ComboBox_VerticalAlignment.SelectedIndex, PrintDocumentUtilities.StructuredDocuments.DocumentParagraphTextStyle.CellTextVerticalAlignment)
                    PictureBox_Sample.Refresh()
                End With
            End If
        End If
    End Sub

    Private Sub ComboBox_HorizontalAlignment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_HorizontalAlignment.SelectedIndexChanged
        If ListBox_TextStyleNames.SelectedIndex <> -1 Then
            If Not Me._InEdit Then
                With CType(Me.ListBox_TextStyleNames.SelectedItem, DocumentParagraphTextStyle)
                    ' Same direct cast for horizontal alignment: rows 0, 1 and 2 become the enum
                    ' values 0, 1 and 2.
                    .HorizontalAlignment = CType(Me.ComboBox_HorizontalAlignment.SelectedIndex, PrintDocumentUtilities.StructuredDocuments.DocumentParagraphTextStyle.CellTextHorizontalAlignment)
                    PictureBox_Sample.Refresh()
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each border check box writes only its own side flag. The pen used for the border comes from
    ''' BorderChanged.
    ''' </summary>
    Private Sub CheckBox_BottomBorder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_BottomBorder.CheckedChanged
        If ListBox_TextStyleNames.SelectedIndex <> -1 Then
            If Not Me._InEdit Then
                With CType(Me.ListBox_TextStyleNames.SelectedItem, DocumentParagraphTextStyle)
                    .BottomBorder = CheckBox_BottomBorder.Checked
                    PictureBox_Sample.Refresh()
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the left side flag and repaints the sample.
    ''' </summary>
    Private Sub CheckBox_LeftBorder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_LeftBorder.CheckedChanged
        If ListBox_TextStyleNames.SelectedIndex <> -1 Then
            If Not Me._InEdit Then
                With CType(Me.ListBox_TextStyleNames.SelectedItem, DocumentParagraphTextStyle)
                    .LeftSideBorder = CheckBox_LeftBorder.Checked
                    PictureBox_Sample.Refresh()
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the right side flag and repaints the sample.
    ''' </summary>
    Private Sub CheckBox_RightBorder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_RightBorder.CheckedChanged
        If ListBox_TextStyleNames.SelectedIndex <> -1 Then
            If Not Me._InEdit Then
                With CType(Me.ListBox_TextStyleNames.SelectedItem, DocumentParagraphTextStyle)
                    .RightSideBorder = CheckBox_RightBorder.Checked
                    PictureBox_Sample.Refresh()
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the top side flag and repaints the sample.
    ''' </summary>
    Private Sub CheckBox_TopBorder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_TopBorder.CheckedChanged
        If ListBox_TextStyleNames.SelectedIndex <> -1 Then
            If Not Me._InEdit Then
                With CType(Me.ListBox_TextStyleNames.SelectedItem, DocumentParagraphTextStyle)
                    .TopBorder = CheckBox_TopBorder.Checked
                    PictureBox_Sample.Refresh()
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both border combos go through BorderChanged, so the pen is always rebuilt from the colour
    ''' and the width together.
    ''' </summary>
    Private Sub ComboBox_LineWidth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_LineWidth.SelectedIndexChanged
        Me.BorderChanged()
    End Sub

    Private Sub ComboBox_BorderColour_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_BorderColour.SelectedIndexChanged
        Me.BorderChanged()
    End Sub

#Region "New Form Design"
    ''' <summary>
    ''' Only in add mode, when the box is editable, does the typed text control the accept button.
    ''' An empty name leaves the button disabled, and any other text enables it.
    ''' </summary>
    Private Sub TextBox_StyleName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_StyleName.TextChanged
        If Not TextBox_StyleName.ReadOnly Then
            If TextBox_StyleName.Text = "" Then
                Me.Button_AcceptName.Enabled = False
            Else
                Me.Button_AcceptName.Enabled = True
            End If
        End If
    End Sub
#End Region

#End Region

End Class
