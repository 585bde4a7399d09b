' Manages the rules grid and the rule-lines grid of the main form, keeping three views in step:
' the AppData.ClassRules list, the two DataGridViews, and the tree under Nodes(0).Nodes(1), where
' each rule is a child node and each of its lines a grandchild node. Editing handlers first push
' an undo snapshot with addUNDO, clear AppData.RedoSnapshots and disable redo, then update the
' model, the tree and the grid, and finally call ShowRuleLinesAndCheckRules to rebuild the lines
' grid from the model. AppData.SecondIndex holds the selected rule and AppData.RuleLineIndex the
' selected line, with -1 meaning none. The _isExporting flag is raised while code fills the lines
' grid, so value-changed handling does not write those values back into the model.
' CheckRuleLinesValid marks empty cells and reports unbalanced brackets in a toolbar label.
Imports System.ComponentModel

Partial Public Class FrmMain
    Inherits Form

    ''' <summary>
    ''' Validates an edit in the rules grid. An empty value, or a name equal to another row's name,
    ''' sets the row's error text and the status label, disables the generate, new-rule and
    ''' delete-rule buttons, and cancels the edit so the cell keeps focus. Nothing here enables
    ''' those buttons again.
    ''' </summary>
    Private Sub ValidateRuleName(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dataGridViewRules.CellValidating

        Dim strColumnHeader As String = dataGridViewRules.Columns(e.ColumnIndex).HeaderText

        ' Only the column whose header text matches the looked-up header is checked; edits in
        ' every other column pass without a check.
        If Not strColumnHeader.Equals(ResourceStrings.LookupString(1961131093)) Then
            Exit Sub
        End If

        'Check for nothing
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            dataGridViewRules.Rows(e.RowIndex).ErrorText = ResourceStrings.LookupString(1961122650)
            ActionStatusLabel().Text = ResourceStrings.LookupString(1961122650)

            'lock everything
            toolStripButtonGenerateTable().Enabled = False
            FirstButton().Enabled = False
            SecondButton().Enabled = False

            e.Cancel = True

        Else
            ' ArrayNames is used from index 1, and slot 0 is left unused, so grid row i is stored
            ' in slot i + 1.
            Dim i As Integer
            Dim x As Integer
            Dim c As Integer
            Dim ArrayNames(0) As String
            c = 0

            ' Copies every row's column-0 name into ArrayNames(1..RowCount). With 3 rows, c ends
            ' at 3 and the array has slots 0 to 3. In CellValidating the cell's Value still holds
            ' the old name, so the next step puts the pending FormattedValue into the edited row's
            ' slot.
            For i = 0 To dataGridViewRules.RowCount - 1
                c = c + 1
                ReDim Preserve ArrayNames(c)
                ArrayNames(c) = dataGridViewRules.Rows(i).Cells(0).Value.ToString
            Next i

            'use new value
            ArrayNames(e.RowIndex + 1) = e.FormattedValue.ToString

            ' Compares every pair of distinct slots, so any duplicate rejects the edit, not only
            ' one that involves the edited row. Example: the names are A, B, A and row 1 is edited
            ' to C. Slot 2 becomes C, but slots 1 and 3 still match, so the edit is cancelled.
            For i = c To 1 Step -1
                For x = 1 To c
                    If i <> x Then
                        If ArrayNames(i) = ArrayNames(x) Then
                            dataGridViewRules.Rows(e.RowIndex).ErrorText = ResourceStrings.LookupString(1961122650)
                            ActionStatusLabel().Text = ResourceStrings.LookupString(1961122650)

                            'lock everything
                            SecondButton().Enabled = False
                            FirstButton().Enabled = False
                            toolStripButtonGenerateTable().Enabled = False

                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                Next x
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected rule from ClassRules, from the tree and from the rules grid, then
    ''' selects a neighbouring rule and loads its lines, or clears the lines grid when no rule
    ''' remains. The model and the tree are indexed by AppData.SecondIndex, while the grid row is
    ''' taken from the grid's current row.
    ''' </summary>
    Private Sub DeleteRuleClick(sender As Object, e As EventArgs) Handles SecondButton.Click

        ' Nothing is edited while AppData.IsBusy is set.
        If AppData.IsBusy Then
            Exit Sub
        End If

        ' AppData.Limit counts the rules: NewRuleClick raises it and this handler lowers it. With
        ' no rules the click does nothing.
        If AppData.Limit > 0 Then

            ' The undo snapshot is taken before anything changes. RedoSnapshots is cleared and redo
            ' disabled on every new change.
            addUNDO(AppData.SourceKind.RULES)
            AppData.RedoSnapshots.Clear()
            disableREDO()

            ResultIsUpToDate(False)

            'Action (delete a Rule in the grid and in class)
            Dim intSelectedRuleIndex As Integer = dataGridViewRules.CurrentRow.Index

            _pendingRowIndex = -1

            ' Removing at the same index from ClassRules and from the rule nodes under
            ' Nodes(0).Nodes(1) keeps the two lists aligned.
            AppData.ClassRules.RemoveAt(AppData.SecondIndex)
            GetNodeTree().Nodes(0).Nodes(1).Nodes(AppData.SecondIndex).Remove()
            dataGridViewRules.Rows.RemoveAt(intSelectedRuleIndex)

            AppData.Limit = AppData.Limit - 1


            If AppData.Limit > 0 Then

                ' The following rule moves up into the deleted row's index. If the last row was
                ' deleted, the index is clamped to the new last row. Example: with 3 rules,
                ' deleting row 2 leaves 2 rows; 2 is greater than 1, so SecondIndex becomes 1.
                AppData.SecondIndex = intSelectedRuleIndex

                If AppData.SecondIndex > dataGridViewRules.Rows.Count - 1 Then
                    AppData.SecondIndex = dataGridViewRules.Rows.Count - 1
                End If

                ' _suppressSelectionEvents is set around the programmatic selection so that
                ' selection handling which checks the flag ignores this move. The lines are then
                ' loaded explicitly.
                _suppressSelectionEvents = True
                dataGridViewRules.CurrentCell = dataGridViewRules(0, AppData.SecondIndex)
                dataGridViewRules.Rows(AppData.SecondIndex).Selected = True
                _suppressSelectionEvents = False
                ShowRuleLinesAndCheckRules(AppData.SecondIndex)
                ' ShowRuleLinesAndCheckRules adds at least one row for a valid rule index, so row
                ' 0 exists here.
                dataGridViewRuleLines.CurrentCell = dataGridViewRuleLines(0, 0)
                dataGridViewRuleLines.Rows(0).Selected = True
            Else
                ' With no rules left, both selection indexes become -1. RuleCellBeginEdit and the
                ' line add and delete handlers check these values and refuse to act.
                dataGridViewRuleLines.Rows.Clear()
                AppData.SecondIndex = -1
                AppData.RuleLineIndex = -1
            End If

        End If

    End Sub

    ''' <summary>
    ''' Adds GetValueCount over the first AppData.Mode pages and returns 0 when Mode is 0.
    ''' NewRuleClick refuses a new rule when the total is zero. Example: two pages with 3 and 0
    ''' values give 3.
    ''' </summary>
    Private Function SumLineWeights() As Integer
        Dim intCounter As Integer = 0
        Dim intTotalNumberOfExpectedResults As Integer = 0
        If AppData.Mode = 0 Then
            Return 0
        End If
        For intCounter = 0 To AppData.Mode - 1
            intTotalNumberOfExpectedResults = intTotalNumberOfExpectedResults + AppData.Pages(intCounter).GetValueCount
        Next
        Return intTotalNumberOfExpectedResults
    End Function

    ''' <summary>
    ''' Appends a rule named with a looked-up prefix plus the first unused number. The rule gets
    ''' action 1, empty information and one empty line, and is then added to the tree and the grid
    ''' and selected. The click is refused while busy, with no pages, when the pages hold no values,
    ''' or when AppData.IsDebug is set and more than four rules exist.
    ''' </summary>
    Private Sub NewRuleClick(sender As Object, e As EventArgs) Handles FirstButton.Click

        If AppData.IsBusy Then
            Exit Sub
        End If


        ' The attribute list of the lines grid is filled from the names of the pages, so with no
        ' pages the user gets a message and nothing changes.
        If AppData.Mode = 0 Then
            MsgBox(ResourceStrings.LookupString(1961122607), MsgBoxStyle.Information, ResourceStrings.LookupString(1961122559))
            Exit Sub
        End If

        If SumLineWeights() = 0 Then
            MsgBox(ResourceStrings.LookupString(1961122510), MsgBoxStyle.Information, ResourceStrings.LookupString(1961122559))
            Exit Sub
        End If

        ' In debug mode the handler stops once Limit is 5 or more, so at most five rules can be
        ' created.
        If AppData.IsDebug = True And AppData.Limit > 4 Then
            MsgBox(ResourceStrings.LookupString(1961117461), MsgBoxStyle.OkOnly)
            Exit Sub
        End If


        ' The snapshot is taken before any change, so undo restores the rule list as it was. Redo
        ' history is dropped because it no longer follows from the new state.
        addUNDO(AppData.SourceKind.RULES)
        AppData.RedoSnapshots.Clear()
        disableREDO()

        'Add new rule
        Dim objClassRules As ClassRules
        Dim objClassRuleLine As ClassRuleLines
        Dim strNewRuleName As String = String.Empty
        Dim strNewRuleNameReadOnly As String = ResourceStrings.LookupString(1961117384)
        ' The number search starts at the rule count plus one. Example: with 2 rules it tries 3;
        ' if the prefix with 3 is taken it tries 4, and so on.
        strNewRuleName = strNewRuleNameReadOnly & FindUniqueRuleName(AppData.Limit + 1).ToString
        objClassRules = New ClassRules()
        objClassRules.SetRuleName(strNewRuleName)
        objClassRules.SetAction(1)
        objClassRules.SetInformation(String.Empty)
        AppData.Limit = AppData.Limit + 1
        AppData.ClassRules.Add(objClassRules)
        ' The new rule is last in ClassRules, so count minus one selects it.
        AppData.SecondIndex = AppData.Limit - 1

        'add rule line
        objClassRuleLine = New ClassRuleLines()
        objClassRuleLine.SetOpenBracket(String.Empty)
        objClassRuleLine.SetAttributeName(String.Empty)
        objClassRuleLine.SetCompareOp(String.Empty)
        objClassRuleLine.SetValueName(String.Empty)
        objClassRuleLine.SetClosedBracket(String.Empty)
        objClassRuleLine.SetAndOrOp(String.Empty)
        AppData.ClassRules(AppData.SecondIndex).AddRuleLine(objClassRuleLine)


        GetNodeTree().Nodes(0).Nodes(1).Nodes.Add(strNewRuleName)
        ' The line node gets a looked-up placeholder text. RuleLinesCellValueChanged later
        ' rewrites it from the line's parts.
        GetNodeTree().Nodes(0).Nodes(1).Nodes(AppData.SecondIndex).Nodes.Add(ResourceStrings.LookupString(1961122446))
        GetNodeTree().ExpandAll()

        ' The new grid row is written at SecondIndex, which is the row just added while the grid
        ' holds one row per rule.
        With dataGridViewRules
            .Rows.Add()
            .Item(0, AppData.SecondIndex).Value = AppData.ClassRules(AppData.SecondIndex).GetRuleName()
            ' Action 1 and action 0 map to two looked-up texts. Any other action value leaves the
            ' cell empty.
            Select Case AppData.ClassRules(AppData.SecondIndex).GetAction()
                Case 1
                    .Item(1, AppData.SecondIndex).Value = ResourceStrings.LookupString(1961116757)
                Case 0
                    .Item(1, AppData.SecondIndex).Value = ResourceStrings.LookupString(1961116738)
            End Select
            .Item(2, AppData.SecondIndex).Value = AppData.ClassRules(AppData.SecondIndex).GetInformation()
        End With

        AppData.RuleName = strNewRuleName
        ' FindUniqueRuleName made the name unused by any other rule, so a lookup by name
        ' identifies only the new rule.
        AppData.SecondIndex = FileStore.GetRuleIndex(AppData.RuleName)

        _suppressSelectionEvents = True
        dataGridViewRules.CurrentCell = dataGridViewRules(0, AppData.SecondIndex)
        dataGridViewRules.Rows(AppData.SecondIndex).Selected = True
        _suppressSelectionEvents = False

        ShowRuleLinesAndCheckRules(AppData.SecondIndex)
        dataGridViewRuleLines.CurrentCell = dataGridViewRuleLines(0, 0)
        dataGridViewRuleLines.Rows(0).Selected = True

    End Sub

    ''' <summary>
    ''' Blocks line edits while busy or when no rule is selected. Otherwise it records the edited
    ''' row as RuleLineIndex and takes a lines undo snapshot before the value changes.
    ''' setEditMode(True) here pairs with setEditMode(False) in the CellEndEdit handler.
    ''' </summary>
    Private Sub RuleCellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dataGridViewRuleLines.CellBeginEdit

        If AppData.IsBusy Or AppData.SecondIndex = -1 Then
            e.Cancel = True
        Else
            setEditMode(True)
            AppData.RuleLineIndex = e.RowIndex
            addUNDO(AppData.SourceKind.LINES) 'save for undo before edit is done
        End If

    End Sub

    ''' <summary>
    ''' Ends the edit mode that RuleCellBeginEdit started.
    ''' </summary>
    Private Sub RuleLineCellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles dataGridViewRuleLines.CellEndEdit
        setEditMode(False)
    End Sub

    ''' <summary>
    ''' A click on a row header (column -1) selects the row and its first cell. A click on a
    ''' combo-box cell after column 0 starts editing and drops its list open, so one click shows the
    ''' choices.
    ''' </summary>
    Private Sub RuleLinesCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dataGridViewRuleLines.CellClick

        Dim objCR As ComboBox

        If e.RowIndex > -1 And e.ColumnIndex = -1 Then
            'select row
            dataGridViewRuleLines.Rows(e.RowIndex).Selected = True
            dataGridViewRuleLines(0, e.RowIndex).Selected = True
        End If

        'open the drop down list
        If e.ColumnIndex > 0 AndAlso e.RowIndex >= 0 AndAlso TypeOf (dataGridViewRuleLines.Rows(e.RowIndex).Cells(e.ColumnIndex)) Is DataGridViewComboBoxCell Then

            ' BeginEdit(True) creates the editing control; DroppedDown can only be set when that
            ' control is a ComboBox.
            dataGridViewRuleLines.BeginEdit(True)
            If TypeOf dataGridViewRuleLines.EditingControl Is ComboBox Then
                objCR = DirectCast(dataGridViewRuleLines.EditingControl, ComboBox)
                objCR.DroppedDown = True
            End If

        End If

    End Sub


    ''' <summary>
    ''' On entering a row, resets the node colours, records the row as RuleLineIndex and highlights
    ''' the matching line node under the selected rule. Any exception from the tree lookup, such as
    ''' a row with no matching child node or SecondIndex of -1, is caught and ignored, and the
    ''' highlight is not set.
    ''' </summary>
    Private Sub RuleLinesCellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dataGridViewRuleLines.RowEnter

        ResetNodeColors()
        Try
            AppData.RuleLineIndex = e.RowIndex

            'Re-mark treeview node
            GetNodeTree().Nodes(0).Nodes(1).Nodes(AppData.SecondIndex).Nodes(e.RowIndex).BackColor = Color.CornflowerBlue
            GetNodeTree().Nodes(0).Nodes(1).Nodes(AppData.SecondIndex).Nodes(e.RowIndex).ForeColor = Color.White

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' When the closing-bracket cell (column 4) is entered, refills its list with 0 up to N copies
    ''' of the bracket character. N is the number of brackets still open up to the current row plus
    ''' the ones already in this cell. _isExporting is raised meanwhile, so the value changes made
    ''' here are not copied into the model by RuleLinesCellValueChanged.
    ''' </summary>
    Private Sub LoadRuleLineComboItems(sender As Object, e As DataGridViewCellEventArgs) Handles dataGridViewRuleLines.CellEnter

        ' Header cells are skipped. So is every entry while _isExporting is set, both during this
        ' handler's own refill and while ShowRuleLinesAndCheckRules fills the grid.
        If e.ColumnIndex = -1 Or e.RowIndex = -1 Or _isExporting Then
            Exit Sub
        End If

        Dim strCurrentValue As String = String.Empty
        Dim rowCol As DataGridViewComboBoxCell
        Dim i As Integer
        Dim LenChars As Integer

        _isExporting = True

        Select Case e.ColumnIndex
            Case 4 'closing brackets: offer as many as are still open
                With dataGridViewRuleLines
                    ' CalculateTextLengthDifference(-1) returns opening minus closing bracket
                    ' lengths from row 0 through the current row, including this cell's current
                    ' value. A negative difference is treated as 0.
                    LenChars = CalculateTextLengthDifference(-1)
                    If LenChars < 0 Then
                        LenChars = 0
                    End If

                    rowCol = DirectCast(dataGridViewRuleLines.Rows(e.RowIndex).Cells(4), DataGridViewComboBoxCell)
                    rowCol.Items.Clear()
                    strCurrentValue = Convert.ToString(rowCol.Value)
                    If IsNothing(strCurrentValue) Then strCurrentValue = String.Empty
                    ' Adding this cell's own length back gives the most this cell may hold.
                    ' Example: rows 0 to 2 hold 3 opening and 1 closing bracket, and that 1 is in
                    ' this cell. The difference is 2, and 2 + 1 = 3, so the list offers 0 to 3
                    ' copies.
                    LenChars = LenChars + strCurrentValue.Length 'add value of this cell to above calculated value

                    ' The value is blanked while the items are rebuilt and restored afterwards,
                    ' once it exists again among the combo cell's items.
                    rowCol.Value = String.Empty
                    ' Runs LenChars + 1 times. StrDup repeats the first character of the looked-up
                    ' string i times, so i = 0 adds an empty string as the choice for no bracket.
                    For i = 0 To LenChars
                        rowCol.Items.Add(StrDup(i, ResourceStrings.LookupString(1961128202)))
                    Next
                    rowCol.Value = strCurrentValue

                End With

        End Select

        _isExporting = False

    End Sub


    ''' <summary>
    ''' Copies a changed lines-grid cell into the matching part of the selected rule's line. Columns
    ''' 0 to 5 hold the opening bracket, attribute, compare operator, value, closing bracket and
    ''' and/or operator. The handler then rebuilds that line's tree node text. While _isExporting is
    ''' set the model and the tree are left alone, but a change in column 1 still refills column 3's
    ''' list.
    ''' </summary>
    Private Sub RuleLinesCellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dataGridViewRuleLines.CellValueChanged
        Dim strColumnValue As String
        Dim rowCol As DataGridViewComboBoxCell
        Dim intColumnIndex As Integer
        Dim v As Integer
        Dim objClassRuleLine As ClassRuleLines

        ' Header cells have no model field.
        If e.RowIndex = -1 Or e.ColumnIndex = -1 Then
            Exit Sub
        End If

        'fix for DBNULL
        If IsNothing(dataGridViewRuleLines.Item(e.ColumnIndex, e.RowIndex).Value) Then
            strColumnValue = String.Empty
        Else
            strColumnValue = dataGridViewRuleLines.Item(e.ColumnIndex, e.RowIndex).Value.ToString
        End If

        ' Clears any yellow marking. The cell is marked again the next time CheckRuleLinesValid
        ' finds it empty.
        dataGridViewRuleLines.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.White


        Select Case e.ColumnIndex
            Case 0
                If Not _isExporting Then
                    AppData.ClassRules(AppData.SecondIndex).GetRuleLine(e.RowIndex).SetOpenBracket(strColumnValue)
                    CheckRuleLinesValid(True)
                End If
            Case 1
                If Not _isExporting Then
                    AppData.ClassRules(AppData.SecondIndex).GetRuleLine(e.RowIndex).SetAttributeName(strColumnValue)
                End If

                With dataGridViewRuleLines
                    ' When the value names a known attribute, column 3's list is replaced with
                    ' that attribute's value keys and column 3's value is blanked, since a value
                    ' of the previous attribute no longer applies. An unknown name (index -1)
                    ' leaves the list unchanged.
                    intColumnIndex = FileStore.GetAttributeIndex(strColumnValue)
                    If intColumnIndex <> -1 Then
                        'fix values of column 3
                        rowCol = DirectCast(dataGridViewRuleLines.Rows(e.RowIndex).Cells(3), DataGridViewComboBoxCell)
                        rowCol.Value = String.Empty
                        rowCol.Items.Clear()
                        For v = 0 To AppData.Pages(intColumnIndex).GetValueCount - 1
                            rowCol.Items.Add(AppData.Pages(intColumnIndex).GetValue(v).Key)
                        Next
                    End If
                End With

            Case 2
                If Not _isExporting Then
                    AppData.ClassRules(AppData.SecondIndex).GetRuleLine(e.RowIndex).SetCompareOp(strColumnValue)
                End If

            Case 3
                If Not _isExporting Then
                    AppData.ClassRules(AppData.SecondIndex).GetRuleLine(e.RowIndex).SetValueName(strColumnValue)
                End If

            Case 4
                If Not _isExporting Then
                    AppData.ClassRules(AppData.SecondIndex).GetRuleLine(e.RowIndex).SetClosedBracket(strColumnValue)
                    CheckRuleLinesValid(True)
                End If
            Case 5

                If Not _isExporting Then
                    AppData.ClassRules(AppData.SecondIndex).GetRuleLine(e.RowIndex).SetAndOrOp(strColumnValue)

                    'auto create new line
                    If e.RowIndex = dataGridViewRuleLines.Rows.Count - 1 Then

                        If IsNothing(dataGridViewRuleLines.Item(e.ColumnIndex, e.RowIndex).Value) = False Then

                            If Not dataGridViewRuleLines.Item(e.ColumnIndex, e.RowIndex).Value.ToString = String.Empty Then
                                dataGridViewRuleLines.Rows.Add()

                                'add to class
                                objClassRuleLine = New ClassRuleLines()
                                objClassRuleLine.SetOpenBracket(String.Empty)
                                objClassRuleLine.SetAttributeName(String.Empty)
                                objClassRuleLine.SetCompareOp(String.Empty)
                                objClassRuleLine.SetValueName(String.Empty)
                                objClassRuleLine.SetClosedBracket(String.Empty)
                                objClassRuleLine.SetAndOrOp(String.Empty)
                                AppData.ClassRules(AppData.SecondIndex).AddRuleLine(objClassRuleLine)

                                GetNodeTree().Nodes(0).Nodes(1).Nodes(AppData.SecondIndex).Nodes.Add(ResourceStrings.LookupString(1961122446))
                                ' The reload rebuilds the grid from the model, which already
                                ' contains the new line, so the row added above is replaced.
                                ShowRuleLinesAndCheckRules(AppData.SecondIndex)

                                dataGridViewRuleLines.Rows(e.RowIndex + 1).Selected = True
                                dataGridViewRuleLines(1, e.RowIndex + 1).Selected = True
                                CheckRuleLinesValid(True)
                            Else
                                MsgBox(ResourceStrings.LookupString(1961122429) & (e.RowIndex - 1).ToString, MsgBoxStyle.Exclamation, ResourceStrings.LookupString(1961122370))
                                Exit Sub
                            End If
                        End If

                    End If

                End If


        End Select

        'update node in treeview
        If Not _isExporting Then
            ' The node text joins the six parts with a looked-up separator after the attribute,
            ' after the operator and after the closing bracket, and is trimmed at both ends.
            With AppData.ClassRules(AppData.SecondIndex).GetRuleLine(e.RowIndex)
                GetNodeTree().Nodes(0).Nodes(1).Nodes(AppData.SecondIndex).Nodes(e.RowIndex).Text = Trim(.GetOpenBracket() & .GetAttributeName() & ResourceStrings.LookupString(1961127098) & .GetCompareOp() & ResourceStrings.LookupString(1961127098) & .GetValueName() & .GetClosedBracket() & ResourceStrings.LookupString(1961127098) & .GetAndOrOp())
            End With
        End If

    End Sub

    ''' <summary>
    ''' After an undo snapshot and dropping redo, appends an empty line to the selected rule and
    ''' adds its tree node. It then reloads the grid, selects the attribute cell of the new last row
    ''' and records that row as RuleLineIndex.
    ''' </summary>
    Private Sub AddRuleLineClick(sender As Object, e As EventArgs) Handles FourthButton.Click

        If AppData.IsBusy Or AppData.SecondIndex = -1 Then
            Exit Sub
        End If

        addUNDO(AppData.SourceKind.LINES)
        AppData.RedoSnapshots.Clear()
        disableREDO()

        dataGridViewRuleLines.Rows.Add()

        Dim objClassRuleLine As New ClassRuleLines
        objClassRuleLine.SetOpenBracket(String.Empty)
        objClassRuleLine.SetAttributeName(String.Empty)
        objClassRuleLine.SetCompareOp(String.Empty)
        objClassRuleLine.SetValueName(String.Empty)
        objClassRuleLine.SetClosedBracket(String.Empty)
        objClassRuleLine.SetAndOrOp(String.Empty)

        AppData.ClassRules(AppData.SecondIndex).AddRuleLine(objClassRuleLine)

        GetNodeTree().Nodes(0).Nodes(1).Nodes(AppData.SecondIndex).Nodes.Add(ResourceStrings.LookupString(1961122446))

        ShowRuleLinesAndCheckRules(AppData.SecondIndex)

        ' The new line is taken to be the last one, at the line count minus one.
        dataGridViewRuleLines.Rows(AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() - 1).Selected = True
        dataGridViewRuleLines(1, AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() - 1).Selected = True


        AppData.RuleLineIndex = AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() - 1


        CheckRuleLinesValid(True)

    End Sub

    ''' <summary>
    ''' Removes the line at RuleLineIndex from the selected rule, but always keeps at least one
    ''' line. With a single line it only clears that line's and/or operator and shows a message.
    ''' When the removed line was the last one, the new last line's operator is cleared because no
    ''' line follows it.
    ''' </summary>
    Private Sub DeleteRuleLineClick(sender As Object, e As EventArgs) Handles FifthButton.Click

        Dim intSelectedLineIndex As Integer

        ' All refusals happen before the undo snapshot, so a refused delete records nothing.
        If AppData.SecondIndex = -1 Then Exit Sub

        If AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() = 0 Or AppData.IsBusy Then
            Exit Sub
        End If

        If AppData.RuleLineIndex = -1 Then Exit Sub

        addUNDO(AppData.SourceKind.LINES)
        AppData.RedoSnapshots.Clear()
        disableREDO()

        intSelectedLineIndex = AppData.RuleLineIndex

        ' The only line is kept. The undo snapshot above has already been taken for this case.
        If AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() = 1 Then
            AppData.ClassRules(AppData.SecondIndex).GetRuleLine(0).SetAndOrOp(String.Empty)

            'update NODE in TreeView
            With AppData.ClassRules(AppData.SecondIndex).GetRuleLine(0)
                GetNodeTree().Nodes(0).Nodes(1).Nodes(AppData.SecondIndex).Nodes(0).Text = Trim(.GetOpenBracket() & .GetAttributeName() & ResourceStrings.LookupString(1961127098) & .GetCompareOp() & ResourceStrings.LookupString(1961127098) & .GetValueName() & .GetClosedBracket() & ResourceStrings.LookupString(1961127098) & .GetAndOrOp())
            End With
            MsgBox(ResourceStrings.LookupString(1961122341), MsgBoxStyle.Information, ResourceStrings.LookupString(1961126303))
            Exit Sub
        End If


        'remove rule line
        AppData.ClassRules(AppData.SecondIndex).RemoveRuleLine(intSelectedLineIndex)

        ' The count is taken after the removal, so this is true when the last line was removed.
        If intSelectedLineIndex = AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() And AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() > 0 Then

            With AppData.ClassRules(AppData.SecondIndex).GetRuleLine(intSelectedLineIndex - 1)
                .SetAndOrOp(String.Empty)
                GetNodeTree().Nodes(0).Nodes(1).Nodes(AppData.SecondIndex).Nodes(intSelectedLineIndex - 1).Text = Trim(.GetOpenBracket() & .GetAttributeName() & ResourceStrings.LookupString(1961127098) & .GetCompareOp() & ResourceStrings.LookupString(1961127098) & .GetValueName() & .GetClosedBracket() & ResourceStrings.LookupString(1961127098) & .GetAndOrOp())
            End With

        End If

        ' The grid is reloaded from the model before the tree node is removed. The selection moves
        ' to the line above, or to row 0 when the first line was removed.
        ShowRuleLinesAndCheckRules(AppData.SecondIndex)

        If intSelectedLineIndex <> 0 Then
            dataGridViewRuleLines.Rows(intSelectedLineIndex - 1).Selected = True
            dataGridViewRuleLines(0, intSelectedLineIndex - 1).Selected = True
        Else
            dataGridViewRuleLines.Rows(0).Selected = True
            dataGridViewRuleLines(0, 0).Selected = True
        End If

        ' The tree child at the removed index is dropped, so the tree again has one child per
        ' model line.
        GetNodeTree().Nodes(0).Nodes(1).Nodes(AppData.SecondIndex).Nodes.RemoveAt(intSelectedLineIndex)

        CheckRuleLinesValid(True)

    End Sub

    ''' <summary>
    ''' Adds one empty row; the caller fills in its values.
    ''' </summary>
    Private Sub AddBlankRuleLine()
        dataGridViewRuleLines.Rows.Add()
    End Sub

    ''' <summary>
    ''' Rebuilds the lines grid for the given rule, or for AppData.SecondIndex when the argument is
    ''' -1, and makes that rule the selected one. When both are -1 it returns with the grid cleared.
    ''' The attribute column's list is refilled from the names of the first AppData.Mode pages, then
    ''' one row is written per line; a rule with no lines still gets one blank row.
    ''' </summary>
    Public Sub ShowRuleLinesAndCheckRules(Optional SelectedRuleIndex As Integer = -1)

        Dim rowCR As DataGridViewComboBoxCell
        Dim RowNum As Integer = 0
        Dim intColumnIndex As Integer = 0

        _isExporting = True

        dataGridViewRuleLines.Rows.Clear()

        If SelectedRuleIndex = -1 Then
            RowNum = AppData.SecondIndex
            If RowNum = -1 Then
                Exit Sub
            End If
            AppData.SecondIndex = RowNum
        Else
            AppData.SecondIndex = SelectedRuleIndex
        End If
        AppData.RuleName = AppData.ClassRules(AppData.SecondIndex).GetRuleName()

        DirectCast((dataGridViewRuleLines.Columns(1)), DataGridViewComboBoxColumn).Items.Clear()
        For RowNum = 0 To AppData.Mode - 1
            DirectCast((dataGridViewRuleLines.Columns(1)), DataGridViewComboBoxColumn).Items.Add(AppData.Pages(RowNum).GetName)
        Next

        If AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() = 0 Then
            AddBlankRuleLine()
        Else

            For RowNum = 0 To AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() - 1
                AddBlankRuleLine() ' ADD ROW

                With dataGridViewRuleLines
                    .Item(0, RowNum).Value = AppData.ClassRules(AppData.SecondIndex).GetRuleLine(RowNum).GetOpenBracket()
                    ' Column 1 is written before column 3 because the column-1 change refills
                    ' column 3's list and blanks its value.
                    .Item(1, RowNum).Value = AppData.ClassRules(AppData.SecondIndex).GetRuleLine(RowNum).GetAttributeName()
                    .Item(2, RowNum).Value = AppData.ClassRules(AppData.SecondIndex).GetRuleLine(RowNum).GetCompareOp()

                    intColumnIndex = FileStore.GetAttributeIndex(AppData.ClassRules(AppData.SecondIndex).GetRuleLine(RowNum).GetAttributeName())

                    .Item(3, RowNum).Value = AppData.ClassRules(AppData.SecondIndex).GetRuleLine(RowNum).GetValueName()
                    ' The closing-bracket cell gets only its stored value as a list item, so that
                    ' value is accepted. LoadRuleLineComboItems builds the full list when the cell
                    ' is entered.
                    rowCR = DirectCast(dataGridViewRuleLines.Rows(RowNum).Cells(4), DataGridViewComboBoxCell)
                    rowCR.Items.Add(AppData.ClassRules(AppData.SecondIndex).GetRuleLine(RowNum).GetClosedBracket()) 'Add new value

                    .Item(4, RowNum).Value = AppData.ClassRules(AppData.SecondIndex).GetRuleLine(RowNum).GetClosedBracket()
                    .Item(5, RowNum).Value = AppData.ClassRules(AppData.SecondIndex).GetRuleLine(RowNum).GetAndOrOp()

                End With

            Next
        End If

        _isExporting = False

        CheckRuleLinesValid(True)

    End Sub

    ''' <summary>
    ''' Marks in light yellow every empty attribute, operator or value cell (columns 1 to 3), and
    ''' every empty and/or cell on all rows but the last, then checks bracket balance. It returns
    ''' True when it finds anything, and False when all is complete or an exception occurs. With
    ''' showErrorText set, it writes the message collected in _searchText to the third toolbar
    ''' label.
    ''' </summary>
    Private Function CheckRuleLinesValid(showErrorText As Boolean) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim itemHasError As Boolean

        Try

            ' _searchText starts empty, so the label shows only this run's findings.
            If showErrorText Then _searchText = String.Empty

            For j = 0 To dataGridViewRuleLines.Rows.Count - 1
                For i = 1 To 3
                    ' If a cell's Value is Nothing, ToString throws here; the Catch then returns
                    ' False without updating the label.
                    If dataGridViewRuleLines.Item(i, j).Value.ToString.Length = 0 Then
                        itemHasError = True
                        dataGridViewRuleLines.Item(i, j).Style.BackColor = Color.LightYellow
                    End If

                Next

                ' The last line needs no and/or operator because no line follows it.
                If j <> dataGridViewRuleLines.Rows.Count - 1 Then ' not the last line

                    If IsNothing(dataGridViewRuleLines.Item(5, j).Value) = True Then
                        itemHasError = True
                        dataGridViewRuleLines.Item(5, j).Style.BackColor = Color.LightYellow
                    Else
                        If dataGridViewRuleLines.Item(5, j).Value.ToString.Length = 0 Then
                            itemHasError = True
                            dataGridViewRuleLines.Item(5, j).Style.BackColor = Color.LightYellow
                        End If
                    End If

                End If

            Next j

            If itemHasError = True Then
                _searchText = ResourceStrings.LookupString(1961123291)
            End If


            'check that the brackets are balanced
            If AreWeightsBalanced() = False Then
                itemHasError = True
                If _searchText = String.Empty Then
                    _searchText = ResourceStrings.LookupString(1961123250)
                Else
                    _searchText = _searchText & ResourceStrings.LookupString(1961123214)
                End If
            End If

            If showErrorText = True Then
                GetToolbarLabelThree().Text = _searchText
            End If

            CheckRuleLinesValid = itemHasError

        Catch
            CheckRuleLinesValid = False
        End Try

    End Function

    ''' <summary>
    ''' Returns the total length of column 0 minus the total length of column 4 over rows 0 through
    ''' intRowIndex, with -1 meaning the current row. Cells holding Nothing count as 0, and an empty
    ''' grid gives 0. Example: column 0 lengths 2 and 0 and column 4 lengths 0 and 1 give 2 - 1 = 1.
    ''' </summary>
    Private Function CalculateTextLengthDifference(intRowIndex As Integer) As Integer

        Dim intRowCounter As Integer
        Dim lenTotalVal As Integer
        Dim lenTotalCond As Integer

        If dataGridViewRuleLines.Rows.Count = 0 Then
            Return 0
        End If

        If intRowIndex = -1 Then
            intRowIndex = dataGridViewRuleLines.CurrentRow.Index
        End If

        For intRowCounter = 0 To intRowIndex 'to current index
            If IsNothing(dataGridViewRuleLines.Item(0, intRowCounter).Value) = False Then
                lenTotalVal = lenTotalVal + dataGridViewRuleLines.Item(0, intRowCounter).Value.ToString.Length
            End If
            If IsNothing(dataGridViewRuleLines.Item(4, intRowCounter).Value) = False Then
                lenTotalCond = lenTotalCond + dataGridViewRuleLines.Item(4, intRowCounter).Value.ToString.Length
            End If

        Next

        Return lenTotalVal - lenTotalCond

    End Function

    ''' <summary>
    ''' Compares the total opening-bracket length with the total closing-bracket length over every
    ''' line of the selected rule in the model. An empty grid counts as balanced. Only the totals
    ''' are compared, so the order of the brackets is not checked.
    ''' </summary>
    Private Function AreWeightsBalanced() As Boolean

        Dim i As Integer
        Dim lenTotalVal As Integer
        Dim lenTotalCond As Integer

        If dataGridViewRuleLines.Rows.Count = 0 Then
            Return True
        End If

        'calc current status
        For i = 0 To AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() - 1
            lenTotalVal = lenTotalVal + AppData.ClassRules(AppData.SecondIndex).GetRuleLine(i).GetOpenBracket().Length
            lenTotalCond = lenTotalCond + AppData.ClassRules(AppData.SecondIndex).GetRuleLine(i).GetClosedBracket().Length
        Next

        Return lenTotalVal - lenTotalCond = 0

    End Function

    ''' <summary>
    ''' Rebuilds the rules grid from the first AppData.Limit entries of ClassRules, mapping actions
    ''' 1 and 0 to the same looked-up texts as NewRuleClick. When asked and a rule is selected, it
    ''' also reloads that rule's lines.
    ''' </summary>
    Public Sub RefreshDGVRules(Optional RefreshRuleLines As Boolean = False)
        Dim RowNum As Integer
        dataGridViewRules.Rows.Clear()

        For RowNum = 0 To AppData.Limit - 1
            With dataGridViewRules
                .Rows.Add()
                .Item(0, RowNum).Value = AppData.ClassRules(RowNum).GetRuleName()
                Select Case AppData.ClassRules(RowNum).GetAction()
                    Case 1
                        .Item(1, RowNum).Value = ResourceStrings.LookupString(1961116757)
                    Case 0
                        .Item(1, RowNum).Value = ResourceStrings.LookupString(1961116738)
                End Select
                .Item(2, RowNum).Value = AppData.ClassRules(RowNum).GetInformation()
            End With
        Next

        If RefreshRuleLines = True Then
            If AppData.SecondIndex <> -1 Then
                ShowRuleLinesAndCheckRules(AppData.SecondIndex)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Returns the first number from intIndex upward for which the prefix plus the number is an
    ''' unused rule name. The loop ends because only Limit names can be taken. Example: names ending
    ''' in 2 and 3 exist and intIndex is 2, so 2 and 3 are skipped and 4 is returned.
    ''' </summary>
    Private Function FindUniqueRuleName(ByVal intIndex As Integer) As Integer
        Dim blnEX As Boolean
        Dim detectRuleIndexOfName As Integer = intIndex

        blnEX = False

        Do
            If IsRuleNameUnused(ResourceStrings.LookupString(1961117384) & detectRuleIndexOfName.ToString) Then
                blnEX = True
            Else
                detectRuleIndexOfName = detectRuleIndexOfName + 1
            End If

        Loop While blnEX = False

        Return detectRuleIndexOfName

    End Function

    ''' <summary>
    ''' Scans the first Limit rules for the name; with no rules every name is unused.
    ''' </summary>
    Private Function IsRuleNameUnused(ByVal RuleName As String) As Boolean

        Dim i As Integer = 0

        If AppData.Limit = 0 Then
            Return True
        End If

        For i = 0 To AppData.Limit - 1
            If AppData.ClassRules(i).GetRuleName() = RuleName Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Starts _exportWorker unless it is already running, shows the progress bar, and calls
    ''' Application.DoEvents until the worker finishes. The caller therefore waits while the form
    ''' keeps painting and handling input. The bar is hidden afterwards.
    ''' </summary>
    Private Sub RunValidationWorker()
        If Not _exportWorker.IsBusy Then
            StatusProgressBar().Value = 0
            StatusProgressBar().Maximum = 100
            StatusProgressBar().Visible = True
            _exportWorker.RunWorkerAsync()
            Do
                Application.DoEvents()
            Loop While _exportWorker.IsBusy
            StatusProgressBar().Visible = False
        End If
    End Sub

    ''' <summary>
    ''' As a DoWork handler, runs WriteDatabase(False) on the worker thread. An exception thrown
    ''' there reaches the completed handler as e.Error.
    ''' </summary>
    Private Sub OnValidationDoWork(sender As Object, e As DoWorkEventArgs)
        WriteDatabase(False)
    End Sub

    ''' <summary>
    ''' Shows a message with the exception text when the background work failed; a successful run
    ''' shows nothing.
    ''' </summary>
    Private Sub OnValidationCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        ' First, handle the case where an exception was thrown. 
        If Not IsNothing(e.Error) Then
            MsgBox(ResourceStrings.LookupString(1961123163) & Environment.NewLine &
            e.Error.Message,
            MsgBoxStyle.Exclamation, ResourceStrings.LookupString(1961123843))
        End If
    End Sub


End Class
