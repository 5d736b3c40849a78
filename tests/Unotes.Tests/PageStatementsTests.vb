''' <summary>
''' Builds the scratch database unotes_test from src/unotes.sql, on the server and account of the
''' pages' connection string, and drops it after the tests.
''' </summary>
Public Class ScratchDatabase
    Implements IDisposable
    ''' <summary>
    ''' Names an account but no database, so Run can drop and create unotes_test while Open appends
    ''' the database name.
    ''' </summary>
    Const Server As String = "Server=localhost;userid=root;password="
    Public ReadOnly Source As String

    Public Sub New()
        Source = AppContext.BaseDirectory
        ' Climbs one folder per pass from the test output folder, stopping at the first folder
        ' that holds src/unotes.sql; TrimEnd drops the trailing separator so GetDirectoryName
        ' yields the parent folder.
        While Not File.Exists(Path.Combine(Source, "src", "unotes.sql"))
            Source = Path.GetDirectoryName(Source.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Source = Path.Combine(Source, "src")
        ' Dropping first clears a database left behind by an earlier run that never reached
        ' Dispose, so CREATE does not fail.
        Run("DROP DATABASE IF EXISTS unotes_test; CREATE DATABASE unotes_test")
        Using conn = Open()
            Dim script As New MySqlScript(conn, File.ReadAllText(Path.Combine(Source, "unotes.sql")))
            script.Execute()
        End Using
    End Sub

    ''' <summary>
    ''' The caller owns the opened connection and must dispose it.
    ''' </summary>
    Public Function Open() As MySqlConnection
        Dim conn As New MySqlConnection(Server & ";Database=unotes_test")
        conn.Open()
        Return conn
    End Function

    Private Sub Run(sql As String)
        Using conn As New MySqlConnection(Server)
            conn.Open()
            Dim cmd As New MySqlCommand(sql, conn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Run("DROP DATABASE unotes_test")
    End Sub
End Class

''' <summary>
''' WPF does not run here, so these tests take the SQL of the pages from their source and run it on
''' the schema.
''' </summary>
Public Class PageStatementsTests
    Implements IClassFixture(Of ScratchDatabase)
    ''' <summary>
    ''' As a class fixture, one scratch database is built before and dropped after all tests of this
    ''' class.
    ''' </summary>
    Private ReadOnly db As ScratchDatabase

    Public Sub New(db As ScratchDatabase)
        Me.db = db
    End Sub

    ''' <summary>
    ''' The SQL string literals of a Visual Basic file, comments left out; the parts of one joined by
    ''' &amp; vbCrLf &amp; count as one.
    ''' </summary>
    Private Shared Function Statements(code As String) As List(Of String)
        ' Merges pieces of one literal, so "SELECT a" & vbCrLf & "FROM t" becomes one literal
        ' holding a line break.
        code = Regex.Replace(code, """(\s*&\s*vbCrLf)+\s*&\s*""", vbCrLf)
        ' The comment branch consumes everything from an apostrophe to the line end, so quotes
        ' inside comments never start a string match; only string matches have group 1, and their
        ' doubled quotes are unescaped.
        Return Regex.Matches(code, "'[^\n]*|""((?:[^""]|"""")*)""").
            Where(Function(m) m.Groups(1).Success).
            Select(Function(m) m.Groups(1).Value.Replace("""""", """").Trim()).
            Where(Function(s) Regex.IsMatch(s, "^(SELECT|INSERT|UPDATE|DELETE)\b", RegexOptions.IgnoreCase)).
            ToList()
    End Function

    Private Function PageCode(page As String) As String
        Return File.ReadAllText(Path.Combine(db.Source, page & ".xaml.vb"))
    End Function

    Private Shared Function StatementOf(code As String, method As String) As String
        ' Takes the first SQL literal after the method's header; if the header is absent, IndexOf
        ' gives -1 and Substring throws.
        Return Statements(code.Substring(code.IndexOf("Sub " & method & "("))).First()
    End Function

    Private Shared Function Command(sql As String, conn As MySqlConnection) As MySqlCommand
        Dim cmd As New MySqlCommand(sql, conn)
        ' Binds each distinct parameter name once, always to the text "1", so any statement can
        ' run.
        For Each name In Regex.Matches(sql, "@\w+").Select(Function(m) m.Value).Distinct()
            cmd.Parameters.AddWithValue(name, "1")
        Next
        Return cmd
    End Function

    <Fact>
    Public Sub EveryStatementOfThePagesRunsOnTheSchema()
        Dim found As New List(Of String)
        Using conn = db.Open()
            For Each page In {"DisplayInscription1", "DisplayNote1", "MainWindow"}
                Dim sqls = Statements(PageCode(page))
                For Each sql In sqls
                    ' Rolling back keeps each statement's changes from affecting the next
                    ' statement or test.
                    Using tx = conn.BeginTransaction(), cmd = Command(sql, conn)
                        cmd.ExecuteNonQuery()
                        tx.Rollback()
                    End Using
                Next
                found.Add(page & ": " & sqls.Count)
            Next
        End Using
        ' Pins the exact number of statements found per page.
        Assert.Equal({"DisplayInscription1: 6", "DisplayNote1: 6", "MainWindow: 1"}, found)
    End Sub

    <Fact>
    Public Sub SearchesGiveTheColumnsInTheOrderTheReloadsList()
        For Each page In {({"DisplayInscription1", "ReloadI", "Find"}), ({"DisplayNote1", "ReloadN", "cheche1_Click"})}
            Dim code = PageCode(page(0))
            ' Needs the form "Select a,b from t"; Split keeps any space after a comma, and a
            ' mismatch gives an empty list that fails the assert.
            Dim listed = Regex.Match(StatementOf(code, page(1)), "^Select (.+) from \w+$", RegexOptions.IgnoreCase).Groups(1).Value
            Using conn = db.Open(), reader = Command(StatementOf(code, page(2)), conn).ExecuteReader()
                Dim columns = Enumerable.Range(0, reader.FieldCount).Select(Function(c) reader.GetName(c))
                Assert.Equal(listed.Split(","c), columns)
            End Using
        Next
    End Sub
End Class
