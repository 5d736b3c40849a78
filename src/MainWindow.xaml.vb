Imports System.Windows
Imports MaterialDesignThemes.Wpf
Imports MySql.Data.MySqlClient
Class MainWindow
    ''' <summary>
    ''' Opened and closed once per login attempt by Login; the connection string comes from the
    ''' "unotes" entry of the application configuration.
    ''' </summary>
    Dim conn As New MySqlConnection(ConfigurationManager.ConnectionStrings("unotes").ConnectionString)
    ''' <summary>
    ''' Reads and writes the application-wide Material Design theme that DarkModes toggles.
    ''' </summary>
    Dim ReadOnly PaletteHelper As New PaletteHelper

    Property IsDarkTheme As Boolean

    Private Sub btn_exit_Click(sender As Object, e As RoutedEventArgs)
        Application.Current.Shutdown()
    End Sub

    Private Property IMAGE As String

    Dim cmd As MySqlCommand
    Dim adp As MySqlDataAdapter
    Dim ds As DataSet
    Dim Result As String

    Property USERNAME As String

    Dim slt As String
    Dim count As Integer

    Property PASSWORD As String

    Dim themes As ITheme

    Private Sub viders()
        txtUsername.Text = ""
        txtPassword.Password = ""
    End Sub
    ''' <summary>
    ''' Counts the user rows that match both the typed name and the password. Exactly one match
    ''' opens the home window, more than one shows a duplicate warning and enables the sign-up
    ''' button, and zero reports bad credentials. The input fields are cleared in all three
    ''' outcomes.
    ''' </summary>
    Private Sub Login()
        USERNAME = txtUsername.Text
        PASSWORD = txtPassword.Password


        slt = "SELECT * FROM user WHERE USERNAME=@USERNAME AND PASSWORD=@PASSWORD"
        ' count is a field shared across attempts, so it must be reset here; otherwise a second
        ' failed attempt would add to the first one's total.
        count = 0

        Try
            conn.Open()
            cmd = New MySqlCommand(slt, conn)
            cmd.Parameters.AddWithValue("@USERNAME", USERNAME)
            cmd.Parameters.AddWithValue("@PASSWORD", PASSWORD)
            Dim dr As MySqlDataReader = cmd.ExecuteReader()

            ' Rows are counted, not just tested for existence, so duplicates can be told apart:
            ' two rows with the same name and password give count 2 and take the warning branch.
            While dr.Read()
                count += 1
            End While
            ' Closes the reader too, before the main window's dialog holds this method open.
            conn.Close()
            If (count = 1) Then
                MessageBox.Show("Vous êtes connecté", "SUCCESS", MessageBoxButton.OK, MessageBoxImage.Information)


                viders()

                Dim homeWindow As New Unotex1()
                Me.Close()
                ' ShowDialog blocks until the home window closes, so the Finally block below runs
                ' only after that.
                homeWindow.ShowDialog()

            ElseIf count > 1 Then
                MessageBox.Show("Identifiant dupliqué veuillez demander à modifier votre identifiant pour qu'il soit unique", "ATTENTION", MessageBoxButton.OK, MessageBoxImage.Information)


                viders()
                ' The sign-up button's handler also calls Login, so enabling it simply allows
                ' another attempt.
                signupBtn.IsEnabled = True

            Else
                MessageBox.Show("Mot de passe ou nom d'utilisateur erronné", "ERREUR", MessageBoxButton.OK, MessageBoxImage.Information)

                viders()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Runs even when Open or the query throws, so the next attempt can open the connection
            ' again.
            conn.Close()
        End Try
    End Sub


    Private Sub themeToogle_Click(sender As Object, e As RoutedEventArgs)
        DarkModes()
    End Sub

    ''' <summary>
    ''' Lets the borderless window be dragged from any area that a control does not handle.
    ''' </summary>
    Protected Overrides Sub OnMouseLeftButtonDown(e As Input.MouseButtonEventArgs)
        MyBase.OnMouseLeftButtonDown(e)
        Me.DragMove()
    End Sub

    Private Sub loginBtn_Click(sender As Object, e As RoutedEventArgs) Handles loginBtn.Click
        Call Login()
    End Sub

    ''' <summary>
    ''' Reads the current theme, flips its base between light and dark, records the new state in
    ''' IsDarkTheme, and then applies the theme.
    ''' </summary>
    Private Sub DarkModes()
        themes = PaletteHelper.GetTheme

        If themes.GetBaseTheme = BaseTheme.Dark Then

            IsDarkTheme = False
            themes.SetBaseTheme(Theme.Light)

        Else

            IsDarkTheme = True
            themes.SetBaseTheme(Theme.Dark)

        End If
        PaletteHelper.SetTheme(themes)

    End Sub

    Private Sub signupBtn_Click(sender As Object, e As RoutedEventArgs) Handles signupBtn.Click
        Call Login()

    End Sub
End Class
