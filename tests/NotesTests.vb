Public Class NotesTests
    Inherits MainFormTest

    Private Sub TypeAndSelect(text As String, selected As String)
        Main.GetNoteBox.Text = text
        ' Mono raises SelectionChanged from Select before the length is set; moving the start again
        ' raises it with the whole selection, as a mouse selection does.
        Main.GetNoteBox.Select(text.IndexOf(selected), selected.Length)
        Main.GetNoteBox.SelectionStart = text.IndexOf(selected)
        Application.DoEvents()
    End Sub

    Private Sub RightClickNotes()
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.GetNoteBox, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
    End Sub

    <Test>
    Public Sub TypedNotesAreKeptForSaving()
        Main.GetNoteBox.Text = "Login with PIN"
        Assert.AreEqual("Login with PIN", AppData.DataFolder)
    End Sub

    <Test>
    Public Sub CutAndPasteMoveTheSelection()
        TypeAndSelect("Login with PIN", "PIN")
        Main.GetButtonThree.PerformClick()
        Assert.AreEqual("Login with ", Main.GetNoteBox.Text)
        Main.GetNoteBox.Select(0, 0)
        Main.GetButtonFive.PerformClick()
        StringAssert.StartsWith("PINLogin with ", Main.GetNoteBox.Text)
    End Sub

    <Test>
    Public Sub DateAndTimeGoInAtTheCaret()
        TypeAndSelect("Login with PIN", "with")
        Main.GetButtonSix.PerformClick()
        StringAssert.Contains(FormatDateTime(Now, DateFormat.LongDate), Main.GetNoteBox.Text)
        StringAssert.StartsWith("Login " & ResourceStrings.LookupString(1961111119), Main.GetNoteBox.Text)
        StringAssert.EndsWith("with PIN", Main.GetNoteBox.Text)
    End Sub

    <Test>
    Public Sub SelectionBecomesAttributeThenItsNameIsTaken()
        TypeAndSelect("Login with PIN" & vbLf & "Timeout", "PIN")
        Assert.IsTrue(Main.GetButtonSeven.Enabled)
        Main.GetButtonSeven.PerformClick()
        Assert.AreEqual("PIN", Main.GetNodeTree.Nodes(0).Nodes(0).Nodes(0).Text)
        Assert.AreEqual("PIN", Main.DataGridViewAttributes(0, 0).Value)
        TypeAndSelect(Main.GetNoteBox.Text, "Timeout")
        TypeAndSelect(Main.GetNoteBox.Text, "PIN")
        Assert.IsFalse(Main.GetButtonSeven.Enabled)
    End Sub

    <Test>
    Public Sub SelectionBecomesValueOfAnAttribute()
        TypeAndSelect("Login with PIN" & vbLf & "Timeout", "PIN")
        Main.GetButtonSeven.PerformClick()
        TypeAndSelect(Main.GetNoteBox.Text, "Timeout")
        Main.GetRecentDropButtonMain.ShowDropDown()
        Main.GetRecentDropButtonMain.DropDownItems(0).PerformClick()
        Main.GetRecentDropButtonMain.HideDropDown()
        Assert.AreEqual("Timeout", Main.GetNodeTree.Nodes(0).Nodes(0).Nodes(0).Nodes(0).Text)
        Main.RulesTabs.SelectTab(1)
        Main.DataGridViewAttributes.CurrentCell = Main.DataGridViewAttributes(0, 0)
        Application.DoEvents()
        Assert.AreEqual("Timeout", Main.GetRuleGrid(0, 0).Value)
    End Sub

    <Test>
    Public Sub ContextMenuMakesAttributeAndValue()
        TypeAndSelect("Login with PIN" & vbLf & "Timeout", "PIN")
        RightClickNotes()
        Main.GetNoteBox.ContextMenu.MenuItems(6).PerformClick()
        TypeAndSelect(Main.GetNoteBox.Text, "Timeout")
        RightClickNotes()
        Main.GetNoteBox.ContextMenu.MenuItems(8).PerformClick()
        Assert.AreEqual("PIN", AppData.Pages(0).GetName())
        Assert.AreEqual("Timeout", AppData.Pages(0).GetValue(0).Key)
    End Sub

End Class
