Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Windows.Forms.Design


''' <summary>
''' Shows the component in the toolbox and lets the designer edit its style set with
''' DocumentParagraphTextStylesEditor.
''' </summary>
<ToolboxBitmapAttribute(GetType(TextStyleProvider), "TextStyleControl.bmp"), _
 EditorAttribute(GetType(DocumentParagraphTextStylesEditor), GetType(WindowsFormsComponentEditor))> _
 Public Class TextStyleProvider
Inherits Component

#Region " Windows Form Designer generated code "

''' <summary>
''' MyClass.New runs this class's own parameterless constructor, so InitializeComponent has
''' run before the container takes the component and disposes it with its owner.
''' </summary>
Public Sub New(ByVal Container As System.ComponentModel.IContainer)
    MyClass.New()

    'Required for Windows.Forms Class Composition Designer support
    Container.Add(Me)
End Sub

Public Sub New()
    MyBase.New()

    'This call is required by the Component Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

End Sub

'Component overrides dispose to clean up the component list.
Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
        If Not (components Is Nothing) Then
            components.Dispose()
        End If
    End If
    MyBase.Dispose(disposing)
End Sub

'Required by the Component Designer
Private components As System.ComponentModel.IContainer

'NOTE: The following procedure is required by the Component Designer
'It can be modified using the Component Designer.  Do not modify it
'using the code editor.
<System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
    components = New System.ComponentModel.Container
End Sub

#End Region

#Region " Routines for text style provider "

''' <summary>
''' Each provider starts with its own default style set, so the property is not Nothing
''' unless Nothing is assigned.
''' </summary>
Dim _DocumentTextStyles As DocumentParagraphTextStyles = DocumentParagraphTextStyles.GenerateDefaultStyleSet()

<Description("The text styles that can be applied to the structured document")> _
 Public Property DocumentTextStyles() As DocumentParagraphTextStyles
    Get
        Return _DocumentTextStyles
    End Get
    Set(ByVal Value As DocumentParagraphTextStyles)
        ' Nothing is accepted here, and the getter then returns Nothing.
        _DocumentTextStyles = Value
    End Set
End Property


#End Region

#Region " Designer for text style "


#End Region

End Class
