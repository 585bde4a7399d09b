''' <summary>
''' Tests attribute editing in the main form by driving its grids, tree and toolbar buttons, then
''' checking that AppData.Pages, the nodes under Nodes(0).Nodes(0) and the two grids agree.
''' Attributes come from AddAttributeWithValues in the MainFormTest base, and the value grid then
''' shows the attribute just added. AddAttributeUsedByARule links the model to a rule line, so later
''' tests can check that renames carry into the rule and that removals are refused. DialogWatcher
''' records the captions, messages and lists of the dialogs a step opens.
''' </summary>
Public Class AttributeTests
    Inherits MainFormTest

    ''' <summary>
    ''' The attribute index follows the order of AppData.Pages, so ValueNodes(2) after three
    ''' additions gives the third attribute's values in tree order.
    ''' </summary>
    Private Function ValueNodes(attribute As Integer) As String()
        Return Main.GetNodeTree.Nodes(0).Nodes(0).Nodes(attribute).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
    End Function

    ''' <summary>
    ''' The grid's placeholder row for new entries is skipped, so only stored values of the selected
    ''' attribute are returned.
    ''' </summary>
    Private Function ValueRows() As String()
        Return Main.GetRuleGrid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
    End Function

    ''' <summary>
    ''' An attribute with the values "low" and "high", and a rule whose line uses "high".
    ''' </summary>
    Private Sub AddAttributeUsedByARule()
        AddAttributeWithValues("low", "high")
        Main.RulesTabs.SelectTab(2)
        Main.FirstButton.PerformClick()
        Main.dataGridViewRuleLines(1, 0).Value = AppData.Pages(0).GetName()
        Main.dataGridViewRuleLines(3, 0).Value = "high"
        ' Going back to tab 1 leaves the attribute grids in front for the calling test.
        Main.RulesTabs.SelectTab(1)
    End Sub

    <Test>
    Public Sub AddsAttributesWithValuesAndDescription()
        AddAttributeWithValues()
        AddAttributeWithValues()
        AddAttributeWithValues("low", "high")
        ' Column 1, row 1 is the description of "high" and must end up in NameValue.Value of
        ' Pages(2), not in its key.
        TypeInCell(Main.GetRuleGrid, 1, 1, "above ten")
        Assert.AreEqual(3, Main.DataGridViewAttributes.Rows.Count)
        Assert.AreEqual(3, Main.GetNodeTree.Nodes(0).Nodes(0).Nodes.Count)
        CollectionAssert.AreEqual({"low", "high"}, ValueNodes(2))
        Assert.AreEqual("above ten", AppData.Pages(2).GetValue(1).Value)
    End Sub

    <Test>
    Public Sub RenamesAndRemovesValues()
        AddAttributeWithValues("low", "high")
        ' Renaming row 0 in column 0 must change the same tree node, keeping its position before
        ' "high".
        TypeInCell(Main.GetRuleGrid, 0, 0, "lowest")
        CollectionAssert.AreEqual({"lowest", "high"}, ValueNodes(0))
        Main.GetRuleGrid.CurrentCell = Main.GetRuleGrid(0, 0)
        ' The delete button removes the row of the current cell, so the current cell is set to row
        ' 0 first.
        Main.toolStripButtonDelValue.PerformClick()
        CollectionAssert.AreEqual({"high"}, ValueNodes(0))
        CollectionAssert.AreEqual({"high"}, ValueRows())
    End Sub

    <Test>
    Public Sub RemovesAnAttributeAndSelectsThePreviousOne()
        AddAttributeWithValues("a")
        AddAttributeWithValues("b")
        AddAttributeWithValues("c")
        ' Page names are generated, so the names of the first and third attributes are read before
        ' the middle one is removed.
        Dim kept = {AppData.Pages(0).GetName(), AppData.Pages(2).GetName()}
        Main.DataGridViewAttributes.CurrentCell = Main.DataGridViewAttributes(0, 1)
        Main.toolStripButtonDelAttribute.PerformClick()
        ' DoEvents lets queued window messages run before the views are read.
        Application.DoEvents()
        CollectionAssert.AreEqual(kept, AppData.Pages.Select(Function(p) p.GetName()))
        CollectionAssert.AreEqual(kept, Main.GetNodeTree.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        CollectionAssert.AreEqual(kept, Main.DataGridViewAttributes.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value))
        ' After removing row 1 the selection moves to the previous row, and the value grid shows
        ' that attribute's single value "a".
        Assert.AreEqual(0, Main.DataGridViewAttributes.CurrentRow.Index)
        CollectionAssert.AreEqual({"a"}, ValueRows())
    End Sub

    <Test>
    Public Sub TabAfterANewValueAddsItAndMovesOn()
        AddAttributeWithValues("low")
        Dim grid = Main.GetRuleGrid
        ' Row 1 is the grid's empty new row after the single value "low".
        grid.CurrentCell = grid(0, 1)
        grid.BeginEdit(True)
        grid.EditingControl.Text = "high"
        grid.NotifyCurrentCellDirty(True)
        ' ProcessDialogKey is protected, so reflection sends the Tab. That commits the dirty edit
        ' as a second value and moves the current cell to column 1.
        GetType(Control).GetMethod("ProcessDialogKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {Keys.Tab})
        Application.DoEvents()
        CollectionAssert.AreEqual({"low", "high"}, ValueNodes(0))
        Assert.AreEqual("high", AppData.Pages(0).GetValue(1).Key)
        Assert.AreEqual(1, grid.CurrentCell.ColumnIndex)
    End Sub

    <Test>
    Public Sub EmptyValueNameKeepsTheOldName()
        AddAttributeWithValues("low", "high")
        ' An empty name is refused: the model, the tree and the grid all keep "low".
        TypeInCell(Main.GetRuleGrid, 0, 0, "")
        CollectionAssert.AreEqual({"low", "high"}, ValueNodes(0))
        CollectionAssert.AreEqual({"low", "high"}, ValueRows())
        Assert.AreEqual("low", AppData.Pages(0).GetValue(0).Key)
    End Sub

    <Test>
    Public Sub DuplicateValueNameIsRefused()
        AddAttributeWithValues("low", "high")
        ' Renaming "high" to the existing "low" leaves the key unchanged and puts the text of key
        ' 1961122680 in label eight.
        TypeInCell(Main.GetRuleGrid, 0, 1, "low")
        Assert.AreEqual("high", AppData.Pages(0).GetValue(1).Key)
        Assert.AreEqual(ResourceStrings.LookupString(1961122680), Main.GetLabelEight.Text)
    End Sub

    <Test>
    Public Sub SetsFilterTypeAndText()
        AddAttributeWithValues("low")
        ' Picking index 2 in the column-1 list is stored as filter type 2, and column 2 holds the
        ' filter text.
        PickInCell(Main.DataGridViewAttributes, 1, 0, 2)
        TypeInCell(Main.DataGridViewAttributes, 2, 0, "only weekdays")
        Assert.AreEqual(2, AppData.Pages(0).GetFilterType())
        Assert.AreEqual("only weekdays", AppData.Pages(0).GetFilterString())
    End Sub

    <Test>
    Public Sub RenamesFollowIntoRuleLines()
        AddAttributeUsedByARule()
        TypeInCell(Main.DataGridViewAttributes, 0, 0, "PIN")
        ' Selecting row 0 again brings the renamed attribute's values into the value grid, so the
        ' value rename applies to it.
        Main.DataGridViewAttributes.CurrentCell = Main.DataGridViewAttributes(0, 0)
        TypeInCell(Main.GetRuleGrid, 0, 1, "higher")
        Assert.AreEqual("PIN", AppData.ClassRules(0).GetRuleLine(0).GetAttributeName())
        Assert.AreEqual("higher", AppData.ClassRules(0).GetRuleLine(0).GetValueName())
    End Sub

    <Test>
    Public Sub RemovingWhatARuleUsesIsRefused()
        AddAttributeUsedByARule()
        Dim listed As New List(Of String)
        ' Every frmError dialog that appears adds its list items to listed, across both delete
        ' attempts.
        Using watcher As New DialogWatcher With {.OnDialog = Sub(d) listed.AddRange(CType(d, frmError).GetListBoxObjects().Items.Cast(Of String)())}
            Main.GetRuleGrid.CurrentCell = Main.GetRuleGrid(0, 1)
            Main.toolStripButtonDelValue.PerformClick()
            Main.toolStripButtonDelAttribute.PerformClick()
        End Using
        ' The two refusals together list two items, the first beginning with the rule's name;
        ' neither value nor attribute is removed.
        Assert.AreEqual(2, listed.Count)
        StringAssert.StartsWith(AppData.ClassRules(0).GetRuleName(), listed(0))
        Assert.AreEqual(2, AppData.Pages(0).GetValueCount())
        Assert.AreEqual(1, AppData.Pages.Count)
    End Sub

    <Test>
    Public Sub CopiesValuesAndPastesThemIntoAnotherAttribute()
        AddAttributeWithValues("low", "high")
        Main.toolStripButtonCopyValues.PerformClick()
        AddAttributeWithValues("high")
        ' "high" is already present, so pasting "low","high" appends only "low".
        Main.toolStripButtonPasteValues.PerformClick()
        CollectionAssert.AreEqual({"high", "low"}, ValueNodes(1))
        ' Clipboard text is split into lines. The empty line and the repeated "a" are dropped, so
        ' only "a" and "b" are appended.
        Clipboard.SetText("a" & vbCrLf & vbCrLf & "a" & vbCrLf & "b")
        Main.toolStripButtonPasteValues.PerformClick()
        CollectionAssert.AreEqual({"high", "low", "a", "b"}, ValueRows())
    End Sub

    <Test>
    Public Sub CancelledEditLeavesEditMode()
        AddAttributeWithValues("low")
        Main.DataGridViewAttributes.CurrentCell = Main.DataGridViewAttributes(0, 0)
        Main.DataGridViewAttributes.BeginEdit(True)
        ' While a cell is being edited the toolbar is disabled. Cancelling turns it back on and
        ' lets tab switching take effect again.
        Assert.IsFalse(Main.ToolBar.Enabled)
        Main.DataGridViewAttributes.CancelEdit()
        Assert.IsTrue(Main.ToolBar.Enabled)
        Main.RulesTabs.SelectTab(2)
        Assert.AreEqual(2, Main.RulesTabs.SelectedIndex)
    End Sub

    <Test>
    Public Sub TrialModeStopsTheSixthAttribute()
        Using watcher As New DialogWatcher()
            ' LicenseServer.Validate returns False, so the program stays in trial mode. The sixth
            ' click shows one message, key 1961122098, and adds nothing, leaving five attributes.
            For i As Integer = 1 To 6
                Main.toolStripButtonAddAttribute.PerformClick()
            Next
            CollectionAssert.AreEqual({ResourceStrings.LookupString(1961122098)}, watcher.Messages)
        End Using
        Assert.AreEqual(5, AppData.Pages.Count)
    End Sub

End Class
