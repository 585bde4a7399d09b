''' <summary>
''' Checks the state right after start: an untitled project node with two children, an existing temp
''' file and debug mode on.
''' </summary>
Public Class StartTests
    Inherits MainFormTest

    <Test>
    Public Sub StartsWithUntitledProjectInTrialMode()
        Dim project As TreeNode = Main.GetNodeTree.Nodes(0)
        StringAssert.StartsWith("Naamloos", project.Text)
        Assert.AreEqual(2, project.Nodes.Count)
        Assert.IsTrue(IO.File.Exists(AppData.TempPath))
        Assert.IsTrue(AppData.IsDebug)
    End Sub

End Class
