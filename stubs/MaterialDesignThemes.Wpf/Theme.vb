' Stand-in for MaterialDesignThemes.Wpf: the light and dark themes and the helper that applies them.
Imports System.Windows
Imports System.Windows.Media

Public Enum BaseTheme
    Light
    Dark
End Enum

Public Interface ITheme
    Function GetBaseTheme() As BaseTheme
    Sub SetBaseTheme(baseTheme As Theme)
End Interface

Public Class Theme
    Implements ITheme

    Public Shared ReadOnly Light As New Theme(BaseTheme.Light, Colors.White, Color.FromRgb(&H21, &H21, &H21))
    Public Shared ReadOnly Dark As New Theme(BaseTheme.Dark, Color.FromRgb(&H30, &H30, &H30), Colors.White)

    Public Property Base As BaseTheme
    Public Property Paper As Color
    Public Property Body As Color

    Public Sub New(base As BaseTheme, paper As Color, body As Color)
        Me.Base = base
        Me.Paper = paper
        Me.Body = body
    End Sub

    Public Function GetBaseTheme() As BaseTheme Implements ITheme.GetBaseTheme
        Return Base
    End Function

    Public Sub SetBaseTheme(baseTheme As Theme) Implements ITheme.SetBaseTheme
        Base = baseTheme.Base
        Paper = baseTheme.Paper
        Body = baseTheme.Body
    End Sub
End Class

''' <summary>
''' Keeps the theme in force for the whole program (light until one is set) and applies it to the
''' application's resources, which every Card draws with.
''' </summary>
Public Class PaletteHelper
    Friend Const PaperKey As String = "MaterialDesignPaper"
    Friend Const BodyKey As String = "MaterialDesignBody"
    Private Shared inForce As Theme = Theme.Light

    Public Function GetTheme() As ITheme
        Return New Theme(inForce.Base, inForce.Paper, inForce.Body)
    End Function

    Public Sub SetTheme(theme As ITheme)
        Dim chosen As Theme = CType(theme, Theme)
        inForce = New Theme(chosen.Base, chosen.Paper, chosen.Body)
        Application.Current.Resources(PaperKey) = New SolidColorBrush(inForce.Paper)
        Application.Current.Resources(BodyKey) = New SolidColorBrush(inForce.Body)
    End Sub
End Class
