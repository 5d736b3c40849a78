Imports System.Windows
Public Class Window1
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez le code d'initialisation après l'appel InitializeComponent().
        ReportViewer.Owner = Me
    End Sub
    Private Sub ReportViewer_Loaded(sender As Object, e As RoutedEventArgs) Handles ReportViewer.Loaded

    End Sub

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        Dim rpt As New CrystalReport1
        rpt.Load("CrystalReport1.rpt")

        ReportViewer.ViewerCore.ReportSource = rpt

    End Sub

    Private Sub Button_Click(sender As Object, e As RoutedEventArgs)
        Me.Close()
    End Sub
End Class
