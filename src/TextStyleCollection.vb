' Stores paragraph text styles in a dictionary keyed by each style's name, and lets a designer
' edit them. GenerateDefaultStyleSet builds a starting set of three styles through AddStyle.
' Styles are read and written through the name indexer. The component editor takes the styles from
' a TextStyleProvider, shows them in a Form_TextStyleEditor dialog through the designer's UI
' service, and writes them back only when the dialog returns OK.
Option Strict On
Option Explicit On 

Imports System.Drawing
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

<Serializable(), EditorAttribute(GetType(DocumentParagraphTextStylesEditor), GetType(System.Windows.Forms.Design.WindowsFormsComponentEditor))> _
 Public Class DocumentParagraphTextStyles
     Inherits DictionaryBase


     ''' <summary>
     ''' Generates a standard style set for documents
     ''' </summary>
     Public Shared Function GenerateDefaultStyleSet() As DocumentParagraphTextStyles

         Dim tsc As New DocumentParagraphTextStyles

         ' Heading
         Dim HeadingFont As Font = New Font(FontFamily.GenericSansSerif, 14, FontStyle.Bold)
         ' Style names become dictionary keys, so each style in the set needs a different name.
         Dim HeadingStyle As New DocumentParagraphTextStyle("Heading", HeadingFont)
         HeadingStyle.Border = Pens.Black
         HeadingStyle.BottomBorder = True
         HeadingStyle.VerticalAlignment = DocumentParagraphTextStyle.CellTextVerticalAlignment.MiddleAlign
         HeadingStyle.HorizontalAlignment = DocumentParagraphTextStyle.CellTextHorizontalAlignment.CentreAlign
         tsc.AddStyle(HeadingStyle)

         ' Subheading
         Dim SubheadingFont As Font = New Font(FontFamily.GenericSansSerif, 12, FontStyle.Bold)
         Dim SubheadingStyle As New DocumentParagraphTextStyle("Subheading", SubheadingFont)
         SubheadingStyle.Highlight = Color.LightGray
         tsc.AddStyle(SubheadingStyle)

         ' Body
         Dim BodyFont As Font = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular)
         Dim BodyStyle As New DocumentParagraphTextStyle("Body", BodyFont)
         tsc.AddStyle(BodyStyle)

         Return tsc

     End Function

     Default Property Item(ByVal Name As String) As DocumentParagraphTextStyle
         Get
             ' The underlying Hashtable returns Nothing for an unknown name, so this returns
             ' Nothing instead of throwing.
             Return CType(Me.Dictionary(Name), DocumentParagraphTextStyle)
         End Get
         Set(ByVal Value As DocumentParagraphTextStyle)
             ' Adds or replaces under the given key. The key is not checked against Value.Name, so
             ' the two can differ.
             Me.Dictionary(Name) = Value
         End Set
     End Property

     ReadOnly Property Styles() As ICollection
         Get
             ' Values come back in hash order, not in the order they were added.
             Return Dictionary.Values
         End Get
     End Property

     Public Sub Edit()
         Dim tse As New Form_TextStyleEditor
         tse.TextStyles = Me
         ' OK?
         If tse.ShowDialog = DialogResult.OK Then

         End If
         ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
         tse.Dispose()
     End Sub

     Public Sub AddStyle(ByVal Style As DocumentParagraphTextStyle)
         ' Dictionary.Add throws ArgumentException when a style of the same name already exists,
         ' and reading Name fails if Style is Nothing.
         Me.Dictionary.Add(Style.Name, Style)
     End Sub

     Public Sub RemoveStyle(ByVal StyleName As String)
         ' The Contains check means an unknown name does nothing.
         If Me.Dictionary.Contains(StyleName) Then Me.Dictionary.Remove(StyleName)
     End Sub

 End Class

 Public Class DocumentParagraphTextStylesEditor : Inherits WindowsFormsComponentEditor

     ''' <summary>
     ''' This is always called first in the process. If it returns true
     ''' then a discrete GUI element is provided that will edit the component
     ''' in place.
     ''' </summary>
     Public Overrides Function EditComponent(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal component As Object) As Boolean

         Trace.WriteLine("EditComponent", Me.GetType.ToString)

         ' Without a design context and instance, or with a component that is not a
         ' TextStyleProvider, no dialog is shown and False is returned.
         If Not context Is Nothing AndAlso context.Instance IsNot Nothing Then

             If TypeOf component Is StructuredDocuments.TextStyleProvider Then

                 Using tsf As New Form_TextStyleEditor

                 If TypeOf component Is StructuredDocuments.TextStyleProvider Then
                     tsf.TextStyles = CType(component, StructuredDocuments.TextStyleProvider).DocumentTextStyles
                     Dim uiservice As IUIService = CType(context.GetService(GetType(System.Windows.Forms.Design.IUIService)), System.Windows.Forms.Design.IUIService)
                     If uiservice.ShowDialog(tsf) = DialogResult.OK Then
                         ' The edited styles replace the provider's styles, and True reports that
                         ' the component changed.
                         CType(component, StructuredDocuments.TextStyleProvider).DocumentTextStyles = tsf.TextStyles
                         Return True
                     Else
                         Return False
                     End If
                 End If
                 End Using
             End If
         End If
         Return False
     End Function

     Public Sub New()
         Trace.WriteLine("WindowsFormsComponentEditor constructor")
     End Sub

 End Class
