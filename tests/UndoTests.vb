''' <summary>
''' Checks the undo and redo buttons and menu items on attributes, values, rules, rule lines and
''' notes. The tests look at AppData, the tree and the grids after each step, and check that a redo
''' restores the item it belongs to even when another item is selected.
''' </summary>
Public Class UndoTests
    Inherits MainFormTest

    Private Function AttributeNodes() As TreeNodeCollection
        Return Main.GetNodeTree.Nodes(0).Nodes(0).Nodes
    End Function

    <Test>
    Public Sub UndoesAndRedoesAttributesWithTheirRename()
        AddAttributeWithValues()
        AddAttributeWithValues()
        TypeInCell(Main.DataGridViewAttributes, 0, 1, "PIN")
        ' The first undo reverts only the rename to "PIN". The second removes the second
        ' attribute, and two redos restore both.
        Main.toolStripButtonUndo.PerformClick()
        Assert.AreNotEqual("PIN", AppData.Pages(1).GetName())
        Main.toolStripButtonUndo.PerformClick()
        Assert.AreEqual(1, AttributeNodes.Count)
        Assert.AreEqual(1, Main.DataGridViewAttributes.Rows.Count)
        Main.toolStripButtonRedo.PerformClick()
        Main.toolStripButtonRedo.PerformClick()
        Assert.AreEqual("PIN", AttributeNodes(1).Text)
        Assert.IsFalse(Main.toolStripButtonRedo.Enabled)
    End Sub

    <Test>
    Public Sub UndoesValuesAndTheirRemoval()
        AddAttributeWithValues("low", "high")
        Main.GetRuleGrid.CurrentCell = Main.GetRuleGrid(0, 0)
        Main.toolStripButtonDelValue.PerformClick()
        Assert.AreEqual(1, AttributeNodes(0).Nodes.Count)
        Main.undoToolStripMenuItem.PerformClick()
        Assert.AreEqual(2, AttributeNodes(0).Nodes.Count)
        ' The first undo brought back the deleted "low". This one reverts the adding of "high",
        ' leaving one value. The grid then has two rows because AddAttributeWithValues always
        ' types into its last row.
        Main.undoToolStripMenuItem.PerformClick()
        Assert.AreEqual("low", AttributeNodes(0).Nodes(0).Text)
        Assert.AreEqual(1, AppData.Pages(0).GetValueCount())
        Assert.AreEqual(2, Main.GetRuleGrid.Rows.Count)
    End Sub

    <Test>
    Public Sub RedoRestoresWhatItsUndoChangedWhileAnotherIsSelected()
        AddAttributeWithValues("a1")
        AddAttributeWithValues("b1")
        Main.DataGridViewAttributes.CurrentCell = Main.DataGridViewAttributes(0, 0)
        ' Attribute 0 is current, but undo still removes "b1" from attribute 1. Redo must put "b1"
        ' back there, not into the current attribute 0.
        Main.toolStripButtonUndo.PerformClick()
        Assert.AreEqual(0, AppData.Pages(1).GetValueCount())
        Main.toolStripButtonRedo.PerformClick()
        Assert.AreEqual("b1", AppData.Pages(1).GetValue(0).Key)
        Assert.AreEqual("a1", AppData.Pages(0).GetValue(0).Key)
        ' The same for rule lines: a line added to the first rule, then the second rule selected.
        Main.RulesTabs.SelectTab(2)
        Main.FirstButton.PerformClick()
        Main.FirstButton.PerformClick()
        Main.dataGridViewRules.CurrentCell = Main.dataGridViewRules(0, 0)
        Main.FourthButton.PerformClick()
        Main.dataGridViewRules.CurrentCell = Main.dataGridViewRules(0, 1)
        ' Rule 1 is now current, yet the undone and redone line must come back to rule 0.
        Main.toolStripButtonUndo.PerformClick()
        Main.toolStripButtonRedo.PerformClick()
        Assert.AreEqual(2, AppData.ClassRules(0).GetNumberOfRuleLines())
    End Sub

    <Test>
    Public Sub UndoesRulesAndANewEditEmptiesRedo()
        AddAttributeWithValues("low")
        Main.RulesTabs.SelectTab(2)
        Main.FirstButton.PerformClick()
        Main.toolStripButtonUndo.PerformClick()
        Assert.AreEqual(0, AppData.ClassRules.Count)
        Assert.AreEqual(0, Main.dataGridViewRules.Rows.Count)
        Assert.IsTrue(Main.toolStripButtonRedo.Enabled)
        ' A new edit after an undo empties the redo list, so both redo controls are disabled.
        Main.FirstButton.PerformClick()
        Assert.IsFalse(Main.toolStripButtonRedo.Enabled)
        Assert.IsFalse(Main.redoToolStripMenuItem.Enabled)
    End Sub

    <Test>
    Public Sub UndoesAndRedoesRuleLines()
        AddAttributeWithValues("low")
        Main.RulesTabs.SelectTab(2)
        Main.FirstButton.PerformClick()
        Main.FourthButton.PerformClick()
        Assert.AreEqual(2, AppData.ClassRules(0).GetNumberOfRuleLines())
        Main.toolStripButtonUndo.PerformClick()
        Assert.AreEqual(1, AppData.ClassRules(0).GetNumberOfRuleLines())
        Assert.AreEqual(1, Main.dataGridViewRuleLines.Rows.Count)
        Main.redoToolStripMenuItem.PerformClick()
        Assert.AreEqual(2, Main.GetNodeTree.Nodes(0).Nodes(1).Nodes(0).Nodes.Count)
    End Sub

    <Test>
    Public Sub UndoesNotes()
        Main.GetNoteBox.Text = "Login"
        ' Invoking the protected OnKeyDown raises KeyDown as a keystroke would. The test expects
        ' that key to record "Login" as an undo step before the text becomes "Logins".
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.GetNoteBox, {New KeyEventArgs(Keys.S)})
        Main.GetNoteBox.Text = "Logins"
        Main.toolStripButtonUndo.PerformClick()
        Assert.AreEqual("Login", Main.GetNoteBox.Text)
        Main.toolStripButtonRedo.PerformClick()
        Assert.AreEqual("Logins", Main.GetNoteBox.Text)
    End Sub

End Class
