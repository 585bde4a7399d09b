''' <summary>
''' Checks the rules tab: adding, copying and deleting rules, and editing their lines through
''' dataGridViewRuleLines. Most tests start from AddRuleToProject, which makes two attributes of two
''' values each and one rule. They then fill line cells directly with FillLine or set connector and
''' bracket cells. Results are read in three places that must agree: AppData.ClassRules, the grids,
''' and the rule nodes under the project's second tree node.
''' </summary>
Public Class RuleTests
    Inherits MainFormTest

    Private ReadOnly _and As String = ResourceStrings.LookupString(1961128099)

    Private Function Lines() As DataGridView
        Return Main.dataGridViewRuleLines
    End Function

    Private Function RuleNodes() As TreeNodeCollection
        Return Main.GetNodeTree.Nodes(0).Nodes(1).Nodes
    End Function

    ''' <summary>
    ''' Two attributes with two values each, then one new rule on the rules tab.
    ''' </summary>
    Private Sub AddRuleToProject()
        AddAttributeWithValues("low", "high")
        AddAttributeWithValues("on", "off")
        Main.RulesTabs.SelectTab(2)
        Main.FirstButton.PerformClick()
    End Sub

    Private Sub FillLine(row As Integer, attribute As Integer, value As String)
        ' The attribute goes in before the value because the value cell's choices come from the
        ' chosen attribute. AttributeOffersItsValuesAndConnectorAddsLine checks this.
        Lines()(1, row).Value = AppData.Pages(attribute).GetName()
        Lines()(2, row).Value = ResourceStrings.LookupString(1961128311)
        Lines()(3, row).Value = value
    End Sub

    <Test>
    Public Sub NewRuleIsRefusedUntilAnAttributeHasValues()
        Main.RulesTabs.SelectTab(1)
        Using watcher As New DialogWatcher()
            ' The first click comes before any attribute exists, and the second comes after an
            ' attribute with no values is added. Each click is refused with its own message, and
            ' adding the attribute raises no dialog.
            Main.FirstButton.PerformClick()
            Main.toolStripButtonAddAttribute.PerformClick()
            Main.FirstButton.PerformClick()
            CollectionAssert.AreEqual({ResourceStrings.LookupString(1961122607), ResourceStrings.LookupString(1961122510)}, watcher.Messages)
        End Using
        Assert.AreEqual(0, AppData.ClassRules.Count)
    End Sub

    <Test>
    Public Sub AddsDuplicatesAndDeletesRules()
        AddRuleToProject()
        FillLine(0, 0, "high")
        Main.FirstButton.PerformClick()
        Assert.AreEqual(2, Main.dataGridViewRules.Rows.Count)
        Main.dataGridViewRules.CurrentCell = Main.dataGridViewRules(0, 0)
        ' Copies the current rule 0. The copy is appended as the third rule and becomes the
        ' current row, so the delete below removes the copy.
        Main.ActionTextButton.PerformClick()
        Assert.AreEqual(3, RuleNodes.Count)
        Assert.AreEqual("high", AppData.ClassRules(2).GetRuleLine(0).GetValueName())
        Main.SecondButton.PerformClick()
        Assert.AreEqual(2, AppData.ClassRules.Count)
        Assert.AreEqual(2, RuleNodes.Count)
    End Sub

    <Test>
    Public Sub LineEditsAfterDuplicatingGoIntoTheSelectedCopy()
        AddRuleToProject()
        FillLine(0, 0, "low")
        Main.FirstButton.PerformClick()
        Main.dataGridViewRules.CurrentCell = Main.dataGridViewRules(0, 0)
        Main.ActionTextButton.PerformClick()
        Assert.AreEqual(2, Main.dataGridViewRules.CurrentRow.Index)
        ' The copy is current, so this line edit must reach rule 2 and leave rule 0's "low" as it
        ' was.
        Lines()(3, 0).Value = "high"
        Assert.AreEqual("low", AppData.ClassRules(0).GetRuleLine(0).GetValueName())
        Assert.AreEqual("high", AppData.ClassRules(2).GetRuleLine(0).GetValueName())
    End Sub

    <Test>
    Public Sub SetsActionAndInformation()
        AddRuleToProject()
        PickInCell(Main.dataGridViewRules, 1, 0, 1)
        TypeInCell(Main.dataGridViewRules, 2, 0, "login fails")
        ' Picking combo item 1 in the action column stores action 0.
        Assert.AreEqual(0, AppData.ClassRules(0).GetAction())
        Assert.AreEqual("login fails", AppData.ClassRules(0).GetInformation())
    End Sub

    <Test>
    Public Sub EmptyOrTakenRuleNameIsRefused()
        AddRuleToProject()
        Main.FirstButton.PerformClick()
        Main.dataGridViewRules.CurrentCell = Main.dataGridViewRules(0, 1)
        ' One edit serves the whole loop because a refused name keeps the edit open. The taken
        ' name and "" are both refused: EndEdit gives False, button one is disabled and the status
        ' label shows the message. "Login rule" ends the edit and clears the label.
        Main.dataGridViewRules.BeginEdit(True)
        For Each name As String In {AppData.ClassRules(0).GetRuleName(), "", "Login rule"}
            Main.dataGridViewRules.EditingControl.Text = name
            Main.dataGridViewRules.NotifyCurrentCellDirty(True)
            Assert.AreEqual(name <> "Login rule", Not Main.dataGridViewRules.EndEdit())
            Assert.AreEqual(name = "Login rule", Main.FirstButton.Enabled)
            Assert.AreEqual(If(name = "Login rule", "", ResourceStrings.LookupString(1961122650)), Main.ActionStatusLabel.Text)
        Next
        Assert.AreEqual("Login rule", AppData.ClassRules(1).GetRuleName())
        Assert.AreEqual("Login rule", RuleNodes(1).Text)
    End Sub

    <Test>
    Public Sub AttributeOffersItsValuesAndConnectorAddsLine()
        AddRuleToProject()
        Lines()(1, 0).Value = AppData.Pages(1).GetName()
        CollectionAssert.AreEqual({"on", "off"}, CType(Lines()(3, 0), DataGridViewComboBoxCell).Items)
        FillLine(0, 1, "off")
        ' Setting a connector on the last line appends an empty second line to the grid, to the
        ' rule and to its tree node. The new line's attribute cell is colored light yellow, and
        ' toolbar label three shows a message.
        Lines()(5, 0).Value = _and
        Assert.AreEqual(2, Lines().Rows.Count)
        Assert.AreEqual(2, AppData.ClassRules(0).GetNumberOfRuleLines())
        Assert.AreEqual(2, RuleNodes(0).Nodes.Count)
        Assert.AreEqual(Drawing.Color.LightYellow, Lines()(1, 1).Style.BackColor)
        Assert.AreEqual(ResourceStrings.LookupString(1961123291), Main.GetToolbarLabelThree.Text)
    End Sub

    <Test>
    Public Sub AddsAndDeletesLines()
        AddRuleToProject()
        FillLine(0, 0, "low")
        Main.FourthButton.PerformClick()
        FillLine(1, 1, "on")
        Assert.AreEqual(2, AppData.ClassRules(0).GetNumberOfRuleLines())
        Main.FifthButton.PerformClick()
        Assert.AreEqual(1, AppData.ClassRules(0).GetNumberOfRuleLines())
        Assert.AreEqual("low", AppData.ClassRules(0).GetRuleLine(0).GetValueName())
        Assert.AreEqual(1, RuleNodes(0).Nodes.Count)
    End Sub

    <Test>
    Public Sub DeletingALineKeepsTheLinesBeforeItJoined()
        AddRuleToProject()
        FillLine(0, 0, "low")
        Lines()(5, 0).Value = _and
        FillLine(1, 1, "on")
        Lines()(5, 1).Value = _and
        FillLine(2, 0, "high")
        Lines().CurrentCell = Lines()(1, 1)
        Main.FifthButton.PerformClick()
        Assert.AreEqual(_and, AppData.ClassRules(0).GetRuleLine(0).GetAndOrOp())
        Lines().CurrentCell = Lines()(1, 1)
        Main.FifthButton.PerformClick()
        Assert.AreEqual(String.Empty, AppData.ClassRules(0).GetRuleLine(0).GetAndOrOp())
        StringAssert.DoesNotEndWith(_and.Trim(), RuleNodes(0).Nodes(0).Text)
    End Sub

    <Test>
    Public Sub LineButtonsDoNothingWithoutARule()
        AddRuleToProject()
        Main.SecondButton.PerformClick()
        ' With no rule left, the line buttons must change nothing, not even add an undo snapshot.
        Dim steps = AppData.UndoSnapshots.Count
        Main.FourthButton.PerformClick()
        Main.FifthButton.PerformClick()
        Assert.AreEqual(0, Lines().Rows.Count)
        Assert.AreEqual(steps, AppData.UndoSnapshots.Count)
    End Sub

    <Test>
    Public Sub ClosingBracketsOfferAsManyAsAreOpen()
        AddRuleToProject()
        FillLine(0, 0, "low")
        Lines()(0, 0).Value = ResourceStrings.LookupString(1961131542)
        Assert.AreEqual(ResourceStrings.LookupString(1961123250), Main.GetToolbarLabelThree.Text)
        ' The cell is made current before its Items are read. An opening bracket string of n
        ' characters is expected to offer n + 1 closing choices; for one character that is 2.
        ' Picking the last choice clears the toolbar message.
        Lines().CurrentCell = Lines()(4, 0)
        Dim offered = CType(Lines()(4, 0), DataGridViewComboBoxCell).Items
        Assert.AreEqual(ResourceStrings.LookupString(1961131542).Length + 1, offered.Count)
        Lines()(4, 0).Value = offered(offered.Count - 1)
        Assert.AreEqual(String.Empty, Main.GetToolbarLabelThree.Text)
    End Sub

    <Test>
    Public Sub MergesAndAppendsAnotherRule()
        AddRuleToProject()
        FillLine(0, 0, "low")
        Main.FirstButton.PerformClick()
        FillLine(0, 1, "on")
        Main.dataGridViewRules.CurrentCell = Main.dataGridViewRules(0, 0)
        Main.GetTemplateDropButton.ShowDropDown()
        ' Opening the template drop-down fills its submenus. The first item of menu four merges
        ' rule 1 into the current rule 0: its line follows after " OR ", with an opening bracket
        ' added.
        Main.GetMenuItemFour.DropDownItems(0).PerformClick()
        Main.GetTemplateDropButton.HideDropDown()
        Assert.AreEqual({"low", "on"}, {AppData.ClassRules(0).GetRuleLine(0).GetValueName(), AppData.ClassRules(0).GetRuleLine(1).GetValueName()})
        Assert.AreEqual(" OR ", AppData.ClassRules(0).GetRuleLine(0).GetAndOrOp())
        StringAssert.Contains("(", AppData.ClassRules(0).GetRuleLine(1).GetOpenBracket())
        Main.GetTemplateDropButton.ShowDropDown()
        ' The first item of menu five appends rule 1's line again, so rule 0 ends with three
        ' lines.
        Main.GetMenuItemFive.DropDownItems(0).PerformClick()
        Main.GetTemplateDropButton.HideDropDown()
        Assert.AreEqual(3, AppData.ClassRules(0).GetNumberOfRuleLines())
        Assert.AreEqual(3, RuleNodes(0).Nodes.Count)
        Assert.AreEqual(ResourceStrings.LookupString(1961128093), AppData.ClassRules(0).GetRuleLine(1).GetAndOrOp())
        ' With one rule left, the menus offer no rule.
        Main.dataGridViewRules.CurrentCell = Main.dataGridViewRules(0, 1)
        Main.SecondButton.PerformClick()
        Main.GetTemplateDropButton.ShowDropDown()
        Main.GetTemplateDropButton.HideDropDown()
        Assert.AreEqual(0, Main.GetMenuItemFour.DropDownItems.Count + Main.GetMenuItemFive.DropDownItems.Count)
    End Sub

    <Test>
    Public Sub TreeNodesSelectTheirTabAndRow()
        AddRuleToProject()
        FillLine(0, 0, "low")
        Main.FourthButton.PerformClick()
        ' Selecting the second value node of the second attribute switches to the attributes tab
        ' and makes both grids' row 1 current. A rule line node does the same for the rules tab.
        Main.GetNodeTree.SelectedNode = Main.GetNodeTree.Nodes(0).Nodes(0).Nodes(1).Nodes(1)
        Assert.AreEqual(1, Main.RulesTabs.SelectedIndex)
        Assert.AreEqual(1, Main.DataGridViewAttributes.CurrentRow.Index)
        Assert.AreEqual(1, Main.GetRuleGrid.CurrentRow.Index)
        Main.GetNodeTree.SelectedNode = RuleNodes(0).Nodes(1)
        Assert.AreEqual(2, Main.RulesTabs.SelectedIndex)
        Assert.AreEqual(1, Lines().CurrentRow.Index)
    End Sub

End Class
