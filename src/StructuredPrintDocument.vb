Imports System.Drawing.Printing
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms.Design


''' <summary>
''' Toolbox icon loaded from the named embedded bitmap resource.
''' </summary>
<Drawing.ToolboxBitmapAttribute(GetType(StructuredPrintDocumentProvider), "StructuredPrintDocument.bmp")> _
 Public Class StructuredPrintDocumentProvider
    Inherits Component

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' Runs this class's own parameterless constructor before the component is registered
        ' with its container.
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
        components = New System.ComponentModel.Container()
    End Sub

#End Region

    Dim _Document As StructuredPrintDocument


    Dim _TextStyleProvider As TextStyleProvider
    Public Property TextStyleProvider() As TextStyleProvider
        Get
            ' Created on first read, so the getter never returns Nothing. The new provider
            ' holds the default style set, and it is not added to components, so Dispose here
            ' does not release it.
            If _TextStyleProvider Is Nothing Then _TextStyleProvider = New TextStyleProvider
            Return _TextStyleProvider
        End Get
        Set(ByVal Value As TextStyleProvider)
            ' Assigning Nothing makes the next read create a fresh provider with default
            ' styles.
            _TextStyleProvider = Value
        End Set
    End Property


End Class

Public Class StructuredPrintDocument

End Class
