Imports System.ComponentModel
Imports System.Runtime.ExceptionServices
Imports System.Windows.Forms.Design
Imports PrintDocumentUtilities.StructuredDocuments

''' <summary>
''' Drives the real Text Styles Editor while its dialog is modal, reaching each control by its
''' designer name, so renaming a control on the form breaks these lookups.
''' </summary>
Public Class EditorTests

    ''' <summary>
    ''' Runs Show, and once a Text Styles Editor window is up, runs Edit on it inside the dialog's
    ''' own message loop. A failed step cancels the dialog and is thrown again here.
    ''' </summary>
    Private Shared Sub WithEditor(ByVal Show As Action, ByVal Edit As Action(Of Form_TextStyleEditor))
        ' Exceptions from Edit are caught inside the Tick handler and kept here, then rethrown
        ' once Show has returned, so the dialog is already closed when the test fails.
        Dim failure As Exception = Nothing
        ' A Windows Forms timer ticks on the UI thread, so it keeps firing inside the modal loop
        ' that ShowDialog runs, checking every 50 ms whether the editor is up.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' Only a visible editor counts, so a Form_TextStyleEditor that has been created
                ' but not yet shown, such as one built before ShowDialog, is skipped until its
                ' dialog is up.
                Dim editor As Form_TextStyleEditor = Application.OpenForms.OfType(Of Form_TextStyleEditor)().FirstOrDefault(Function(f) f.Visible)
                If editor Is Nothing Then Return
                ' Stopped before Edit runs so that Edit is started at most once per call, however
                ' long it takes.
                timer.Stop()
                Try
                    Edit(editor)
                Catch ex As Exception
                    failure = ex
                    ' Setting DialogResult on a modal form ends its ShowDialog, so Show returns
                    ' and the kept failure is rethrown instead of the test waiting on an open
                    ' dialog.
                    editor.DialogResult = DialogResult.Cancel
                End Try
            End Sub
        timer.Start()
        Show()
        timer.Dispose()
        ' Capture followed by Throw keeps the stack trace of the assertion that failed inside Edit
        ' instead of starting a new one here.
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal editor As Form, ByVal name As String) As T
        ' Find with True also searches nested containers, and Single throws when no control or
        ' more than one control has the name.
        Return CType(editor.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Sub Click(ByVal editor As Form, ByVal name As String)
        ' PerformClick raises Click only when the button can be selected, which requires it to be
        ' visible and enabled.
        Find(Of Button)(editor, name).PerformClick()
    End Sub

    <Fact>
    Public Sub EditorLoadsTheSelectedStyleAndWritesEachChangeBack()
        ' Each test edits its own fresh default set, so edits made in one test cannot show up in
        ' another.
        Dim styles As DocumentParagraphTextStyles = DocumentParagraphTextStyles.GenerateDefaultStyleSet()
        Dim heading As DocumentParagraphTextStyle = styles("Heading")
        Dim otherFont As String = Nothing
        Dim result As DialogResult
        Using form As New Form_TextStyleEditor
            form.TextStyles = styles
            WithEditor(
                Sub() result = form.ShowDialog(),
                Sub(editor)
                    Dim list As ListBox = Find(Of ListBox)(editor, "ListBox_TextStyleNames")
                    Assert.Equal(3, list.Items.Count)
                    ' Selecting a style object in the list loads it into every control; the values
                    ' checked next are Heading's defaults, with index 1 in both alignment combos
                    ' standing for MiddleAlign and CentreAlign.
                    list.SelectedItem = heading
                    Assert.Equal("Heading", Find(Of TextBox)(editor, "TextBox_StyleName").Text)
                    Dim fontNames As ComboBox = Find(Of ComboBox)(editor, "ComboBox_FontNames")
                    Assert.Equal(heading.Font.Name, fontNames.Text)
                    ' NumericUpDown.Value is a Decimal, hence 14D for the 14 point font.
                    Assert.Equal(14D, Find(Of NumericUpDown)(editor, "NumericUpDown_FontSize").Value)
                    Assert.True(Find(Of CheckBox)(editor, "CheckBox_FontBold").Checked)
                    Assert.False(Find(Of CheckBox)(editor, "CheckBox_Italic").Checked)
                    ' The colour combos hold Color values and the width combo holds Single values,
                    ' so SelectedItem is compared with Color.Black and 1.0F directly.
                    Assert.Equal(Color.Black, Find(Of ComboBox)(editor, "ComboBox_BorderColour").SelectedItem)
                    Assert.Equal(1.0F, Find(Of ComboBox)(editor, "ComboBox_LineWidth").SelectedItem)
                    Assert.True(Find(Of CheckBox)(editor, "CheckBox_BottomBorder").Checked)
                    Assert.False(Find(Of CheckBox)(editor, "CheckBox_LeftBorder").Checked)
                    Assert.Equal(Color.Black, Find(Of ComboBox)(editor, "ComboBox_TextColour").SelectedItem)
                    Assert.Equal(Color.Transparent, Find(Of ComboBox)(editor, "ComboBox_HighlightColour").SelectedItem)
                    Assert.Equal(1, Find(Of ComboBox)(editor, "ComboBox_VerticalAlignment").SelectedIndex)
                    Assert.Equal(1, Find(Of ComboBox)(editor, "ComboBox_HorizontalAlignment").SelectedIndex)

                    ' Any listed font other than the current one, so the final font assertion can
                    ' only pass if the selection was written to the style.
                    otherFont = fontNames.Items.Cast(Of String)().First(Function(n) n <> heading.Font.Name)
                    Dim paints As Integer = 0
                    ' paints has to rise during change() itself, before anything else can run, so
                    ' each change must repaint the sample at once, as Refresh does; an
                    ' invalidation that waits for a later paint message would fail here.
                    AddHandler Find(Of PictureBox)(editor, "PictureBox_Sample").Paint, Sub() paints += 1
                    ' Each change touches one control, and together they cover every property that
                    ' is asserted on heading after the dialog closes.
                    For Each change As Action In New Action() {
                            Sub() fontNames.SelectedItem = otherFont,
                            Sub() Find(Of NumericUpDown)(editor, "NumericUpDown_FontSize").Value = 20D,
                            Sub() Find(Of CheckBox)(editor, "CheckBox_Italic").Checked = True,
                            Sub() Find(Of ComboBox)(editor, "ComboBox_BorderColour").SelectedItem = Color.Red,
                            Sub() Find(Of ComboBox)(editor, "ComboBox_LineWidth").SelectedItem = 2.0F,
                            Sub() Find(Of CheckBox)(editor, "CheckBox_LeftBorder").Checked = True,
                            Sub() Find(Of ComboBox)(editor, "ComboBox_HighlightColour").SelectedItem = Color.Yellow,
                            Sub() Find(Of ComboBox)(editor, "ComboBox_TextColour").SelectedItem = Color.Blue,
                            Sub() Find(Of ComboBox)(editor, "ComboBox_VerticalAlignment").SelectedIndex = 2,
                            Sub() Find(Of ComboBox)(editor, "ComboBox_HorizontalAlignment").SelectedIndex = 2}
                        Dim before As Integer = paints
                        change()
                        Assert.True(paints > before, "the sample is repainted after each change")
                    Next
                    ' The edits are checked on the heading object itself after OK, so the editor
                    ' writes into the styles it was given rather than into copies.
                    Click(editor, "Button_OK")
                End Sub)
        End Using

        Assert.Equal(DialogResult.OK, result)
        Assert.Equal(otherFont, heading.Font.Name)
        ' The size box value 20 becomes a 20 point font, and Italic is added to the Bold that
        ' Heading already had, giving Bold Or Italic.
        Assert.Equal(20.0F, heading.Font.SizeInPoints)
        Assert.Equal(FontStyle.Bold Or FontStyle.Italic, heading.Font.Style)
        Assert.Equal(Color.Red, heading.Border.Color)
        Assert.Equal(2.0F, heading.Border.Width)
        Assert.True(heading.LeftSideBorder)
        Assert.Equal(Color.Yellow, heading.Highlight)
        Assert.Equal(Color.Blue, heading.Forecolour)
        ' SelectedIndex 2 maps to BottomAlign and RightAlign, just as index 1 showed MiddleAlign
        ' and CentreAlign when the style was loaded.
        Assert.Equal(DocumentParagraphTextStyle.CellTextVerticalAlignment.BottomAlign, heading.VerticalAlignment)
        Assert.Equal(DocumentParagraphTextStyle.CellTextHorizontalAlignment.RightAlign, heading.HorizontalAlignment)
    End Sub

    <Fact>
    Public Sub EditorAddsANamedStyleAndRemovesTheSelectedOne()
        Dim styles As DocumentParagraphTextStyles = DocumentParagraphTextStyles.GenerateDefaultStyleSet()
        Using form As New Form_TextStyleEditor
            form.TextStyles = styles
            WithEditor(
                Sub() form.ShowDialog(),
                Sub(editor)
                    Dim list As ListBox = Find(Of ListBox)(editor, "ListBox_TextStyleNames")
                    Dim name As TextBox = Find(Of TextBox)(editor, "TextBox_StyleName")
                    Dim accept As Button = Find(Of Button)(editor, "Button_AcceptName")
                    ' Add starts entry of a new name; Accept follows the name box, enabled for
                    ' Quote and disabled once the box is empty.
                    Click(editor, "Button_AddTextStyle")
                    name.Text = "Quote"
                    Assert.True(accept.Enabled)
                    name.Text = ""
                    Assert.False(accept.Enabled)
                    name.Text = "Quote"
                    accept.PerformClick()
                    ' Accepting puts a style of that name into the set itself, not only into the
                    ' list, which grows from 3 entries to 4.
                    Assert.NotNull(styles("Quote"))
                    Assert.Equal(4, list.Items.Count)

                    list.SelectedItem = styles("Body")
                    ' Remove deletes the list's selected style from the set, so looking Body up by
                    ' name gives Nothing and the list drops back to 3 entries.
                    Click(editor, "Button_RemoveTextStyle")
                    Assert.Null(styles("Body"))
                    Assert.Equal(3, list.Items.Count)
                    Click(editor, "Button_OK")
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub EditorKeepsWhatItsControlsCannotShowAndRecoversFromAStyleItCannotLoad()
        Dim styles As DocumentParagraphTextStyles = DocumentParagraphTextStyles.GenerateDefaultStyleSet()
        Dim heading As DocumentParagraphTextStyle = styles("Heading")
        Dim body As DocumentParagraphTextStyle = styles("Body")
        ' FromArgb gives a colour equal to none of the colour combo's entries, and width 2.5 below
        ' is likewise not one of the width entries.
        Dim unnamed As Color = Color.FromArgb(10, 20, 30)
        heading.Border = New Pen(unnamed, 1.0F)
        body.Border = New Pen(Color.Red, 2.5F)
        Using form As New Form_TextStyleEditor
            form.TextStyles = styles
            WithEditor(
                Sub() form.ShowDialog(),
                Sub(editor)
                    Dim list As ListBox = Find(Of ListBox)(editor, "ListBox_TextStyleNames")
                    list.SelectedItem = heading
                    ' Changing only the width must leave the unlisted colour on the pen, which the
                    ' colour combo has no entry to show.
                    Find(Of ComboBox)(editor, "ComboBox_LineWidth").SelectedItem = 2.0F
                    Assert.Equal(unnamed, heading.Border.Color)
                    list.SelectedItem = body
                    Find(Of ComboBox)(editor, "ComboBox_BorderColour").SelectedItem = Color.Blue
                    ' In the same way, changing only the colour must keep width 2.5, which the
                    ' width combo cannot show.
                    Assert.Equal(2.5F, body.Border.Width)

                    ' A 6 point font lies outside what the editor's controls accept, so loading
                    ' heading throws ArgumentOutOfRangeException, which comes out of the list's
                    ' selection setter.
                    heading.Font = New Font(FontFamily.GenericSansSerif, 6)
                    Assert.Throws(Of ArgumentOutOfRangeException)(Sub() list.SelectedItem = heading)
                    ' Even after the failed load, heading must be the style being edited, so the
                    ' check box still writes TopBorder to it.
                    Find(Of CheckBox)(editor, "CheckBox_TopBorder").Checked = True
                    Assert.True(heading.TopBorder)
                    Click(editor, "Button_OK")
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub DropDownRowsDrawTheirOwnItemInsideTheirBounds()
        ' OnDrawItem is protected, so it is called through reflection to make each combo draw one
        ' chosen row into the test's own Graphics and rectangle.
        Dim onDrawItem As Reflection.MethodInfo = GetType(ComboBox).GetMethod("OnDrawItem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Using form As New Form_TextStyleEditor, bmp As New Bitmap(120, 60), g As Graphics = Graphics.FromImage(bmp)
            Dim colours As ComboBox = Find(Of ComboBox)(form, "ComboBox_TextColour")
            Dim widths As ComboBox = Find(Of ComboBox)(form, "ComboBox_LineWidth")
            ' The selected items (Black, 0.5) differ from the items drawn (Red, 5.0), so the
            ' pixels show that a row draws the item at its own index and not the current
            ' selection.
            colours.SelectedItem = Color.Black
            widths.SelectedItem = 0.5F
            ' Lime marks pixels nothing may touch: (60, 5) lies above both rows, whose bounds
            ' start at y 20 and y 40.
            g.Clear(Color.Lime)
            onDrawItem.Invoke(colours, {New DrawItemEventArgs(g, form.Font, New Rectangle(0, 20, 120, 15), colours.Items.IndexOf(Color.Red), DrawItemState.None)})
            onDrawItem.Invoke(widths, {New DrawItemEventArgs(g, form.Font, New Rectangle(0, 40, 120, 15), widths.Items.IndexOf(5.0F), DrawItemState.None)})
            Assert.Equal(Color.Lime.ToArgb(), bmp.GetPixel(60, 5).ToArgb())
            ' (7, 27) lies near the left end of the colour row and must be Red, and (100, 45) lies
            ' in the width row, where the black 5.0 line must cover it.
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(7, 27).ToArgb())
            Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(100, 45).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub EditOpensTheDialogOnTheCollectionAndKeepsItsEdits()
        Dim styles As DocumentParagraphTextStyles = DocumentParagraphTextStyles.GenerateDefaultStyleSet()
        WithEditor(
            Sub() styles.Edit(),
            Sub(editor)
                ' Edit on the collection opens the editor on that same collection object, so the
                ' OK edits are still on it after Edit returns.
                Assert.Same(styles, editor.TextStyles)
                Find(Of ListBox)(editor, "ListBox_TextStyleNames").SelectedItem = styles("Body")
                Find(Of CheckBox)(editor, "CheckBox_TopBorder").Checked = True
                Click(editor, "Button_OK")
            End Sub)
        Assert.True(styles("Body").TopBorder)
    End Sub

    <Fact>
    Public Sub ComponentEditorShowsTheDialogThroughTheDesignerAndWritesTheSetBack()
        ' The provider gets its own one-style set so the test can check that the component editor
        ' leaves that same object on the provider and edits it there.
        Dim provider As New TextStyleProvider
        Dim edited As New DocumentParagraphTextStyles
        edited.AddStyle(New DocumentParagraphTextStyle("Caption"))
        provider.DocumentTextStyles = edited
        ' GetEditor asked for WindowsFormsComponentEditor has to return the
        ' DocumentParagraphTextStylesEditor declared for TextStyleProvider.
        Dim componentEditor As WindowsFormsComponentEditor = CType(TypeDescriptor.GetEditor(provider, GetType(WindowsFormsComponentEditor)), WindowsFormsComponentEditor)
        Assert.IsType(Of DocumentParagraphTextStylesEditor)(componentEditor)

        Dim changed As Boolean
        WithEditor(
            Sub() changed = componentEditor.EditComponent(New DesignerContextStandIn(provider), provider),
            Sub(editor)
                Find(Of CheckBox)(editor, "CheckBox_RightBorder").Checked = True
                Click(editor, "Button_OK")
            End Sub)
        Assert.True(changed)
        Assert.Same(edited, provider.DocumentTextStyles)
        Assert.True(provider.DocumentTextStyles("Caption").RightSideBorder)
    End Sub

    <Fact>
    Public Sub ComponentEditorReturnsFalseWithoutAContextOrWhenTheDialogIsClosed()
        Dim provider As New TextStyleProvider
        Dim componentEditor As New DocumentParagraphTextStylesEditor
        ' Without a context EditComponent returns False at once; a modal dialog here would block
        ' the test, since no timer is running to close it.
        Assert.False(componentEditor.EditComponent(Nothing, provider))

        ' changed starts True, so the assertion shows that EditComponent itself returned False
        ' when the dialog was closed without OK.
        Dim changed As Boolean = True
        WithEditor(
            Sub() changed = componentEditor.EditComponent(New DesignerContextStandIn(provider), provider),
            Sub(editor) editor.Close())
        Assert.False(changed)
    End Sub

End Class
