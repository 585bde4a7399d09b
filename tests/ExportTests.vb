''' <summary>
''' The Bugzilla and Zeta export dialogs, run over a table made in the new project's working file
''' (AppData.ResultQuery is the query they export).
''' </summary>
Public Class ExportTests
    Inherits MainFormTest

    Private ReadOnly _file As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    <TearDown>
    Public Sub RemoveFile()
        IO.File.Delete(_file)
    End Sub

    ''' <summary>
    ''' Makes the table and the query. Trial mode adds text to the query, which its closing comment
    ''' takes in.
    ''' </summary>
    Private Sub Query(table As String, query As String)
        Using command As New Data.SQLite.SQLiteCommand(table, AppData.Database)
            command.ExecuteNonQuery()
        End Using
        AppData.ResultQuery = query
    End Sub

    ''' <summary>Chooses the file, exports and gives the caption of the last message.</summary>
    Private Function Export(dialog As Form, fileSelect As Button, ok As Button) As String
        dialog.Show()
        Using watcher As New DialogWatcher With {.OnDialog = DialogWatcher.TypesFileName(_file)}
            fileSelect.PerformClick()
            ok.PerformClick()
            Return watcher.Captions.Last()
        End Using
    End Function

    <Test>
    Public Sub BugzillaRowQuotesTypedValuesAndCarriesTheTester()
        Query("CREATE TABLE t AS SELECT 7 id, 'Yes' tester", "SELECT id, tester FROM t --")
        Using f As New frmExportBugzilla
            f.txtProduct.Text = "Big ""A"""
            f.txtDefaultTester.Text = "Kari"
            Assert.AreEqual("Export for Bugzilla Import", Export(f, f.btnFileSelect, f.btnOK))
        End Using
        Dim row = IO.File.ReadAllLines(_file).Single()
        StringAssert.StartsWith("""Big """"A""""""" & ResourceStrings.LookupString(1961127090), row)
        StringAssert.Contains("Format_Tester" & ResourceStrings.LookupString(1961127098) & "Kari" & ResourceStrings.LookupString(1961127122), row)
    End Sub

    <Test>
    Public Sub ZetaExportsMoreRowsThanWidth()
        ' A new project's Width is 0, so row 101 sets the progress bar past that.
        Query("CREATE TABLE z AS WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 101) SELECT i, '-' s FROM n", "SELECT i, s FROM z --")
        Using f As New frmExportZeta
            Assert.AreEqual("성공", Export(f, f.FileSelectButton, f.OkButton))
        End Using
        Assert.AreEqual(101, IO.File.ReadAllLines(_file).Count(Function(line) line = "<Note>"))
    End Sub

End Class
