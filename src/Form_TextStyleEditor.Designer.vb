<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_TextStyleEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ListBox_TextStyleNames As System.Windows.Forms.ListBox
    Friend WithEvents Label_TextStyleName As System.Windows.Forms.Label
    Friend WithEvents TextBox_StyleName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_Font As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_FontNames As System.Windows.Forms.ComboBox
    Friend WithEvents NumericUpDown_FontSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label_Points As System.Windows.Forms.Label
    Friend WithEvents CheckBox_FontBold As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Italic As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox_Border As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_BorderColour As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_LineWidth As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_LeftBorder As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_RightBorder As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_TopBorder As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_BottomBorder As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox_Highlight As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_HighlightColour As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_Sample As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_Alignment As System.Windows.Forms.GroupBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_VerticalAlignment As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_HorizontalAlignment As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button_AddTextStyle As System.Windows.Forms.Button
    Friend WithEvents Button_RemoveTextStyle As System.Windows.Forms.Button
    Friend WithEvents ComboBox_TextColour As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button_AcceptName As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ListBox_TextStyleNames = New System.Windows.Forms.ListBox()
        Me.Label_TextStyleName = New System.Windows.Forms.Label()
        Me.TextBox_StyleName = New System.Windows.Forms.TextBox()
        Me.GroupBox_Font = New System.Windows.Forms.GroupBox()
        Me.CheckBox_Italic = New System.Windows.Forms.CheckBox()
        Me.CheckBox_FontBold = New System.Windows.Forms.CheckBox()
        Me.Label_Points = New System.Windows.Forms.Label()
        Me.NumericUpDown_FontSize = New System.Windows.Forms.NumericUpDown()
        Me.ComboBox_FontNames = New System.Windows.Forms.ComboBox()
        Me.GroupBox_Border = New System.Windows.Forms.GroupBox()
        Me.CheckBox_BottomBorder = New System.Windows.Forms.CheckBox()
        Me.CheckBox_TopBorder = New System.Windows.Forms.CheckBox()
        Me.CheckBox_RightBorder = New System.Windows.Forms.CheckBox()
        Me.CheckBox_LeftBorder = New System.Windows.Forms.CheckBox()
        Me.ComboBox_LineWidth = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox_BorderColour = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox_Highlight = New System.Windows.Forms.GroupBox()
        Me.ComboBox_TextColour = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox_HighlightColour = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox_Sample = New System.Windows.Forms.PictureBox()
        Me.GroupBox_Alignment = New System.Windows.Forms.GroupBox()
        Me.ComboBox_HorizontalAlignment = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox_VerticalAlignment = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_AddTextStyle = New System.Windows.Forms.Button()
        Me.Button_RemoveTextStyle = New System.Windows.Forms.Button()
        Me.Button_AcceptName = New System.Windows.Forms.Button()
        Me.GroupBox_Font.SuspendLayout()
        CType(Me.NumericUpDown_FontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Border.SuspendLayout()
        Me.GroupBox_Highlight.SuspendLayout()
        Me.GroupBox_Alignment.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox_TextStyleNames
        '
        Me.ListBox_TextStyleNames.Location = New System.Drawing.Point(8, 8)
        Me.ListBox_TextStyleNames.Name = "ListBox_TextStyleNames"
        Me.ListBox_TextStyleNames.Size = New System.Drawing.Size(128, 277)
        Me.ListBox_TextStyleNames.TabIndex = 0
        '
        'Label_TextStyleName
        '
        Me.Label_TextStyleName.Location = New System.Drawing.Point(152, 8)
        Me.Label_TextStyleName.Name = "Label_TextStyleName"
        Me.Label_TextStyleName.Size = New System.Drawing.Size(72, 16)
        Me.Label_TextStyleName.TabIndex = 1
        Me.Label_TextStyleName.Text = "Style Name:"
        '
        'TextBox_StyleName
        '
        Me.TextBox_StyleName.Location = New System.Drawing.Point(224, 8)
        Me.TextBox_StyleName.Name = "TextBox_StyleName"
        Me.TextBox_StyleName.ReadOnly = True
        Me.TextBox_StyleName.Size = New System.Drawing.Size(184, 20)
        Me.TextBox_StyleName.TabIndex = 2
        Me.TextBox_StyleName.Text = ""
        '
        'GroupBox_Font
        '
        Me.GroupBox_Font.Controls.Add(Me.CheckBox_Italic)
        Me.GroupBox_Font.Controls.Add(Me.CheckBox_FontBold)
        Me.GroupBox_Font.Controls.Add(Me.Label_Points)
        Me.GroupBox_Font.Controls.Add(Me.NumericUpDown_FontSize)
        Me.GroupBox_Font.Controls.Add(Me.ComboBox_FontNames)
        Me.GroupBox_Font.Location = New System.Drawing.Point(144, 40)
        Me.GroupBox_Font.Name = "GroupBox_Font"
        Me.GroupBox_Font.Size = New System.Drawing.Size(296, 72)
        Me.GroupBox_Font.TabIndex = 3
        Me.GroupBox_Font.TabStop = False
        Me.GroupBox_Font.Text = "Font"
        '
        'CheckBox_Italic
        '
        Me.CheckBox_Italic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox_Italic.Location = New System.Drawing.Point(136, 48)
        Me.CheckBox_Italic.Name = "CheckBox_Italic"
        Me.CheckBox_Italic.Size = New System.Drawing.Size(80, 16)
        Me.CheckBox_Italic.TabIndex = 5
        Me.CheckBox_Italic.Text = "Italic"
        '
        'CheckBox_FontBold
        '
        Me.CheckBox_FontBold.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox_FontBold.Location = New System.Drawing.Point(8, 48)
        Me.CheckBox_FontBold.Name = "CheckBox_FontBold"
        Me.CheckBox_FontBold.Size = New System.Drawing.Size(80, 16)
        Me.CheckBox_FontBold.TabIndex = 4
        Me.CheckBox_FontBold.Text = "Bold"
        '
        'Label_Points
        '
        Me.Label_Points.Location = New System.Drawing.Point(264, 24)
        Me.Label_Points.Name = "Label_Points"
        Me.Label_Points.Size = New System.Drawing.Size(16, 16)
        Me.Label_Points.TabIndex = 3
        Me.Label_Points.Text = "pt."
        '
        'NumericUpDown_FontSize
        '
        Me.NumericUpDown_FontSize.Location = New System.Drawing.Point(224, 16)
        Me.NumericUpDown_FontSize.Maximum = New Decimal(New Integer() {72, 0, 0, 0})
        Me.NumericUpDown_FontSize.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericUpDown_FontSize.Name = "NumericUpDown_FontSize"
        Me.NumericUpDown_FontSize.Size = New System.Drawing.Size(40, 20)
        Me.NumericUpDown_FontSize.TabIndex = 2
        Me.NumericUpDown_FontSize.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'ComboBox_FontNames
        '
        Me.ComboBox_FontNames.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_FontNames.Location = New System.Drawing.Point(8, 16)
        Me.ComboBox_FontNames.Name = "ComboBox_FontNames"
        Me.ComboBox_FontNames.Size = New System.Drawing.Size(208, 21)
        Me.ComboBox_FontNames.TabIndex = 0
        '
        'GroupBox_Border
        '
        Me.GroupBox_Border.Controls.Add(Me.CheckBox_BottomBorder)
        Me.GroupBox_Border.Controls.Add(Me.CheckBox_TopBorder)
        Me.GroupBox_Border.Controls.Add(Me.CheckBox_RightBorder)
        Me.GroupBox_Border.Controls.Add(Me.CheckBox_LeftBorder)
        Me.GroupBox_Border.Controls.Add(Me.ComboBox_LineWidth)
        Me.GroupBox_Border.Controls.Add(Me.Label2)
        Me.GroupBox_Border.Controls.Add(Me.ComboBox_BorderColour)
        Me.GroupBox_Border.Controls.Add(Me.Label1)
        Me.GroupBox_Border.Location = New System.Drawing.Point(144, 120)
        Me.GroupBox_Border.Name = "GroupBox_Border"
        Me.GroupBox_Border.Size = New System.Drawing.Size(296, 80)
        Me.GroupBox_Border.TabIndex = 4
        Me.GroupBox_Border.TabStop = False
        Me.GroupBox_Border.Text = "Border"
        '
        'CheckBox_BottomBorder
        '
        Me.CheckBox_BottomBorder.Location = New System.Drawing.Point(200, 48)
        Me.CheckBox_BottomBorder.Name = "CheckBox_BottomBorder"
        Me.CheckBox_BottomBorder.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox_BottomBorder.TabIndex = 7
        Me.CheckBox_BottomBorder.Text = "&Bottom"
        '
        'CheckBox_TopBorder
        '
        Me.CheckBox_TopBorder.Location = New System.Drawing.Point(136, 48)
        Me.CheckBox_TopBorder.Name = "CheckBox_TopBorder"
        Me.CheckBox_TopBorder.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox_TopBorder.TabIndex = 6
        Me.CheckBox_TopBorder.Text = "&Top"
        '
        'CheckBox_RightBorder
        '
        Me.CheckBox_RightBorder.Location = New System.Drawing.Point(72, 48)
        Me.CheckBox_RightBorder.Name = "CheckBox_RightBorder"
        Me.CheckBox_RightBorder.Size = New System.Drawing.Size(56, 16)
        Me.CheckBox_RightBorder.TabIndex = 5
        Me.CheckBox_RightBorder.Text = "&Right"
        '
        'CheckBox_LeftBorder
        '
        Me.CheckBox_LeftBorder.Location = New System.Drawing.Point(16, 48)
        Me.CheckBox_LeftBorder.Name = "CheckBox_LeftBorder"
        Me.CheckBox_LeftBorder.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox_LeftBorder.TabIndex = 4
        Me.CheckBox_LeftBorder.Text = "&Left"
        '
        'ComboBox_LineWidth
        '
        Me.ComboBox_LineWidth.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox_LineWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_LineWidth.Location = New System.Drawing.Point(224, 16)
        Me.ComboBox_LineWidth.MaxDropDownItems = 1
        Me.ComboBox_LineWidth.Name = "ComboBox_LineWidth"
        Me.ComboBox_LineWidth.Size = New System.Drawing.Size(64, 21)
        Me.ComboBox_LineWidth.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(176, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Width :"
        '
        'ComboBox_BorderColour
        '
        Me.ComboBox_BorderColour.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox_BorderColour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_BorderColour.Location = New System.Drawing.Point(64, 16)
        Me.ComboBox_BorderColour.MaxDropDownItems = 1
        Me.ComboBox_BorderColour.Name = "ComboBox_BorderColour"
        Me.ComboBox_BorderColour.Size = New System.Drawing.Size(104, 21)
        Me.ComboBox_BorderColour.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Colour :"
        '
        'GroupBox_Highlight
        '
        Me.GroupBox_Highlight.Controls.Add(Me.ComboBox_TextColour)
        Me.GroupBox_Highlight.Controls.Add(Me.Label6)
        Me.GroupBox_Highlight.Controls.Add(Me.ComboBox_HighlightColour)
        Me.GroupBox_Highlight.Controls.Add(Me.Label3)
        Me.GroupBox_Highlight.Location = New System.Drawing.Point(144, 208)
        Me.GroupBox_Highlight.Name = "GroupBox_Highlight"
        Me.GroupBox_Highlight.Size = New System.Drawing.Size(296, 48)
        Me.GroupBox_Highlight.TabIndex = 5
        Me.GroupBox_Highlight.TabStop = False
        Me.GroupBox_Highlight.Text = "Colours"
        '
        'ComboBox_TextColour
        '
        Me.ComboBox_TextColour.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox_TextColour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_TextColour.Location = New System.Drawing.Point(216, 16)
        Me.ComboBox_TextColour.MaxDropDownItems = 1
        Me.ComboBox_TextColour.Name = "ComboBox_TextColour"
        Me.ComboBox_TextColour.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_TextColour.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(176, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Text :"
        '
        'ComboBox_HighlightColour
        '
        Me.ComboBox_HighlightColour.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox_HighlightColour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_HighlightColour.Location = New System.Drawing.Point(88, 16)
        Me.ComboBox_HighlightColour.MaxDropDownItems = 1
        Me.ComboBox_HighlightColour.Name = "ComboBox_HighlightColour"
        Me.ComboBox_HighlightColour.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_HighlightColour.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Background :"
        '
        'PictureBox_Sample
        '
        Me.PictureBox_Sample.BackColor = System.Drawing.Color.White
        Me.PictureBox_Sample.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_Sample.Location = New System.Drawing.Point(8, 328)
        Me.PictureBox_Sample.Name = "PictureBox_Sample"
        Me.PictureBox_Sample.Size = New System.Drawing.Size(432, 48)
        Me.PictureBox_Sample.TabIndex = 6
        Me.PictureBox_Sample.TabStop = False
        '
        'GroupBox_Alignment
        '
        Me.GroupBox_Alignment.Controls.Add(Me.ComboBox_HorizontalAlignment)
        Me.GroupBox_Alignment.Controls.Add(Me.Label5)
        Me.GroupBox_Alignment.Controls.Add(Me.ComboBox_VerticalAlignment)
        Me.GroupBox_Alignment.Controls.Add(Me.Label4)
        Me.GroupBox_Alignment.Location = New System.Drawing.Point(144, 264)
        Me.GroupBox_Alignment.Name = "GroupBox_Alignment"
        Me.GroupBox_Alignment.Size = New System.Drawing.Size(296, 56)
        Me.GroupBox_Alignment.TabIndex = 7
        Me.GroupBox_Alignment.TabStop = False
        Me.GroupBox_Alignment.Text = "Alignment"
        '
        'ComboBox_HorizontalAlignment
        '
        Me.ComboBox_HorizontalAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_HorizontalAlignment.Items.AddRange(New Object() {"Left", "Centre", "Right"})
        Me.ComboBox_HorizontalAlignment.Location = New System.Drawing.Point(208, 24)
        Me.ComboBox_HorizontalAlignment.Name = "ComboBox_HorizontalAlignment"
        Me.ComboBox_HorizontalAlignment.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_HorizontalAlignment.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(152, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Horizontal"
        '
        'ComboBox_VerticalAlignment
        '
        Me.ComboBox_VerticalAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_VerticalAlignment.Items.AddRange(New Object() {"Top", "Centre", "Bottom"})
        Me.ComboBox_VerticalAlignment.Location = New System.Drawing.Point(56, 24)
        Me.ComboBox_VerticalAlignment.Name = "ComboBox_VerticalAlignment"
        Me.ComboBox_VerticalAlignment.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_VerticalAlignment.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Vertical"
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(368, 384)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(72, 24)
        Me.Button_OK.TabIndex = 9
        Me.Button_OK.Text = "&OK"
        '
        'Button_AddTextStyle
        '
        Me.Button_AddTextStyle.Location = New System.Drawing.Point(8, 296)
        Me.Button_AddTextStyle.Name = "Button_AddTextStyle"
        Me.Button_AddTextStyle.Size = New System.Drawing.Size(64, 24)
        Me.Button_AddTextStyle.TabIndex = 10
        Me.Button_AddTextStyle.Text = "&Add"
        '
        'Button_RemoveTextStyle
        '
        Me.Button_RemoveTextStyle.Enabled = False
        Me.Button_RemoveTextStyle.Location = New System.Drawing.Point(72, 296)
        Me.Button_RemoveTextStyle.Name = "Button_RemoveTextStyle"
        Me.Button_RemoveTextStyle.Size = New System.Drawing.Size(64, 24)
        Me.Button_RemoveTextStyle.TabIndex = 11
        Me.Button_RemoveTextStyle.Text = "&Remove"
        '
        'Button_AcceptName
        '
        Me.Button_AcceptName.Location = New System.Drawing.Point(408, 8)
        Me.Button_AcceptName.Name = "Button_AcceptName"
        Me.Button_AcceptName.Size = New System.Drawing.Size(32, 20)
        Me.Button_AcceptName.TabIndex = 12
        Me.Button_AcceptName.Text = "OK"
        Me.Button_AcceptName.Visible = False
        '
        'Form_TextStyleEditor
        '
        Me.AcceptButton = Me.Button_OK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(448, 415)
        Me.Controls.Add(Me.Button_AcceptName)
        Me.Controls.Add(Me.Button_RemoveTextStyle)
        Me.Controls.Add(Me.Button_AddTextStyle)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.GroupBox_Alignment)
        Me.Controls.Add(Me.PictureBox_Sample)
        Me.Controls.Add(Me.GroupBox_Highlight)
        Me.Controls.Add(Me.GroupBox_Border)
        Me.Controls.Add(Me.GroupBox_Font)
        Me.Controls.Add(Me.TextBox_StyleName)
        Me.Controls.Add(Me.Label_TextStyleName)
        Me.Controls.Add(Me.ListBox_TextStyleNames)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_TextStyleEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Text Styles Editor"
        Me.GroupBox_Font.ResumeLayout(False)
        CType(Me.NumericUpDown_FontSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Border.ResumeLayout(False)
        Me.GroupBox_Highlight.ResumeLayout(False)
        Me.GroupBox_Alignment.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
