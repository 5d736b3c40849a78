' Code-behind for a WPF page that lists, searches, adds, edits and deletes rows of the MySQL notes
' table, choosing the student from a grid filled from the etudiant table. A single connection
' field is shared by every data method, and each one opens it and closes it in Finally.
' Double-clicking a grid row copies its columns into the edit controls and labels. The add, update
' and delete handlers read those controls, and add and update recompute the average through
' calcMoyenne before passing parameterized SQL to Executer. The panel buttons switch visibility
' and the selected tab between the list and the edit tab.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports MySql.Data.MySqlClient

Public Class DisplayNote1
    Property DEVOIR As String
    Property EXAMEN As String
    Property ID_NOTE As String
    Property ID_ETUDIANT As String
    Property ECUE As String
    Property MOYENNE As String
    ''' <summary>
    ''' Built once from the unotes connection string and reused by every query, so a second Open
    ''' while it is still open would fail.
    ''' </summary>
    Dim conn As New MySqlConnection(ConfigurationManager.ConnectionStrings("unotes").ConnectionString)
    ''' <summary>
    ''' Holds the MessageBox result as an Integer, so it can be compared with vbYes, which has the
    ''' same value as MessageBoxResult.Yes (6).
    ''' </summary>
    Dim decs As Integer
    Dim cmd As MySqlCommand
    Dim adp As MySqlDataAdapter
    Dim ds As DataSet
    ''' <summary>
    ''' Result is a String, so the row count from ExecuteNonQuery is stored as text and converted
    ''' back for the = 0 test in Executer.
    ''' </summary>
    Dim Result, Sqls As String
    Dim IDFind As String
    ''' <summary>
    ''' Reloads every note into a DataSet table named LoadDataBinding and makes that DataSet the
    ''' grid's DataContext, replacing any search result.
    ''' </summary>
    Private Sub ReloadN()
        Try
            conn.Open()
            ' The column order fixes the indexes 0 to 5 that Notegrid_MouseDoubleClick reads, so
            ' reordering this list changes which control each column fills.
            Dim objcmd As New MySqlCommand("Select ID_NOTE,DEVOIR,EXAMEN,MOYENNE,ID_ETUDIANT,ECUE from notes", conn)
            Dim objdap As New MySqlDataAdapter(objcmd)
            Dim objds As New DataSet
            objdap.Fill(objds, "LoadDataBinding")
            Notegrid.DataContext = objds
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        Finally
            conn.Close()
        End Try
    End Sub
    Private Sub Page_Loaded_1(sender As Object, e As RoutedEventArgs)
        Call ReloadN()
    End Sub

    Private Sub supprimerbtn_Click(sender As Object, e As RoutedEventArgs) Handles supprimerbtn.Click
        ' The label is filled by a Notegrid double-click, so the delete targets the last row
        ' picked there.
        ID_NOTE = idnotelbl.Content

        decs = MessageBox.Show("Vous êtes sur le point de supprimmer l'étudiant" + ID_NOTE + " . Pouvez-vous confirmer?", "ATTENTON", MessageBoxButton.YesNo, MessageBoxImage.Question)

        ' The delete runs only on Yes. Executer shows its own errors, and anything else thrown
        ' here is swallowed.
        If decs = vbYes Then

            Try
                Sqls = "DELETE FROM notes WHERE ID_NOTE=@idnote"
                Call Executer(Sqls, New MySqlParameter("@idnote", ID_NOTE))
                ' The grid is refreshed and the fields are cleared only after the delete call
                ' returns.
                Call ReloadN()
                devoirtxt.Text = ""
                examentxt.Text = ""
                moytxt.Text = ""
                maticb.Text = ""

            Catch ex As Exception

            End Try
        Else

        End If
    End Sub
    ''' <summary>
    ''' Opens the edit tab in update mode without clearing the fields, so it edits whatever the last
    ''' double-click loaded.
    ''' </summary>
    Private Sub opmajbtn_Click(sender As Object, e As RoutedEventArgs) Handles opmajbtn.Click

        miseajourbtn.Visibility = Visibility.Visible
        oplistnote.Visibility = Visibility.Hidden
        oqnotemodif.Header = "Modifier un étudiant"
        oqnotemodif.Visibility = Visibility.Visible
        tabnotes.SelectedItem = oqnotemodif
        ajouterbtn.Visibility = Visibility.Hidden


    End Sub

    ''' <summary>
    ''' Opens the same tab in add mode, clearing the score fields and showing only the add button.
    ''' </summary>
    Private Sub opajoutbtn1_Click(sender As Object, e As RoutedEventArgs) Handles opajoutbtn1.Click
        oqnotemodif.Visibility = Visibility.Visible
        oplistnote.Visibility = Visibility.Hidden
        oqnotemodif.Header = "Ajouter une note"
        miseajourbtn.Visibility = Visibility.Hidden
        devoirtxt.Text = ""
        examentxt.Text = ""
        moytxt.Text = ""
        maticb.Text = ""
        ajouterbtn.Visibility = Visibility.Visible
        tabnotes.SelectedItem = oqnotemodif
    End Sub

    Private Sub viderbtn_Click(sender As Object, e As RoutedEventArgs) Handles viderbtn.Click
        devoirtxt.Text = ""
        examentxt.Text = ""
        moytxt.Text = ""
        maticb.Text = ""
    End Sub

    Private Sub miseajourbtn_Click(sender As Object, e As RoutedEventArgs) Handles miseajourbtn.Click
        ID_NOTE = idnotelbl.Content
        ID_ETUDIANT = nomselect.Content
        DEVOIR = devoirtxt.Text
        EXAMEN = examentxt.Text
        ECUE = maticb.Text
        MOYENNE = moytxt.Text
        Try
            ' A non-numeric or empty score makes CInt throw, so the message is shown and the
            ' update is abandoned.
            Call calcMoyenne()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        ' Read again because calcMoyenne has just rewritten moytxt, which replaces the value taken
        ' before the call.
        MOYENNE = moytxt.Text
        Sqls = "UPDATE notes SET DEVOIR=@devoir, EXAMEN=@examen,MOYENNE=@moyenne, ID_ETUDIANT=@idetudiant,ECUE=@ecue WHERE ID_NOTE=@idnote"
        ' Nothing here reloads the grid, so the change appears only after opreload or another
        ' reload.
        Call Executer(Sqls, New MySqlParameter("@devoir", DEVOIR), New MySqlParameter("@examen", EXAMEN), New MySqlParameter("@moyenne", MOYENNE), New MySqlParameter("@idetudiant", ID_ETUDIANT), New MySqlParameter("@ecue", ECUE), New MySqlParameter("@idnote", ID_NOTE))
    End Sub
    ''' <summary>
    ''' Averages the two scores with integer rounding. For example, 13 and 14 give 13.5, which CInt
    ''' rounds to 14, while 12 and 13 give 12.5, which rounds to 12, because CInt rounds halves to
    ''' the even number.
    ''' </summary>
    Private Sub calcMoyenne()
        Dim devoirI, examenI, moyI As Integer
        devoirI = CInt(devoirtxt.Text)
        examenI = CInt(examentxt.Text)
        moyI = CInt((devoirI + examenI) / 2)
        moytxt.Text = CStr(moyI)
    End Sub

    Private Sub Notegrid_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs) Handles Notegrid.MouseDoubleClick
        Try
            Dim dr As DataGridRow
            If Not sender Is Nothing Then
                Dim dg As DataGrid = TryCast(sender, DataGrid)
                ' Acts only when exactly one row is selected. Any failure in reading the row is
                ' silently ignored by the empty Catch.
                If Not dg Is Nothing And Not dg.SelectedItem Is Nothing And dg.SelectedItems.Count = 1 Then
                    dr = TryCast(dg.ItemContainerGenerator.ContainerFromItem(dg.SelectedItem), DataGridRow)
                    ' The item is a DataRowView of the bound DataSet table, and its indexes follow
                    ' ReloadN's column list. After a search, they follow the table's own column
                    ' order, because that query uses Select *.
                    Dim drview As DataRowView = dr.Item
                    idnotelbl.Content = drview.Item(0).ToString()
                    maticb.Text = drview.Item(5).ToString()
                    devoirtxt.Text = drview.Item(1).ToString()
                    examentxt.Text = drview.Item(2).ToString()
                    moytxt.Text = drview.Item(3).ToString()
                    nomselect.Content = drview.Item(4).ToString()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs any non-query with the given parameters and reports success or failure from the
    ''' affected-row count. For example, deleting an ID that matches no row returns 0 and shows the
    ''' failure message.
    ''' </summary>
    Private Sub Executer(ByVal slt As String, ByVal ParamArray parametres() As MySqlParameter)
        Try
            conn.Open()
            cmd = New MySqlCommand(slt, conn)
            cmd.Parameters.AddRange(parametres)
            Result = cmd.ExecuteNonQuery()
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
    ''' Column 0 is ID in ReloadK's query. That value becomes the ID_ETUDIANT for later adds and
    ''' updates.
    ''' </summary>
    Private Sub NomGrid_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs) Handles NomGrid.MouseDoubleClick
        Try
            Dim dr As DataGridRow
            If Not sender Is Nothing Then
                Dim dg As DataGrid = TryCast(sender, DataGrid)
                If Not dg Is Nothing And Not dg.SelectedItem Is Nothing And dg.SelectedItems.Count = 1 Then
                    dr = TryCast(dg.ItemContainerGenerator.ContainerFromItem(dg.SelectedItem), DataGridRow)

                    Dim drview As DataRowView = dr.Item
                    nomselect.Content = drview.Item(0).ToString()

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ajouterbtn_Click(sender As Object, e As RoutedEventArgs) Handles ajouterbtn.Click
        Try
            ' Errors while collecting the fields are ignored, so the insert still goes ahead with
            ' whatever values were read.
            ID_ETUDIANT = nomselect.Content
            DEVOIR = devoirtxt.Text
            EXAMEN = examentxt.Text
            ECUE = maticb.Text
            MOYENNE = moytxt.Text

        Catch ex As Exception

        End Try

        ' A non-numeric score is shown and stops the insert here.
        Try
            Call calcMoyenne()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        MOYENNE = moytxt.Text

        ' ID_NOTE is left out of the column list, so only the five values are sent.
        Sqls = " INSERT INTO notes (DEVOIR, EXAMEN,MOYENNE,ID_ETUDIANT,ECUE)" & vbCrLf & vbCrLf & "VALUES(@devoir,@examen,@moyenne, @idetudiant, @ecue)"

        Call Executer(Sqls, New MySqlParameter("@devoir", DEVOIR), New MySqlParameter("@examen", EXAMEN), New MySqlParameter("@moyenne", MOYENNE), New MySqlParameter("@idetudiant", ID_ETUDIANT), New MySqlParameter("@ecue", ECUE))

    End Sub
    ''' <summary>
    ''' Fills the student grid with ID, NOM and PRENOM, using the same shared connection and the
    ''' same table name as ReloadN.
    ''' </summary>
    Private Sub ReloadK()
        Try
            conn.Open()
            Dim objcmd As New MySqlCommand("Select ID,NOM,PRENOM from etudiant", conn)
            Dim objdap As New MySqlDataAdapter(objcmd)
            Dim objds As New DataSet
            objdap.Fill(objds, "LoadDataBinding")
            NomGrid.DataContext = objds
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the students each time the edit tab raises Loaded.
    ''' </summary>
    Private Sub oqnotemodif_Loaded(sender As Object, e As RoutedEventArgs) Handles oqnotemodif.Loaded
        Call ReloadK()
    End Sub

    ''' <summary>
    ''' Returns to the list and clears the score fields. The id labels keep their last values.
    ''' </summary>
    Private Sub terminerbtn_Click(sender As Object, e As RoutedEventArgs) Handles terminerbtn.Click
        oqnotemodif.Visibility = Visibility.Hidden
        oplistnote.Visibility = Visibility.Visible
        tabnotes.SelectedItem = oplistnote
        devoirtxt.Text = ""
        examentxt.Text = ""
        moytxt.Text = ""
        maticb.Text = ""
    End Sub

    ''' <summary>
    ''' Filters notes by an exact ECUE match on the typed text and replaces the grid's DataContext.
    ''' The full list comes back only through ReloadN.
    ''' </summary>
    Private Sub cheche1_Click(sender As Object, e As RoutedEventArgs) Handles cheche1.Click
        IDFind = opfind.Text
        Try
            conn.Open()
            cmd = New MySqlCommand("Select * from notes WHERE ECUE=@ecue", conn)
            cmd.Parameters.AddWithValue("@ecue", IDFind)
            adp = New MySqlDataAdapter(cmd)
            ds = New DataSet()
            adp.Fill(ds, "LoadDataBinding")
            Notegrid.DataContext = ds
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        Finally
            conn.Close()
        End Try
    End Sub

    Private Sub opreload_Click(sender As Object, e As RoutedEventArgs) Handles opreload.Click
        Call ReloadN()
    End Sub
End Class
