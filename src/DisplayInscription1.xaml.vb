' Keeps students in the MySQL table etudiant from a page with a list tab and an add/edit tab.
' ReloadI and Find fill a DataSet into the grid, and a double-click copies the chosen row into the
' edit fields, the summary labels and the photo. Ajouter, Modifier, Update and the delete handler
' put a new command with its parameters in the shared cmd field, then pass only the SQL text to
' Executer, which attaches the shared connection, runs it and reports the affected row count.
' Parameters must therefore be on cmd before Executer is called.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports MySql.Data.Types
Imports System
Imports Unotes.Unotex1
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Imaging

Partial Public Class DisplayInscription1
    Inherits Page
#Region "Connexion"
    Private uno As Unotex1
    ''' <summary>
    ''' One connection for the page, read from the "unotes" connection string; ReloadI, Find and
    ''' Executer each open it and close it in Finally, so it is closed between calls.
    ''' </summary>
    Dim conn As MySqlConnection = New MySqlConnection(ConfigurationManager.ConnectionStrings("unotes").ConnectionString)
    Private Sub Page_Loaded(sender As Object, e As RoutedEventArgs)
        ReloadI()
    End Sub

    ''' <summary>
    ''' Switches the edit tab to update mode without clearing the fields, so it edits whatever the
    ''' last double-click loaded; only miseajourbtn is left to save.
    ''' </summary>
    Private Sub opmajbtn_Click(sender As Object, e As RoutedEventArgs) Handles opmajbtn.Click
        miseajourbtn.Visibility = Visibility.Visible
        bordercharge.Visibility = Visibility.Hidden
        chargeImagebtn.Visibility = Visibility.Visible
        oplistetudi.Visibility = Visibility.Hidden
        oqinsmodif.Header = "Modifier un étudiant"
        oqinsmodif.Visibility = Visibility.Visible
        TABinscrit.SelectedItem = oqinsmodif
        ajouterbtn.Visibility = Visibility.Hidden
    End Sub
    Public Property NOM As String
    Public Property ID As String
    Public Property PRENOM As String
    Public Property NAISSANCE As String
    Public Property LIEU As String
    Public Property PARCOURS As String
    Public Property NIVEAU As String
    Public Property SPECIALITE As String
    Private Property INSCRIT As String
    Private Property IMAGE As String

#End Region

    ''' <summary>
    ''' Add mode is the mirror of update mode: fields are emptied and only ajouterbtn is shown to
    ''' save.
    ''' </summary>
    Private Sub opajoutbtn1_Click(sender As Object, e As RoutedEventArgs) Handles opajoutbtn1.Click
        oqinsmodif.Visibility = Visibility.Visible
        bordercharge.Visibility = Visibility.Hidden
        oplistetudi.Visibility = Visibility.Hidden
        chargeImagebtn.Visibility = Visibility.Visible
        oqinsmodif.Header = "Ajouter un étudiant"
        miseajourbtn.Visibility = Visibility.Hidden
        Vider()
        ' A new student starts without the photo of the last one shown.
        opimaged.Source = Nothing
        ajouterbtn.Visibility = Visibility.Visible
        TABinscrit.SelectedItem = oqinsmodif

    End Sub
    ''' <summary>
    ''' MessageBox.Show returns a MessageBoxResult, stored here as a number; Yes is 6, the same
    ''' value as vbYes, which is why the comparison below works.
    ''' </summary>
    Dim decs As Integer
    Dim Sqls As String
    Private Sub opsupprimerbtn_Click(sender As Object, e As RoutedEventArgs) Handles opsupprimerbtn.Click
        ' The ID comes from the label that a double-click fills; with no row loaded it is "", the
        ' DELETE matches no row and Executer shows the failure message.
        ID = oqid.Content
        decs = MessageBox.Show("Vous êtes sur le point de supprimmer l'étudiant" & ID & " . Pouvez-vous confirmer?", "ATTENTON", MessageBoxButton.YesNo, MessageBoxImage.Question)
        ' Only a Yes answer deletes.
        If decs = vbYes Then
            Try
                Sqls = "DELETE FROM etudiant WHERE ID=@ID"
                cmd = New MySqlCommand()
                cmd.Parameters.AddWithValue("@ID", ID & "")
                Executer(Sqls)
                ' Reloading after the delete removes the row from the grid, and Vider then drops
                ' the deleted student's values from the form.
                ReloadI()
                Vider()

            Catch ex As Exception

            End Try
        Else

        End If
    End Sub

    ''' <summary>
    ''' Leaves the edit tab for the list and empties the form, so the next add or update starts
    ''' clean.
    ''' </summary>
    Private Sub terminerbtn_Click(sender As Object, e As RoutedEventArgs) Handles terminerbtn.Click
        oqinsmodif.Visibility = Visibility.Hidden
        chargeImagebtn.Visibility = Visibility.Hidden
        oplistetudi.Visibility = Visibility.Visible
        TABinscrit.SelectedItem = oplistetudi
        Vider()
    End Sub

    ''' <summary>
    ''' Reads the form into the properties and saves them over the row whose ID is in oqid; any
    ''' error while reading is swallowed and the UPDATE still runs with the values read so far.
    ''' </summary>
    Private Sub Modifier()
        Try
            ID = oqid.Content
            NOM = oqnom.Text
            PRENOM = oqprenom.Text
            ' An empty date picker or photo gives "", so no field keeps an earlier student's value.
            NAISSANCE = oqnaissance.SelectedDate & ""
            LIEU = oqlieu.Text
            PARCOURS = oqparcours.Text
            NIVEAU = oqniveau.Text
            SPECIALITE = oqspecialite.Text
            INSCRIT = oqinscrit.SelectedDate & ""
            IMAGE = opimaged.Source?.ToString()
        Catch ex As Exception

        End Try

        ' This statement writes both INSCRIT and IMAGE, while Update writes IMAGE but not INSCRIT.
        Sqls = "UPDATE etudiant SET NOM=@NOM, PRENOM=@PRENOM, NAISSANCE=@NAISSANCE, LIEU=@LIEU, PARCOURS =@PARCOURS, NIVEAU=@NIVEAU, SPECIALITE=@SPECIALITE, INSCRIT=@INSCRIT, IMAGE=@IMAGE WHERE ID=@ID;"
        cmd = New MySqlCommand()
        cmd.Parameters.AddWithValue("@NOM", NOM & "")
        cmd.Parameters.AddWithValue("@PRENOM", PRENOM & "")
        cmd.Parameters.AddWithValue("@NAISSANCE", NAISSANCE & "")
        cmd.Parameters.AddWithValue("@LIEU", LIEU & "")
        cmd.Parameters.AddWithValue("@PARCOURS", PARCOURS & "")
        cmd.Parameters.AddWithValue("@NIVEAU", NIVEAU & "")
        cmd.Parameters.AddWithValue("@SPECIALITE", SPECIALITE & "")
        cmd.Parameters.AddWithValue("@INSCRIT", INSCRIT & "")
        cmd.Parameters.AddWithValue("@IMAGE", IMAGE & "")
        cmd.Parameters.AddWithValue("@ID", ID & "")
        Executer(Sqls)
    End Sub
    ''' <summary>
    ''' Unlike Modifier, reads SelectedDate.Value and Source directly with no Try, so an empty date
    ''' picker or no photo throws to the caller before any SQL is built.
    ''' </summary>
    Private Sub Update()
        ID = oqid.Content
        NOM = oqnom.Text
        PRENOM = oqprenom.Text
        ' The Date is turned into text on assignment to the String property, in the current
        ' culture's format.
        NAISSANCE = oqnaissance.SelectedDate.Value
        LIEU = oqlieu.Text
        PARCOURS = oqparcours.Text
        NIVEAU = oqniveau.Text
        SPECIALITE = oqspecialite.Text
        INSCRIT = oqinscrit.SelectedDate.Value
        IMAGE = opimaged.Source.ToString()

        Sqls = "UPDATE etudiant SET NOM=@NOM, PRENOM=@PRENOM, NAISSANCE=@NAISSANCE,LIEU=@LIEU, PARCOURS=@PARCOURS,NIVEAU=@NIVEAU, SPECIALITE=@SPECIALITE, IMAGE=@IMAGE WHERE ID=@ID"
        cmd = New MySqlCommand()
        cmd.Parameters.AddWithValue("@NOM", NOM & "")
        cmd.Parameters.AddWithValue("@PRENOM", PRENOM & "")
        cmd.Parameters.AddWithValue("@NAISSANCE", NAISSANCE & "")
        cmd.Parameters.AddWithValue("@LIEU", LIEU & "")
        cmd.Parameters.AddWithValue("@PARCOURS", PARCOURS & "")
        cmd.Parameters.AddWithValue("@NIVEAU", NIVEAU & "")
        cmd.Parameters.AddWithValue("@SPECIALITE", SPECIALITE & "")
        cmd.Parameters.AddWithValue("@IMAGE", IMAGE & "")
        cmd.Parameters.AddWithValue("@ID", ID & "")
        Executer(Sqls)
    End Sub

    Dim cmd As MySqlCommand
    Dim adp As MySqlDataAdapter
    Dim ds As DataSet
    Private Property ids As String
    Dim IDFind As String

    ''' <summary>
    ''' Searches on an exact NOM match with the text typed in opfind; a name typed as "Diallo"
    ''' returns only rows whose NOM equals that text, and an empty box returns rows with an empty
    ''' NOM.
    ''' </summary>
    Private Sub Find()
        IDFind = opfind.Text
        Try
            conn.Open()
            cmd = New MySqlCommand("Select * from etudiant WHERE NOM=@NOM", conn)
            cmd.Parameters.AddWithValue("@NOM", IDFind & "")
            adp = New MySqlDataAdapter(cmd)
            ds = New DataSet()
            ' The table name matches ReloadI's, so the grid shows search results and full lists
            ' the same way.
            adp.Fill(ds, "LoadDataBinding")
            inscrigrid.DataContext = ds
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the form as a new row; the statement lists no ID column, so the value read into ID
    ''' here is not written.
    ''' </summary>
    Private Sub Ajouter()

        Try
            ID = inscrigrid.SelectedIndex
            NOM = oqnom.Text
            PRENOM = oqprenom.Text
            NAISSANCE = oqnaissance.SelectedDate & ""
            LIEU = oqlieu.Text
            PARCOURS = oqparcours.Text
            NIVEAU = oqniveau.Text
            SPECIALITE = oqspecialite.Text
            INSCRIT = oqinscrit.SelectedDate & ""
            IMAGE = opimaged.Source?.ToString()

        Catch ex As Exception

        End Try
        Sqls = " INSERT INTO etudiant (NOM, PRENOM,NAISSANCE,LIEU,PARCOURS,NIVEAU,SPECIALITE,INSCRIT, IMAGE)

VALUES(@NOM,@PRENOM, @NAISSANCE, @LIEU, @PARCOURS,@NIVEAU,@SPECIALITE, @INSCRIT,@IMAGE)"
        cmd = New MySqlCommand()
        cmd.Parameters.AddWithValue("@NOM", NOM & "")
        cmd.Parameters.AddWithValue("@PRENOM", PRENOM & "")
        cmd.Parameters.AddWithValue("@NAISSANCE", NAISSANCE & "")
        cmd.Parameters.AddWithValue("@LIEU", LIEU & "")
        cmd.Parameters.AddWithValue("@PARCOURS", PARCOURS & "")
        cmd.Parameters.AddWithValue("@NIVEAU", NIVEAU & "")
        cmd.Parameters.AddWithValue("@SPECIALITE", SPECIALITE & "")
        cmd.Parameters.AddWithValue("@INSCRIT", INSCRIT & "")
        cmd.Parameters.AddWithValue("@IMAGE", IMAGE & "")
        Executer(Sqls)
    End Sub
    ''' <summary>
    ''' Empties every field and the ID label but not the photo, which opajoutbtn1 clears on its own.
    ''' </summary>
    Private Sub Vider()
        oqid.Content = ""
        oqnom.Text = ""
        oqprenom.Text = ""
        oqnaissance.Text = ""
        oqlieu.Text = ""
        oqparcours.Text = ""
        oqniveau.Text = ""
        oqspecialite.Text = ""
        oqinscrit.Text = ""
    End Sub
    ''' <summary>
    ''' Loads every student into the grid; a failure shows the full exception text and leaves the
    ''' previous DataContext in place.
    ''' </summary>
    Private Sub ReloadI()
        Try
            conn.Open()
            ' The column order here fixes the indexes the double-click handler reads: 0 ID, 1 NOM,
            ' through 9 IMAGE.
            cmd = New MySqlCommand("Select ID,NOM,PRENOM,NAISSANCE,LIEU,PARCOURS,NIVEAU,SPECIALITE,INSCRIT,IMAGE from etudiant", conn)
            adp = New MySqlDataAdapter(cmd)
            ds = New DataSet()
            adp.Fill(ds, "LoadDataBinding")
            inscrigrid.DataContext = ds
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        Finally
            conn.Close()
        End Try
    End Sub
    Dim Result As String
    ''' <summary>
    ''' Runs the command that the caller prepared in cmd, setting its connection and SQL text just
    ''' before execution.
    ''' </summary>
    Private Sub Executer(slt As String)
        Try
            conn.Open()
            With cmd
                .Connection = conn
                .CommandText = slt
                ' ExecuteNonQuery returns the affected row count, kept as text; for example
                ' deleting one matching student gives "1", which compares as 1 and shows success.
                Result = cmd.ExecuteNonQuery()
            End With
            ' Zero rows, such as an UPDATE or DELETE whose ID matches nothing, is reported as a
            ' failure even though no exception occurred.
            If Result = 0 Then
                MessageBox.Show("Opération échouée", "ERREUR", MessageBoxButton.OK, MessageBoxImage.Information)
            Else
                MessageBox.Show("Opération réussie", "SUCCESS", MessageBoxButton.OK, MessageBoxImage.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reloading after the insert makes the new row appear in the grid.
    ''' </summary>
    Private Sub ajouterbtn_Click(sender As Object, e As RoutedEventArgs) Handles ajouterbtn.Click
        Ajouter()
        ReloadI()
    End Sub

    Private Sub viderbtn_Click(sender As Object, e As RoutedEventArgs) Handles viderbtn.Click
        Vider()
    End Sub

    Private Sub opcheche1_Click(sender As Object, e As RoutedEventArgs) Handles opcheche1.Click
        Find()
    End Sub
    Public Property az As Unotex1
    Dim bitst As BitmapImage
    ''' <summary>
    ''' Fills the summary labels, the edit fields and the photo from the double-clicked row; any
    ''' exception ends in the empty Catch, leaving the fields filled so far.
    ''' </summary>
    Private Sub inscrigrid_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs) Handles inscrigrid.MouseDoubleClick
        Try
            If (sender IsNot Nothing) Then
                Dim dgr As DataGrid = TryCast(sender, DataGrid)
                If (dgr IsNot Nothing And dgr.SelectedItem IsNot Nothing And dgr.SelectedItems.Count = 1) Then
                    ' If the row has no generated container, dr is Nothing, dr.Item throws and the
                    ' handler stops quietly.
                    Dim dr As DataGridRow = TryCast(dgr.ItemContainerGenerator.ContainerFromItem(dgr.SelectedItem), DataGridRow)
                    Dim drv As DataRowView = dr.Item

                    az = New Unotex1
                    L1.Content = drv.Item(1).ToString()
                    L2.Content = drv.Item(2).ToString()
                    L3.Content = drv.Item(3).ToString()
                    ' Joins PARCOURS and NIVEAU, so values "A" and "2" show as "A - 2".
                    L4.Content = drv.Item(5).ToString() & " - " & drv.Item(6).ToString()
                    L5.Content = drv.Item(7).ToString()
                    L6.Content = drv.Item(8).ToString()

                    ' Filling the hidden ID label is what lets delete and Modifier target this
                    ' row.
                    oqid.Content = drv.Item(0).ToString()
                    oqnom.Text = drv.Item(1).ToString()
                    oqprenom.Text = drv.Item(2).ToString()
                    oqnaissance.Text = drv.Item(3).ToString()
                    oqlieu.Text = drv.Item(4).ToString()
                    oqparcours.Text = drv.Item(5).ToString()
                    oqniveau.Text = drv.Item(6).ToString()
                    oqspecialite.Text = drv.Item(7).ToString()
                    oqinscrit.Text = drv.Item(8).ToString()
                    ' Column 9 holds the text that Ajouter or Modifier took from
                    ' opimaged.Source.ToString(): an absolute file URI, or empty without a photo.
                    ' Cleared first, so a photo that fails to load leaves none, not the last student's.
                    opimaged.Source = Nothing
                    opimaged.Source = New BitmapImage(New Uri("" + drv.Item(9) + "", UriKind.RelativeOrAbsolute))
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub opreload_Click(sender As Object, e As RoutedEventArgs) Handles opreload.Click
        ReloadI()
    End Sub

    Private Sub miseajourbtn_Click(sender As Object, e As RoutedEventArgs) Handles miseajourbtn.Click
        Modifier()
    End Sub

    ''' <summary>
    ''' Lets the user pick a photo file for the form; nothing is saved until Ajouter or Modifier
    ''' runs.
    ''' </summary>
    Private Sub chargeImagebtn_Click(sender As Object, e As RoutedEventArgs) Handles chargeImagebtn.Click
        Dim findimg As Microsoft.Win32.OpenFileDialog = New Microsoft.Win32.OpenFileDialog()
        ' ShowDialog returns a nullable Boolean; Cancel gives False and the current photo stays.
        If (findimg.ShowDialog() = True) Then
            ' The full file path becomes an absolute file URI. That URI's text is what Ajouter and
            ' Modifier store.
            opimaged.Source = New BitmapImage(New Uri(findimg.FileName))
        End If

    End Sub


    ''' <summary>
    ''' Has the same effect as Page_Loaded: both reload the grid.
    ''' </summary>
    Private Sub Page_Loaded_2(sender As Object, e As RoutedEventArgs)
        ReloadI()
    End Sub
End Class
