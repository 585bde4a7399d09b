''' <summary>
''' Drives the notes box of the main form as a user would, then checks what its buttons, context
''' menu and recent drop-down do to the text and the project. TypeAndSelect sets the text and a
''' selection, and RightClickNotes feeds raw mouse messages so the box's ContextMenu opens and one
''' of its items is clicked. Each test then reads AppData, the tree or the grids for the outcome.
''' </summary>
Public Class NotesTests
    Inherits MainFormTest

    ''' <summary>
    ''' Uses the first occurrence of selected. For "PIN" in "Login with PIN" that is start 11 and
    ''' length 3. If selected does not occur in text, IndexOf gives -1, and Select rejects a
    ''' negative start.
    ''' </summary>
    Private Sub TypeAndSelect(text As String, selected As String)
        Main.GetNoteBox.Text = text
        ' Mono raises SelectionChanged from Select before the length is set; moving the start again
        ' raises it with the whole selection, as a mouse selection does.
        Main.GetNoteBox.Select(text.IndexOf(selected), selected.Length)
        Main.GetNoteBox.SelectionStart = text.IndexOf(selected)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Right-clicks the notes with the mouse's messages (Mono shows the box's ContextMenu between
    ''' button down and up). The menu's own message loop then clicks the item of the menu shown
    ''' and closes it; with no menu shown it does nothing.
    ''' </summary>
    Private Sub RightClickNotes(item As Integer)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim shown As ContextMenu = Nothing, clicking As Boolean = True
        ' This call is queued before the mouse messages are sent, so it runs from the first
        ' message loop that pumps, which is the menu's own loop while button-down is handled. It
        ' shares shown and clicking with this method.
        Main.BeginInvoke(New MethodInvoker(Sub()
                                               If Not clicking Then Return
                                               shown = Main.GetNoteBox.ContextMenu
                                               shown.MenuItems(item).PerformClick()
                                               GetType(ContextMenu).GetMethod("Hide", flags).Invoke(shown, Nothing)
                                           End Sub))
        ' Sends right button down, then right button up. wParam 2 marks the right button held, and
        ' lParam packs x 5 and y 5 into its low and high words. WndProc is protected, so it is
        ' reached through reflection.
        For Each mouseMessage As Integer In {&H204, &H205}
            GetType(Control).GetMethod("WndProc", flags).Invoke(Main.GetNoteBox, {Message.Create(Main.GetNoteBox.Handle, mouseMessage, New IntPtr(2), New IntPtr(5 << 16 Or 5))})
        Next
        ' If no menu pumped the queued call, it runs later and returns at once because of this
        ' flag. shown then stays Nothing, and the assert fails.
        clicking = False
        Assert.IsNotNull(shown, "No menu was shown.")
    End Sub

    <Test>
    Public Sub TypedNotesAreKeptForSaving()
        Main.GetNoteBox.Text = "Login with PIN"
        Assert.AreEqual("Login with PIN", AppData.NotesText)
    End Sub

    <Test>
    Public Sub CutAndPasteMoveTheSelection()
        TypeAndSelect("Login with PIN", "PIN")
        Main.GetButtonThree.PerformClick()
        Assert.AreEqual("Login with ", Main.GetNoteBox.Text)
        ' Puts the caret at 0 with an empty selection, so button five puts the cut "PIN" in front
        ' of the text.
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
        ' Moving the selection away first makes selecting "PIN" again a new selection change.
        ' Since an attribute named "PIN" already exists, button seven must now be disabled.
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
        RightClickNotes(6)
        TypeAndSelect(Main.GetNoteBox.Text, "Timeout")
        RightClickNotes(8)
        Assert.AreEqual("PIN", AppData.Pages(0).GetName())
        Assert.AreEqual("Timeout", AppData.Pages(0).GetValue(0).Key)
    End Sub

End Class
