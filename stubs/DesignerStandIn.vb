' Stand-in for the Windows Forms designer, which is not on these machines: the context it hands a
' component editor for the component being edited, and its IUIService, whose ShowDialog shows the
' form modally. Members that nothing calls stay empty.
Imports System.ComponentModel
Imports System.Windows.Forms.Design

Public Class DesignerContextStandIn
    Implements ITypeDescriptorContext

    Private ReadOnly _Component As Object
    Private ReadOnly _UIService As New DesignerUIServiceStandIn

    Public Sub New(ByVal Component As Object)
        _Component = Component
    End Sub

    Public ReadOnly Property Instance() As Object Implements ITypeDescriptorContext.Instance
        Get
            Return _Component
        End Get
    End Property

    Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
        ' Only IUIService is answered here and every other service type gives Nothing, whereas a
        ' real designer context forwards such requests to the designer's own services.
        If serviceType Is GetType(IUIService) Then Return _UIService
        Return Nothing
    End Function

    Public ReadOnly Property Container() As IContainer Implements ITypeDescriptorContext.Container
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property PropertyDescriptor() As PropertyDescriptor Implements ITypeDescriptorContext.PropertyDescriptor
        Get
            Return Nothing
        End Get
    End Property

    Public Function OnComponentChanging() As Boolean Implements ITypeDescriptorContext.OnComponentChanging
        Return True
    End Function

    Public Sub OnComponentChanged() Implements ITypeDescriptorContext.OnComponentChanged
    End Sub

End Class

Public Class DesignerUIServiceStandIn
    Implements IUIService

    Public Function ShowDialog(ByVal form As Form) As DialogResult Implements IUIService.ShowDialog
        Return form.ShowDialog()
    End Function

    Public ReadOnly Property Styles() As IDictionary Implements IUIService.Styles
        Get
            Return Nothing
        End Get
    End Property

    Public Function CanShowComponentEditor(ByVal component As Object) As Boolean Implements IUIService.CanShowComponentEditor
        Return False
    End Function

    Public Function GetDialogOwnerWindow() As IWin32Window Implements IUIService.GetDialogOwnerWindow
        Return Nothing
    End Function

    Public Sub SetUIDirty() Implements IUIService.SetUIDirty
    End Sub

    Public Function ShowComponentEditor(ByVal component As Object, ByVal parent As IWin32Window) As Boolean Implements IUIService.ShowComponentEditor
        Return False
    End Function

    ''' <summary>
    ''' ShowError and ShowMessage show nothing here, and the three-argument ShowMessage returns
    ''' DialogResult.None, whereas the designer's service displays the text and returns the button
    ''' chosen.
    ''' </summary>
    Public Sub ShowError(ByVal message As String) Implements IUIService.ShowError
    End Sub

    Public Sub ShowError(ByVal ex As Exception) Implements IUIService.ShowError
    End Sub

    Public Sub ShowError(ByVal ex As Exception, ByVal message As String) Implements IUIService.ShowError
    End Sub

    Public Sub ShowMessage(ByVal message As String) Implements IUIService.ShowMessage
    End Sub

    Public Sub ShowMessage(ByVal message As String, ByVal caption As String) Implements IUIService.ShowMessage
    End Sub

    Public Function ShowMessage(ByVal message As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult Implements IUIService.ShowMessage
        Return DialogResult.None
    End Function

    Public Function ShowToolWindow(ByVal toolWindow As Guid) As Boolean Implements IUIService.ShowToolWindow
        Return False
    End Function

End Class
