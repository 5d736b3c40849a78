' Stand-in for MaterialDesignThemes.Wpf: the card, the dialog host and the hint that Unotes uses.
Imports System.Windows
Imports System.Windows.Controls

<Assembly: Markup.XmlnsDefinition("http://materialdesigninxaml.net/winfx/xaml/themes", "MaterialDesignThemes.Wpf")>

''' <summary>
''' A content control drawn on the paper colour of the theme in force (see PaletteHelper.SetTheme).
''' </summary>
Public Class Card
    Inherits ContentControl

    Shared Sub New()
        Dim paper As New FrameworkElementFactory(GetType(Border))
        paper.SetValue(Border.BackgroundProperty, New TemplateBindingExtension(BackgroundProperty))
        paper.SetValue(Border.CornerRadiusProperty, New CornerRadius(4))
        paper.AppendChild(New FrameworkElementFactory(GetType(ContentPresenter)))
        TemplateProperty.OverrideMetadata(GetType(Card), New FrameworkPropertyMetadata(New ControlTemplate(GetType(Card)) With {.VisualTree = paper}))
    End Sub

    Public Sub New()
        SetResourceReference(BackgroundProperty, PaletteHelper.PaperKey)
        SetResourceReference(ForegroundProperty, PaletteHelper.BodyKey)
    End Sub
End Class

Public Class DialogHost
    Inherits ContentControl
End Class

Public NotInheritable Class HintAssist
    Public Shared ReadOnly HintProperty As DependencyProperty = DependencyProperty.RegisterAttached("Hint", GetType(Object), GetType(HintAssist))

    Public Shared Function GetHint(element As DependencyObject) As Object
        Return element.GetValue(HintProperty)
    End Function

    Public Shared Sub SetHint(element As DependencyObject, value As Object)
        element.SetValue(HintProperty, value)
    End Sub
End Class
