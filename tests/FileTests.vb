''' <summary>
''' Tests saving, save-as, opening, new and close on the main form, each test in its own temporary
''' folder made in MakeFolder and removed in RemoveFolder. File dialogs are answered through
''' DialogWatcher.TypesFileName, and IsSqlite shows that a saved project is not a plain SQLite
''' database. Several tests also check the program state afterwards: ProjectPath, IsModified, the
''' form's Enabled flag and the open transaction on AppData.Database. CipherTests checks FileStore's
''' encrypt and decrypt pair directly, without the form.
''' </summary>
Public Class FileTests
    Inherits MainFormTest

    ''' <summary>
    ''' A new random folder is set for each test, so files from one test never reach another.
    ''' </summary>
    Private _folder As String

    <SetUp>
    Public Sub MakeFolder()
        _folder = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(_folder)
    End Sub

    <TearDown>
    Public Sub RemoveFolder()
        ' Read-only flags, such as the one ReadOnlyTargetIsRefused sets, are cleared so the
        ' recursive delete can remove every file.
        For Each file As String In IO.Directory.GetFiles(_folder)
            IO.File.SetAttributes(file, IO.FileAttributes.Normal)
        Next
        IO.Directory.Delete(_folder, True)
    End Sub

    Friend Shared Function IsSqlite(path As String) As Boolean
        ' Only the first 15 bytes are compared with the SQLite header text. A shorter file yields
        ' fewer bytes and simply does not match.
        Dim head = IO.File.ReadAllBytes(path).Take(15).ToArray()
        Return Text.Encoding.ASCII.GetString(head) = "SQLite format 3"
    End Function

    <Test>
    Public Sub SaveAsksForTheNameOnceThenWritesTheEncryptedFile()
        Dim target = IO.Path.Combine(_folder, "login.one")
        ' A copy left behind by an earlier save is overwritten.
        IO.File.WriteAllText(AppData.TempPath & ".delete", "")
        Dim fromWorker = False
        ' fromWorker turns true if any dialog arrives from a thread other than the one that made
        ' it.
        Using watcher As New DialogWatcher With {.OnDialog = Sub(dialog)
                                                                  fromWorker = fromWorker OrElse dialog.InvokeRequired
                                                                  DialogWatcher.TypesFileName(target)(dialog)
                                                              End Sub}
            Main.SaveButton.PerformClick()
            Assert.IsTrue(IO.File.Exists(target))
            Dim first = IO.File.ReadAllBytes(target)
            ' The number of captions so far marks where the second save's dialogs begin.
            Dim asked = watcher.Captions.Count
            IO.File.WriteAllText(AppData.TempPath & ".delete", "")
            Main.SaveButton.PerformClick()
            ' With ProjectPath set by the first save, the second save asks for no name but still
            ' writes bytes different from the first.
            CollectionAssert.DoesNotContain(watcher.Captions.Skip(asked), "Regelbestand opslaan")
            CollectionAssert.AreNotEqual(first, IO.File.ReadAllBytes(target))
        End Using
        Assert.IsFalse(IsSqlite(target))
        ' The save's worker shows its error on the form's thread (a message box of its own thread
        ' crashes Mono now and then).
        Assert.IsFalse(fromWorker)
        ' A successful save records the path and clears the modified flag.
        Assert.AreEqual(target, AppData.ProjectPath)
        Assert.IsFalse(AppData.IsModified)
    End Sub

    <Test>
    Public Sub FailedSaveAsKeepsNoPathAndLeavesNoTransaction()
        Dim gone = IO.Path.Combine(_folder, "gone")
        Dim target = IO.Path.Combine(_folder, "login.one")
        IO.Directory.CreateDirectory(gone)
        Using watcher As New DialogWatcher()
            ' The folder goes after the dialog has taken the name, so writing the file fails.
            watcher.OnDialog = Sub(dialog)
                                   DialogWatcher.TypesFileName(IO.Path.Combine(gone, "login.one"))(dialog)
                                   ' The folder is deleted only from a dialog that has an editable
                                   ' combo box, and only while it still exists, so later dialogs
                                   ' leave things alone.
                                   If dialog.Controls.OfType(Of ComboBox)().Any(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown) AndAlso IO.Directory.Exists(gone) Then IO.Directory.Delete(gone)
                               End Sub
            Main.toolStripButtonSaveAs.PerformClick()
            CollectionAssert.Contains(watcher.Captions, "Kan bestand niet opslaan!")
            watcher.OnDialog = DialogWatcher.TypesFileName(target)
            ' After the failed save-as no path was kept, so the plain Save asks for a name again
            ' and then writes the target.
            Main.SaveButton.PerformClick()
        End Using
        Assert.IsTrue(IO.File.Exists(target))
        ' The form is enabled again after the failed save.
        Assert.IsTrue(Main.Enabled)
        ' The failed statements of the save left no transaction open.
        Using begin As New Data.SQLite.SQLiteCommand("BEGIN; ROLLBACK", AppData.Database)
            ' SQLite refuses a BEGIN inside an open transaction, so this throws if the failed save
            ' left one open.
            begin.ExecuteNonQuery()
        End Using
    End Sub

    <Test>
    Public Sub FileThatIsNoProjectLeavesTheProjectOpen()
        Dim other = IO.Path.Combine(_folder, "notes.txt")
        Dim target = IO.Path.Combine(_folder, "login.one")
        IO.File.WriteAllText(other, "notes")
        Using watcher As New DialogWatcher With {.OnDialog = DialogWatcher.TypesFileName(target)}
            ' A text file is refused with the single message of key 1961120612. The project stays
            ' open and its path is not set to the text file.
            Main.OpenONEFile(other)
            Assert.AreEqual({ResourceStrings.LookupString(1961120612)}, watcher.Messages)
            Main.SaveButton.PerformClick()
        End Using
        ' The following Save asked for a new name instead of writing over notes.txt.
        Assert.AreEqual("notes", IO.File.ReadAllText(other))
        Assert.IsTrue(IO.File.Exists(target))
    End Sub

    <Test>
    Public Sub SaveAsAsksForTheName()
        Dim target = IO.Path.Combine(_folder, "copy.one")
        Using watcher As New DialogWatcher With {.OnDialog = DialogWatcher.TypesFileName(target)}
            Main.toolStripButtonSaveAs.PerformClick()
            ' Save-as always shows the naming dialog, even for an unsaved new project.
            CollectionAssert.Contains(watcher.Captions, "Regelbestand opslaan")
        End Using
        Assert.IsTrue(IO.File.Exists(target))
    End Sub

    <Test>
    Public Sub ReadOnlyTargetIsRefused()
        Dim target = IO.Path.Combine(_folder, "locked.one")
        IO.File.WriteAllText(target, "")
        IO.File.SetAttributes(target, IO.FileAttributes.ReadOnly)
        ' With the read-only file as ProjectPath, Save asks for no name and shows only the failure
        ' caption.
        AppData.ProjectPath = target
        Using watcher As New DialogWatcher()
            Main.SaveButton.PerformClick()
            CollectionAssert.AreEqual({"Kan bestand niet opslaan!"}, watcher.Captions)
        End Using
        ' The read-only file keeps its length of 0.
        Assert.AreEqual(0, New IO.FileInfo(target).Length)
    End Sub

    <Test>
    Public Sub NewAsksFirstWhenWorkIsUnsaved()
        AddAttributeWithValues("low")
        Using watcher As New DialogWatcher With {.Answer = DialogResult.No}
            ' Both the button and the menu item ask first with caption "NIEUW". No keeps the one
            ' attribute, and Yes empties both the model and the tree.
            Main.NewButton.PerformClick()
            Assert.AreEqual(1, AppData.Pages.Count)
            watcher.Answer = DialogResult.Yes
            Main.toolStripMenuItemNewProject.PerformClick()
            CollectionAssert.AreEqual({"NIEUW", "NIEUW"}, watcher.Captions)
        End Using
        Assert.AreEqual(0, AppData.Pages.Count)
        Assert.AreEqual(0, Main.GetNodeTree.Nodes(0).Nodes(0).Nodes.Count)
    End Sub

    <Test>
    Public Sub CloseAsksFirstWhenWorkIsUnsaved()
        AddAttributeWithValues("low")
        Dim working = AppData.TempPath
        Using watcher As New DialogWatcher With {.Answer = DialogResult.No}
            ' Answering No cancels the close, so the form stays visible. Yes then closes it and
            ' deletes the working file at TempPath.
            Main.Close()
            Assert.IsTrue(Main.Visible)
            watcher.Answer = DialogResult.Yes
            Main.Close()
            Assert.AreEqual(2, watcher.Captions.Count)
        End Using
        Assert.IsFalse(Main.Visible)
        Assert.IsFalse(IO.File.Exists(working))
    End Sub

End Class

''' <summary>
''' Encrypts a small SQLite file with FileStore and decrypts it again, then checks that the bytes
''' match exactly and that a file never encrypted is refused.
''' </summary>
Public Class CipherTests

    <Test>
    Public Sub CipherGivesTheWorkingFileBackByteForByte()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        Dim working = IO.Path.Combine(folder, "working.db")
        ' Leaving the Using closes the connection before the database file is read for encryption.
        Using db As New Data.SQLite.SQLiteConnection("Data Source=" & working)
            db.Open()
            Using command As New Data.SQLite.SQLiteCommand("CREATE TABLE t (a TEXT); INSERT INTO t VALUES ('PIN')", db)
                command.ExecuteNonQuery()
            End Using
        End Using
        Dim saved = IO.Path.Combine(folder, "project.one")
        FileStore.EncryptFile(New IO.FileInfo(working), saved)
        Assert.IsFalse(FileTests.IsSqlite(saved))
        ' DecryptFile writes to AppData.TempPath, so that path is set first.
        AppData.TempPath = IO.Path.Combine(folder, "opened.db")
        FileStore.DecryptFile(New IO.FileInfo(saved))
        CollectionAssert.AreEqual(IO.File.ReadAllBytes(working), IO.File.ReadAllBytes(AppData.TempPath))
        ' The plain SQLite file was never encrypted, so decrypting it throws InvalidDataException.
        Assert.Throws(Of IO.InvalidDataException)(Sub() FileStore.DecryptFile(New IO.FileInfo(working)))
        IO.Directory.Delete(folder, True)
    End Sub

End Class
