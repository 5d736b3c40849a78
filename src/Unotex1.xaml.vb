Imports System.Windows
Imports MaterialDesignColors.ColorManipulation
Imports MaterialDesignThemes.Wpf
Imports MySql.Data.MySqlClient
Public Class Unotex1

    ''' <summary>
    ''' Holds the confirmation dialog's result as an integer.
    ''' </summary>
    Dim dec As Integer
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)


    End Sub


    Private Sub inscritbtn_Click(sender As Object, e As RoutedEventArgs) Handles inscritbtn.Click

        ' Each click creates a new page, so the page's state is not kept between visits.
        FrameDisplay.Navigate(New DisplayInscription1)
    End Sub

    Private Sub Button_Click(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub Notesbtn_Click(sender As Object, e As RoutedEventArgs) Handles Notesbtn.Click
        FrameDisplay.Navigate(New DisplayNote1)
    End Sub

    Private Sub comptebtn_Click(sender As Object, e As RoutedEventArgs) Handles comptebtn.Click
        FrameDisplay.Navigate(New DisplayUser)
    End Sub

    Protected Overrides Sub OnMouseLeftButtonDown(e As Input.MouseButtonEventArgs)
        MyBase.OnMouseLeftButtonDown(e)
        Me.DragMove()
    End Sub

    Private Sub disconnectbtn_Click(sender As Object, e As RoutedEventArgs) Handles disconnectbtn.Click
        dec = MessageBox.Show("Vous êtes sur le point de vous déconnecter. Pouvez-vous confirmer?", "ATTENTON", MessageBoxButton.YesNo, MessageBoxImage.Question)

        ' MessageBoxResult.Yes and vbYes share the value 6, so this comparison detects the Yes
        ' button.
        If dec = vbYes Then

            Try

                ' Builds a new login window, closes this one, and shows the login window modally.
                ' This handler returns only after the login window closes.
                Dim loginWindow As New MainWindow()
                Me.Close()
                loginWindow.ShowDialog()
            Catch ex As Exception

            End Try
        Else

        End If
    End Sub

    Private Sub etatbtn_Click(sender As Object, e As RoutedEventArgs) Handles etatbtn.Click
        Dim reportWindow As New Window1
        ' Opens the report window modally, which blocks this window until the report window is
        ' closed.
        reportWindow.ShowDialog()
    End Sub

    Private Sub minimisebtn_Click(sender As Object, e As RoutedEventArgs) Handles minimisebtn.Click
        Me.WindowState = WindowState.Minimized
    End Sub

    Private Sub close1btn_Click(sender As Object, e As RoutedEventArgs) Handles close1btn.Click
        ' Closes only this window.
        Me.Close()
    End Sub
End Class
