' Keeps the main form's project tree, attribute grid, values grid and ruleset grid in step with
' the attribute pages (AppData.Pages, counted by AppData.Mode) and rulesets (AppData.ClassRules,
' counted by AppData.Limit). Under the tree's first root, group 0 holds attributes and their
' values and group 1 holds rulesets and their rule lines, at the same positions as the data lists,
' so each add, remove or rename updates the data item, its tree node and its grid row by one
' shared index. Edits run as begin/commit pairs: CellBeginEdit handlers record the row in AppData
' and push an undo entry, and CellEndEdit handlers write the cell back and carry renames into
' matching rule lines. Adding or removing an item also clears the redo snapshots and marks the
' result out of date, and the _suppressSelectionEvents and _isExporting flags are raised while the
' code itself moves or fills the grids.
Partial Public Class FrmMain
    Inherits Form

    ''' <summary>
    ''' Restores the default colors on the four tree levels (root, group, item, line); nodes nested
    ''' any deeper keep their colors.
    ''' </summary>
    Private Sub ResetNodeColors()
        ' Reset colors of all nodes in the TreeView
        Dim rootNode As TreeNode, groupNode As TreeNode, itemNode As TreeNode, lineNode As TreeNode

        For Each rootNode In GetNodeTree().Nodes
            rootNode.BackColor = Color.WhiteSmoke
            rootNode.ForeColor = Color.Black
            For Each groupNode In rootNode.Nodes
                groupNode.BackColor = Color.WhiteSmoke
                groupNode.ForeColor = Color.Black
                For Each itemNode In groupNode.Nodes
                    itemNode.BackColor = Color.WhiteSmoke
                    itemNode.ForeColor = Color.Black
                    For Each lineNode In itemNode.Nodes
                        lineNode.BackColor = Color.WhiteSmoke
                        lineNode.ForeColor = Color.Black
                    Next
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from AppData. Child i of group 0 is Pages(i) and child i of group 1
    ''' is ClassRules(i). The add, remove and rename handlers rely on this order when they reach
    ''' nodes by data index.
    ''' </summary>
    Public Sub RefreshTreeview()
        ' Fill TreeView with contents
        Dim FontB As Font
        Dim iAttrib As Integer
        Dim iValue As Integer
        Dim tmp As String = String.Empty
        Dim iRuleSet As Integer
        Dim iRuleLine As Integer

        ' The bold font is used only for the two group header nodes.
        FontB = New Font(GetNodeTree().Font, FontStyle.Bold)

        Me.Text = AppData.ProjectName
        ' Clearing first makes the new project node index 0, which every other path in this class
        ' uses.
        GetNodeTree().Nodes.Clear()
        GetNodeTree().Nodes.Add(AppData.ProjectName)
        GetNodeTree().Nodes(0).ToolTipText = AppData.ProjectPath

        ' Populate Attributes
        GetNodeTree().Nodes(0).Nodes.Add(ResourceStrings.LookupString(1961117249))

        GetNodeTree().Nodes(0).Nodes(0).NodeFont = FontB

        ' Only the first Mode pages are shown, and each page's value keys become its child nodes
        ' in value order.
        For iAttrib = 0 To AppData.Mode - 1
            ' Attributes
            GetNodeTree().Nodes(0).Nodes(0).Nodes.Add(AppData.Pages(iAttrib).GetName())
            For iValue = 0 To AppData.Pages(iAttrib).GetValueCount() - 1
                ' Values
                GetNodeTree().Nodes(0).Nodes(0).Nodes(iAttrib).Nodes.Add(AppData.Pages(iAttrib).GetValue(iValue).Key)
            Next iValue
        Next iAttrib
        ' Populate Rules
        GetNodeTree().Nodes(0).Nodes.Add(ResourceStrings.LookupString(1961117229))
        GetNodeTree().Nodes(0).Nodes(1).NodeFont = FontB

        ' Only the first Limit rulesets are listed, each with one child node per rule line.
        For iRuleSet = 0 To AppData.Limit - 1
            ' Ruleset
            GetNodeTree().Nodes(0).Nodes(1).Nodes.Add(AppData.ClassRules(iRuleSet).GetRuleName())
            For iRuleLine = 0 To AppData.ClassRules(iRuleSet).GetNumberOfRuleLines() - 1
                ' Ruleline
                tmp = String.Empty
                With AppData.ClassRules(iRuleSet).GetRuleLine(iRuleLine)
                    ' The rule line text is open bracket, attribute, separator, operator,
                    ' separator, value, closed bracket, separator and and/or operator, with Trim
                    ' removing outer whitespace. CommitAttributeCell and CommitValueCell build the
                    ' same text, so a renamed line looks the same as after a full refresh.
                    tmp = Trim(.GetOpenBracket() & .GetAttributeName() & ResourceStrings.LookupString(1961127098) & .GetCompareOp() & ResourceStrings.LookupString(1961127098) & .GetValueName() & .GetClosedBracket() & ResourceStrings.LookupString(1961127098) & .GetAndOrOp())
                End With

                GetNodeTree().Nodes(0).Nodes(1).Nodes(iRuleSet).Nodes.Add(tmp)

            Next iRuleLine

        Next iRuleSet


    End Sub

    ''' <summary>
    ''' Appends a new attribute page with a generated unique name and filter type 0, and shows it in
    ''' the tree and the attribute grid. It then makes it the current row and empties the values
    ''' grid, since a new page has no values yet.
    ''' </summary>
    Private Sub AddAttributeClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButtonAddAttribute.Click
        Dim iAttribute As Integer


        If AppData.IsBusy Then
            Exit Sub
        End If

        ' Disable when more than 4 Attributes present
        If AppData.IsDebug And AppData.Mode > 4 Then
            ' With IsDebug set, five or more existing attributes end the add here, before any undo
            ' entry is made.
            MsgBox(ResourceStrings.LookupString(1961122098), MsgBoxStyle.OkOnly)
            Exit Sub
        End If


        ' The undo snapshot is taken before anything changes, so undoing restores the list as it
        ' was before the add. After that, the redo snapshots are dropped.
        addUNDO(AppData.SourceKind.iModifyAttributes) ' Do UNDO
        AppData.RedoSnapshots.Clear() : disableREDO() ' Clear REDO Buffer
        ResultIsUpToDate(False)

        Dim nAttributes As PageData
        nAttributes = New PageData

        Dim tmpString As String = String.Empty
        Dim newName As String


        newName = ResourceStrings.LookupString(1961122027)
        ' The number starts at Mode + 1 and counts upward past taken names. Example: with 3
        ' attributes, where base+4 is taken and base+5 is free, FindFreeAttributeIndex(4) returns
        ' 5.
        iAttribute = FindFreeAttributeIndex(AppData.Mode + 1)
        tmpString = newName & iAttribute.ToString


        With nAttributes
            .SetName(tmpString)
            .SetFilterType(0)
            .SetFilterString("")
        End With


        ' Mode is raised together with the Pages add. CurrentIndex = Mode - 1 then points at the
        ' new page, the last one.
        AppData.Mode = AppData.Mode + 1
        AppData.Pages.Add(nAttributes)

        AppData.CurrentIndex = AppData.Mode - 1


        'Populate Treeview
        GetNodeTree().Nodes(0).Nodes(0).Nodes.Add(tmpString)
        ' The node was appended last, so its index equals CurrentIndex.
        GetNodeTree().Nodes(0).Nodes(0).Nodes(AppData.CurrentIndex).Expand()


        ' Populate DataGridView with Attributes

        With DataGridViewAttributes
            ' The new grid row lands at index CurrentIndex. Filter types 0, 1 and 2 map to the
            ' same three strings that RefreshDGVAttributes uses, and a new page has type 0.
            .Rows.Add()

            .Item(0, AppData.CurrentIndex).Value = AppData.Pages(AppData.CurrentIndex).GetName()

            Select Case AppData.Pages(AppData.CurrentIndex).GetFilterType()
                Case 0
                    .Item(1, AppData.CurrentIndex).Value = ResourceStrings.LookupString(1961116721)
                Case 1
                    .Item(1, AppData.CurrentIndex).Value = ResourceStrings.LookupString(1961116707)
                Case 2
                    .Item(1, AppData.CurrentIndex).Value = ResourceStrings.LookupString(1961116693)
            End Select

            .Item(2, AppData.CurrentIndex).Value = AppData.Pages(AppData.CurrentIndex).GetFilterString()

        End With


        AppData.AttributeName = tmpString
        ' The current index is looked up again by name in FileStore after the page has been added.
        AppData.CurrentIndex = FileStore.GetAttributeIndex(AppData.AttributeName)

        ' The flag is raised only while the current cell and selection are moved to the new row.
        _suppressSelectionEvents = True

        GetRuleGrid().Rows.Clear()

        DataGridViewAttributes.CurrentCell = DataGridViewAttributes(0, AppData.CurrentIndex)
        DataGridViewAttributes.Rows(AppData.CurrentIndex).Selected = True
        _suppressSelectionEvents = False

    End Sub

    ''' <summary>
    ''' Removes the attribute in the grid's current row. The removal is refused, and the users are
    ''' listed, when FileStore reports that anything still uses the attribute.
    ''' </summary>
    Private Sub RemoveAttributeClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButtonDelAttribute.Click

        If AppData.IsBusy Then
            Exit Sub
        End If

        Dim i As Integer = -1

        If AppData.Mode = 0 Then
            Exit Sub
        End If

        ' A current row index of -1 falls back to row 0.
        If DataGridViewAttributes.CurrentRow.Index = -1 Then
            AppData.CurrentIndex = 0
        Else
            AppData.CurrentIndex = DataGridViewAttributes.CurrentRow.Index
        End If

        If AppData.CurrentIndex = -1 Then
            AppData.CurrentIndex = 0
        End If

        ' i keeps the removed position, because CurrentIndex is moved before the lists are
        ' shortened.
        i = AppData.CurrentIndex

        ' Each entry returned by GetUsedAttributes blocks the removal. The dialog picks singular
        ' or plural text by count and lists every entry, and nothing is changed.
        Dim used As List(Of String) = FileStore.GetUsedAttributes(AppData.Pages(AppData.CurrentIndex).GetName())

        If used.Count > 0 Then
            Dim msg As New frmError()
            msg.Text = ResourceStrings.LookupString(1961122011)
            If used.Count = 1 Then
                msg.GetLabelInfotext().Text = ResourceStrings.LookupString(1961121967)
            Else
                msg.GetLabelInfotext().Text = ResourceStrings.LookupString(1961121907)
            End If
            Dim j As Integer
            For j = 0 To used.Count - 1
                msg.GetListBoxObjects().Items.Add(used(j).ToString)
            Next
            msg.ShowDialog(Me)

            Exit Sub
        End If

        ' Undo is recorded only once the removal is certain, so a blocked removal leaves no undo
        ' entry.
        addUNDO(AppData.SourceKind.iModifyAttributes) ' Do UNDO
        AppData.RedoSnapshots.Clear() : disableREDO() ' Clear REDO Buffer

        AppData.Mode = AppData.Mode - 1
        ResultIsUpToDate(False)

        ' The selection moves to the row above, or stays at 0. Example: removing row 3 of 5
        ' selects row 2. Removing row 0 keeps index 0, which is then the former row 1.
        If AppData.CurrentIndex > 0 Then
            AppData.CurrentIndex = AppData.CurrentIndex - 1
        End If

        ' The page, its tree node and its grid row are all removed at index i, so the positions
        ' stay matched.
        AppData.Pages.RemoveAt(i)
        GetNodeTree().Nodes(0).Nodes(0).Nodes(i).Remove()

        ' Update DataGridView. With no current cell, Mono enters no row while removing this one
        ' (OnAttributeRowEnter would read it in the already shortened Pages), and the row selected
        ' below is entered, which shows its values.
        DataGridViewAttributes.CurrentCell = Nothing
        DataGridViewAttributes.Rows.RemoveAt(i)

        ' With attributes left, the grid moves to CurrentIndex. With none left, CurrentIndex -1
        ' marks that no attribute is selected, which IsValueNameFree and BeginValueEdit test.
        If AppData.Mode > 0 Then
            _suppressSelectionEvents = True

            DataGridViewAttributes.CurrentCell = DataGridViewAttributes(0, AppData.CurrentIndex)
            DataGridViewAttributes.Rows(AppData.CurrentIndex).Selected = True
            _suppressSelectionEvents = False

        Else
            ' Clear values grid
            GetRuleGrid().Rows.Clear()
            AppData.CurrentIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' The edit is refused while AppData is busy. Otherwise the edited row becomes current and an
    ''' undo entry is pushed as each edit begins. Redo snapshots are not cleared here.
    ''' </summary>
    Private Sub BeginAttributeEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles DataGridViewAttributes.CellBeginEdit
        If AppData.IsBusy Then
            e.Cancel = True
            Exit Sub

        End If

        AppData.CurrentIndex = e.RowIndex
        ' ValueIndex -1 disables RemoveValueClick until a value row is begun for editing again.
        AppData.ValueIndex = -1
        setEditMode(True)
        addUNDO(AppData.SourceKind.iModifyAttributes) ' Do UNDO

    End Sub

    ''' <summary>
    ''' A single click on a combo box cell beyond column 0 starts the edit and drops the list open
    ''' at once.
    ''' </summary>
    Private Sub OpenAttributeComboBox(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridViewAttributes.CellClick


        If e.ColumnIndex > 0 AndAlso e.RowIndex >= 0 AndAlso TypeOf DataGridViewAttributes.Rows(e.RowIndex).Cells(e.ColumnIndex) Is DataGridViewComboBoxCell Then

            DataGridViewAttributes.BeginEdit(True)

            If TypeOf DataGridViewAttributes.EditingControl Is ComboBox Then

                Dim cbo As ComboBox = DirectCast(DataGridViewAttributes.EditingControl, ComboBox)

                cbo.DroppedDown = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes an edited attribute cell back into Pages(e.RowIndex). A name change is also carried
    ''' into the tree and into every rule line that used the old name.
    ''' </summary>
    Private Sub CommitAttributeCell(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridViewAttributes.CellEndEdit
        Dim tmp As String, oldvalue As String

        setEditMode(False)

        ResultIsUpToDate(False)


        DataGridViewAttributes.Rows(e.RowIndex).ErrorText = String.Empty
        GetLabelSeven().Text = String.Empty


        Select Case e.ColumnIndex
            Case 0  ' Attribute Name (Column 0)

                ' The old name is read before SetName so that rule lines can still be matched
                ' against it.
                oldvalue = AppData.Pages(e.RowIndex).GetName()

                tmp = DataGridViewAttributes.Item(0, e.RowIndex).Value.ToString
                AppData.Pages(e.RowIndex).SetName(tmp)

                GetNodeTree().Nodes(0).Nodes(0).Nodes(e.RowIndex).Text = tmp

                ' With Limit 0 there are no rulesets, so the scan and the rules refresh are
                ' skipped.
                If AppData.Limit > 0 Then

                    For ix As Integer = 0 To AppData.Limit - 1
                        For iy As Integer = 0 To AppData.ClassRules(ix).GetNumberOfRuleLines() - 1

                            ' Only exact matches of the old name are rewritten, in every ruleset.
                            ' Example: renaming X to Y rewrites each line whose attribute is X,
                            ' and its node text is rebuilt in place.
                            If AppData.ClassRules(ix).GetRuleLine(iy).GetAttributeName() = oldvalue Then

                                AppData.ClassRules(ix).GetRuleLine(iy).SetAttributeName(tmp)

                                With AppData.ClassRules(ix).GetRuleLine(iy)
                                    GetNodeTree().Nodes(0).Nodes(1).Nodes(ix).Nodes(iy).Text = Trim(.GetOpenBracket() & .GetAttributeName() & ResourceStrings.LookupString(1961127098) & .GetCompareOp() & ResourceStrings.LookupString(1961127098) & .GetValueName() & .GetClosedBracket() & ResourceStrings.LookupString(1961127098) & .GetAndOrOp())
                                End With

                            End If

                        Next iy
                    Next ix

                    ' Refresh DataGridView

                    RefreshDGVRules(True)
                End If

            ' The shown text is mapped back to type 0, 1 or 2 by comparing it with the strings
            ' used to fill the column. Text that matches none of them leaves the type unchanged.
            Case 1  ' Filter Type (Column 1)
                Dim tmpString As String = DataGridViewAttributes.Item(1, e.RowIndex).Value.ToString

                If tmpString = ResourceStrings.LookupString(1961116721) Then
                    AppData.Pages(e.RowIndex).SetFilterType(0)

                ElseIf tmpString = ResourceStrings.LookupString(1961116707) Then
                    AppData.Pages(e.RowIndex).SetFilterType(1)

                ElseIf tmpString = ResourceStrings.LookupString(1961116693) Then
                    AppData.Pages(e.RowIndex).SetFilterType(2)

                End If
            Case 2  ' Filter String (Column 2)

                AppData.Pages(e.RowIndex).SetFilterString(DataGridViewAttributes.Item(2, e.RowIndex).Value.ToString)

        End Select


    End Sub

    ''' <summary>
    ''' Refills the attribute grid from the first Mode pages, with one row per page.
    ''' </summary>
    Public Sub RefreshDGVAttributes()
        Dim col As DataGridViewComboBoxColumn
        Dim i As Integer

        col = DirectCast(DataGridViewAttributes.Columns(1), DataGridViewComboBoxColumn)
        DataGridViewAttributes.Rows.Clear()


        ' The combo box choices are added only while the column is empty, so repeated refreshes do
        ' not duplicate them. They are listed in the order of types 0, 1 and 2.
        If col.Items.Count = 0 Then
            col.Items.Add(ResourceStrings.LookupString(1961116721))
            col.Items.Add(ResourceStrings.LookupString(1961116707))
            col.Items.Add(ResourceStrings.LookupString(1961116693))

        End If

        For i = 0 To AppData.Mode - 1
            With DataGridViewAttributes
                .Rows.Add()

                .Item(0, i).Value = AppData.Pages(i).GetName()


                Select Case AppData.Pages(i).GetFilterType()
                    Case 0
                        .Item(1, i).Value = ResourceStrings.LookupString(1961116721)
                    Case 1
                        .Item(1, i).Value = ResourceStrings.LookupString(1961116707)
                    Case 2
                        .Item(1, i).Value = ResourceStrings.LookupString(1961116693)
                End Select

                .Item(2, i).Value = AppData.Pages(i).GetFilterString()

            End With
        Next i

    End Sub

    ''' <summary>
    ''' Fills the values grid with key and description pairs from the current page. _isExporting is
    ''' raised for the fill, so CommitValueCell ignores end-edit events caused by it.
    ''' </summary>
    Public Sub ShowValues()
        ' Show values contained in current attribute
        Dim nValue As Integer = 0


        _isExporting = True

        Try

            GetRuleGrid().Rows.Clear()

            ' With no attributes the grid is simply left empty, and ValueCount keeps its old
            ' value.
            If AppData.Mode > 0 Then
                ' ValueCount holds the value count, and ValidateValueName loops up to it.
                AppData.ValueCount = AppData.Pages(AppData.CurrentIndex).GetValueCount()

                If AppData.ValueCount > 0 Then
                    For nValue = 0 To AppData.ValueCount - 1
                        GetRuleGrid().Rows.Add()

                        With GetRuleGrid()
                            .Item(0, nValue).Value = AppData.Pages(AppData.CurrentIndex).GetValue(nValue).Key
                            .Item(1, nValue).Value = AppData.Pages(AppData.CurrentIndex).GetValue(nValue).Value

                        End With
                    Next nValue
                End If
            End If
        Catch ex As Exception
            ' On any failure, a message naming the page is shown and the grid keeps the rows
            ' filled so far.
            MsgBox(ResourceStrings.LookupString(1961121862) & AppData.Pages(AppData.CurrentIndex).GetName(), MsgBoxStyle.Information)
        Finally
            ' The flag is lowered in Finally, so a failed fill does not leave CommitValueCell
            ' silenced.
            _isExporting = False
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first number from startNumber upward for which base name plus number is not an
    ''' existing attribute name.
    ''' </summary>
    Private Function FindFreeAttributeIndex(ByVal startNumber As Integer) As Integer
        Dim value As Integer = startNumber
        Dim boolFound As Boolean

        boolFound = False

        Do
            If IsAttributeNameFree(ResourceStrings.LookupString(1961122027) & value.ToString) Then
                boolFound = True
            Else
                value = value + 1
            End If

        Loop Until boolFound

        Return value

    End Function

    ''' <summary>
    ''' Returns False if any of the first Mode pages has exactly this name, and True otherwise,
    ''' including when there are no pages.
    ''' </summary>
    Private Function IsAttributeNameFree(ByVal oAttributeName As String) As Boolean
        Dim iAttribute As Integer = 0

        ' Test number of Attributes
        If AppData.Mode = 0 Then
            Return True
        End If

        ' Test all Attributes
        For iAttribute = 0 To AppData.Mode - 1
            If AppData.Pages(iAttribute).GetName() = oAttributeName Then
                Return False
            End If
        Next iAttribute

        Return True

    End Function

    ''' <summary>
    ''' Returns whether no value key of the given page equals the name. An index of -1 means the
    ''' current attribute, and if it is still negative afterwards (nothing selected) the result is
    ''' False.
    ''' </summary>
    Private Function IsValueNameFree(ByVal oValueName As String, ByVal iAttribute As Integer) As Boolean
        Dim i As Integer = 0

        If iAttribute = -1 Then iAttribute = AppData.CurrentIndex
        ' Nothing selected
        If iAttribute < 0 Then
            Return False
        End If

        If AppData.Pages(iAttribute).GetValueCount() = 0 Then
            Return True
        End If

        For i = 0 To AppData.Pages(iAttribute).GetValueCount() - 1
            If AppData.Pages(iAttribute).GetValue(i).Key = oValueName Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Removes the value row last begun for editing. The removal is refused, and the users are
    ''' listed, when FileStore reports that anything still uses the value.
    ''' </summary>
    Private Sub RemoveValueClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButtonDelValue.Click

        ' Remove Value from Attribute

        If AppData.IsBusy Then
            Exit Sub
        End If

        ' ValueIndex is the value row last begun for editing, and -1 means none.
        If AppData.ValueIndex = -1 Then
            Exit Sub
        End If

        ' Removal also needs a current row that is not the grid's blank new row.
        If IsNothing(GetRuleGrid().CurrentRow) Then
            Exit Sub
        End If

        If GetRuleGrid().CurrentRow.IsNewRow Then
            Exit Sub
        End If

        ' Uses are looked up by the attribute name together with the value key, and any result
        ' blocks the removal without changing anything.
        Dim sDataOld As List(Of String) = FileStore.GetUsedValues(AppData.Pages(AppData.CurrentIndex).GetName(), AppData.Pages(AppData.CurrentIndex).GetValue(AppData.ValueIndex).Key)

        If sDataOld.Count > 0 Then
            Dim msg As New frmError()

            msg.Text = ResourceStrings.LookupString(1961121801)
            If sDataOld.Count = 1 Then
                msg.GetLabelInfotext().Text = ResourceStrings.LookupString(1961122777)
            Else
                msg.GetLabelInfotext().Text = ResourceStrings.LookupString(1961122729)
            End If
            Dim j As Integer
            For j = 0 To sDataOld.Count - 1
                msg.GetListBoxObjects().Items.Add(sDataOld(j).ToString)
            Next
            msg.ShowDialog(Me)


            Exit Sub
        End If


        ' The undo snapshot is taken after the usage check, just before the value leaves the page.
        addUNDO(AppData.SourceKind.iModifyValues) ' Do UNDO
        AppData.RedoSnapshots.Clear() : disableREDO() ' Clear REDO Buffer

        ' The value and its tree node are removed at the same index, so page and tree stay
        ' aligned.
        AppData.Pages(AppData.CurrentIndex).RemoveValue(AppData.ValueIndex)


        GetNodeTree().Nodes(0).Nodes(0).Nodes(AppData.CurrentIndex).Nodes(AppData.ValueIndex).Remove()

        ' Only an emptied page resets ValueIndex. Otherwise it keeps the removed position, which
        ' the selection step below relies on.
        If AppData.Pages(AppData.CurrentIndex).GetValueCount() = 0 Then
            AppData.ValueIndex = -1
        End If
        ShowValues()

        ' The row above the removed one is selected. Example: removing row 2 selects row 1, while
        ' removing row 0 selects nothing because ValueIndex 0 fails the test.
        If AppData.ValueIndex > 0 Then

            GetRuleGrid().Rows(AppData.ValueIndex - 1).Selected = True
            GetRuleGrid().Item(0, AppData.ValueIndex - 1).Selected = True


        End If


    End Sub

    ''' <summary>
    ''' A single click on a combo box cell beyond column 0 of the values grid starts the edit and
    ''' opens the list.
    ''' </summary>
    Private Sub OpenValueComboBox(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles GetRuleGrid.CellClick
        If e.ColumnIndex > 0 AndAlso e.RowIndex >= 0 AndAlso TypeOf GetRuleGrid().Rows(e.RowIndex).Cells(e.ColumnIndex) Is DataGridViewComboBoxCell Then

            GetRuleGrid().BeginEdit(True)

            If TypeOf GetRuleGrid().EditingControl Is ComboBox Then

                Dim cbo As ComboBox = DirectCast(GetRuleGrid().EditingControl, ComboBox)

                cbo.DroppedDown = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The edit is refused while busy or when no attribute is selected, so a value never starts
    ''' editing without a page to hold it.
    ''' </summary>
    Private Sub BeginValueEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles GetRuleGrid.CellBeginEdit

        If AppData.IsBusy Or AppData.CurrentIndex = -1 Then
            e.Cancel = True

        Else

            setEditMode(True)
            ' ValueIndex records the row under edit, and RemoveValueClick removes that row.
            AppData.ValueIndex = e.RowIndex
            addUNDO(AppData.SourceKind.iModifyValues) ' Do UNDO
        End If

    End Sub

    ''' <summary>
    ''' Stores an edited value row into the current page. A row past the stored values is appended
    ''' as a new value; an existing row is overwritten, and a name change is carried into the tree
    ''' and into every rule line that used the old name.
    ''' </summary>
    Private Sub CommitValueCell(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles GetRuleGrid.CellEndEdit
        Dim sValueName As String
        Dim sValueNameOld As String
        Dim sValueDescription As String

        Dim undoObject As AppData.NameValue

        ' Mono commits a typed new row only after CellEndEdit, and a new row's cells read Nothing
        ' until then, so the new row is read once the grid is done (sender is then the form).
        ' Until then no tree node is shown, since the cell entered by Tab has none yet.
        If sender IsNot Me AndAlso GetRuleGrid().Rows(e.RowIndex).IsNewRow Then
            _suppressSelectionEvents = True
            ' The deferred call passes the form as sender, which skips this branch when the
            ' handler runs again with the same event data.
            BeginInvoke(New MethodInvoker(Sub()
                                              _suppressSelectionEvents = False
                                              CommitValueCell(Me, e)
                                          End Sub))
            Exit Sub
        End If

        GetRuleGrid().Rows(e.RowIndex).ErrorText = String.Empty
        setEditMode(False)
        ResultIsUpToDate(False)
        GetLabelEight().Text = String.Empty

        ' Invalid column clicked
        If e.RowIndex = -1 Or e.ColumnIndex = -1 Or _isExporting Then
            ' A fill by ShowValues or an invalid cell stops here, after edit mode and the error
            ' display have been reset.
            Exit Sub
        End If


        ' Check if row is empty
        If IsNothing(GetRuleGrid().Item(0, e.RowIndex).Value) Then
            ' An empty name cell withdraws the undo entry pushed in BeginValueEdit and cancels the
            ' edit, so nothing is stored.
            CancelUndoEntry()
            GetRuleGrid().CancelEdit()
            AppData.ValueCount = AppData.Pages(AppData.CurrentIndex).GetValueCount()
            GetRuleGrid().Rows(e.RowIndex).ErrorText = String.Empty
            GetLabelEight().Text = String.Empty

            Exit Sub

        End If

        sValueName = GetRuleGrid().Item(0, e.RowIndex).Value.ToString

        If IsNothing(GetRuleGrid().Item(1, e.RowIndex).Value) Then
            sValueDescription = String.Empty
        Else
            sValueDescription = GetRuleGrid().Item(1, e.RowIndex).Value.ToString
        End If

        Dim iRuleSet As Integer, iRuleLine As Integer

        ' Change Value Name
        If e.RowIndex > AppData.Pages(AppData.CurrentIndex).GetValueCount() - 1 Then

            ' A row index past the last stored value means a new row. Example: a page has 3 values
            ' and row 3 is edited, so 3 > 2 and the value is appended.
            undoObject = New AppData.NameValue

            undoObject.Key = sValueName
            undoObject.Value = sValueDescription
            AppData.Pages(AppData.CurrentIndex).AddValue(undoObject)

            GetNodeTree().Nodes(0).Nodes(0).Nodes(AppData.CurrentIndex).Nodes.Add(sValueName)
            GetNodeTree().Nodes(0).Nodes(0).Nodes(AppData.CurrentIndex).Nodes(e.RowIndex).ToolTipText = sValueDescription

            ' Setting ValueIndex to the new row lets RemoveValueClick remove it without another
            ' edit.
            AppData.ValueIndex = e.RowIndex

        Else

            ' The old key is captured before SetValue overwrites it, because it is needed to find
            ' the rule lines to rename.
            sValueNameOld = AppData.Pages(AppData.CurrentIndex).GetValue(e.RowIndex).Key

            undoObject = New AppData.NameValue

            undoObject.Key = sValueName
            undoObject.Value = sValueDescription

            AppData.Pages(AppData.CurrentIndex).SetValue(e.RowIndex, undoObject)

            GetNodeTree().Nodes(0).Nodes(0).Nodes(AppData.CurrentIndex).Nodes(e.RowIndex).Text = sValueName
            GetNodeTree().Nodes(0).Nodes(0).Nodes(AppData.CurrentIndex).Nodes(e.RowIndex).ToolTipText = sValueDescription


            ' Only an edit in column 0 changes the name. A description edit writes the same key
            ' back and leaves the rule lines alone.
            If e.ColumnIndex = 0 Then ' Name

                Dim sRuleLineContentsNew As String

                sRuleLineContentsNew = sValueName


                ' Loop all Rules
                For iRuleSet = 0 To AppData.Limit - 1
                    For iRuleLine = 0 To AppData.ClassRules(iRuleSet).GetNumberOfRuleLines() - 1

                        ' Rename the value in every rule line that uses it

                        If AppData.ClassRules(iRuleSet).GetRuleLine(iRuleLine).GetValueName() = sValueNameOld Then
                            AppData.ClassRules(iRuleSet).GetRuleLine(iRuleLine).SetValueName(sRuleLineContentsNew)

                            With AppData.ClassRules(iRuleSet).GetRuleLine(iRuleLine)
                                GetNodeTree().Nodes(0).Nodes(1).Nodes(iRuleSet).Nodes(iRuleLine).Text = Trim(.GetOpenBracket() & .GetAttributeName() & ResourceStrings.LookupString(1961127098) & .GetCompareOp() & ResourceStrings.LookupString(1961127098) & .GetValueName() & .GetClosedBracket() & ResourceStrings.LookupString(1961127098) & .GetAndOrOp())
                            End With

                        End If

                    Next iRuleLine
                Next iRuleSet

            End If
        End If


        EnsureLineNodesVisible()

        ' ValueCount is refreshed so ValidateValueName sees an appended row.
        AppData.ValueCount = AppData.Pages(AppData.CurrentIndex).GetValueCount()
        GetRuleGrid().Rows(e.RowIndex).ErrorText = String.Empty
        GetLabelEight().Text = String.Empty



    End Sub

    ''' <summary>
    ''' Rejects a value name in column 0 that duplicates another stored key of the current page. The
    ''' name of the row being edited is allowed to stay unchanged.
    ''' </summary>
    Private Sub ValidateValueName(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles GetRuleGrid.CellValidating
        ' Check if Value name has no duplicates

        ' Skip value when no valid cell Or no valid attribute Or no attributes
        If e.ColumnIndex <> 0 Or AppData.CurrentIndex = -1 Or AppData.Mode = 0 Then
            Exit Sub
        End If

        Dim counterRec As Integer = AppData.Pages(AppData.CurrentIndex).GetValueCount()
        Dim counter As Integer
        ' The current row is taken as the row being edited, so its own stored key is skipped in
        ' the comparison.
        Dim row As Integer = GetRuleGrid().CurrentRow.Index

        ' Check for empty Value list
        If counterRec = -1 Then
            Exit Sub
        End If


        ' An empty name cancels the edit instead of showing an error, leaving the stored value
        ' unchanged. Mono would still store the empty text after CancelEdit unless e.Cancel is set;
        ' the edit has ended all the same.
        If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
            GetRuleGrid().CancelEdit()
            e.Cancel = True
            Exit Sub
        End If

        Dim newValue As String = e.FormattedValue.ToString

        ' The loop runs to ValueCount, not counterRec, which is why ShowValues and CommitValueCell
        ' keep ValueCount up to date. Example: keys a, b, c with row 1 edited to c gives a match
        ' at counter 2 and an error, while row 2 edited to c passes.
        For counter = 0 To AppData.ValueCount - 1
            If AppData.Pages(AppData.CurrentIndex).GetValue(counter).Key = newValue And counter <> row Then
                GetRuleGrid().Rows(e.RowIndex).ErrorText = ResourceStrings.LookupString(1961122680)
                GetLabelEight().Text = ResourceStrings.LookupString(1961122680)
                ' Cancelling the validation keeps the cell in edit mode, with the error shown on
                ' the row and in the label.
                e.Cancel = True
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' While ScrollGrid reports its current row dirty, leaving the row is blocked. The pending undo
    ''' entry is withdrawn and edit mode is ended.
    ''' </summary>
    Private Sub CancelDirtyValueEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles GetRuleGrid.RowValidating
        If ScrollGrid().IsCurrentRowDirty Then
            CancelUndoEntry()
            setEditMode(False)
            e.Cancel = True

        End If
    End Sub


    '############################################ RULES : EVENTS
    Private Sub DuplicateRuleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActionTextButton.Click
        ' Copies the ruleset selected by SecondIndex, including its action, information and rule
        ' lines, under a new generated name. The copy is added at the end and becomes selected.
        Dim i As Integer
        Dim newName As String


        ' SecondIndex -1 means no ruleset is selected, so there is nothing to copy.
        If AppData.SecondIndex = -1 Or AppData.IsBusy Then
            Exit Sub
        End If

        ' Disable when more than 4 Rulesets present
        If AppData.IsDebug And AppData.Limit > 4 Then
            ' With IsDebug set, five or more existing rulesets end the copy here, before any undo
            ' entry is made.
            MsgBox(ResourceStrings.LookupString(1961117461), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        addUNDO(AppData.SourceKind.iModifyRuleSets) ' Do UNDO
        AppData.RedoSnapshots.Clear() : disableREDO() ' Clear REDO Buffer


        ' Copy source RuleSet
        Dim nRuleSet, source_Ref_RuleSet As ClassRules

        nRuleSet = New ClassRules

        i = 0

        source_Ref_RuleSet = AppData.ClassRules(AppData.SecondIndex)

        ' Generate generic Ruleset name
        newName = ResourceStrings.LookupString(1961117384)

        With nRuleSet
            ' The copy's name is the base string plus the number from FindUniqueRuleName, with the
            ' search starting at Limit + 1.
            .SetRuleName(newName & FindUniqueRuleName(AppData.Limit + 1).ToString)
        End With

        ' Copy source Ruleset into new Ruleset
        nRuleSet.SetAction(source_Ref_RuleSet.GetAction())
        nRuleSet.SetInformation(source_Ref_RuleSet.GetInformation())

        For i = 0 To source_Ref_RuleSet.GetNumberOfRuleLines() - 1
            ' The copy's rule lines are added in the source's order.
            nRuleSet.AddRuleLine(source_Ref_RuleSet.GetRuleLine(i))
        Next i

        ' The ClassRules add and the Limit increase go together. SecondIndex then points at the
        ' copy, which is last.
        AppData.ClassRules.Add(nRuleSet)

        ' Update GUI
        AppData.Limit = AppData.Limit + 1
        AppData.SecondIndex = AppData.Limit - 1

        ' The whole tree is rebuilt rather than having one node appended, and it is then fully
        ' expanded.
        RefreshTreeview()

        GetNodeTree().ExpandAll()

        ' Populate DataGridView
        With dataGridViewRules
            .Rows.Add()

            .Item(0, AppData.SecondIndex).Value = AppData.ClassRules(AppData.SecondIndex).GetRuleName()

            ' Action 1 and action 0 map to the two strings that CommitRuleCell compares against
            ' when reading them back.
            Select Case AppData.ClassRules(AppData.SecondIndex).GetAction()
                Case 1
                    .Item(1, AppData.SecondIndex).Value = ResourceStrings.LookupString(1961116757)
                Case 0
                    .Item(1, AppData.SecondIndex).Value = ResourceStrings.LookupString(1961116738)
            End Select

            .Item(2, AppData.SecondIndex).Value = AppData.ClassRules(AppData.SecondIndex).GetInformation()

        End With
        ' Moving the rules grid to the copy shows its lines, as a click on its row does.
        dataGridViewRules.CurrentCell = dataGridViewRules(0, AppData.SecondIndex)


    End Sub

    ''' <summary>
    ''' A single click on a combo box cell beyond column 0 of the rules grid starts the edit and
    ''' opens the list.
    ''' </summary>
    Private Sub OpenRuleComboBox(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dataGridViewRules.CellClick
        If e.ColumnIndex > 0 AndAlso e.RowIndex >= 0 AndAlso TypeOf dataGridViewRules.Rows(e.RowIndex).Cells(e.ColumnIndex) Is DataGridViewComboBoxCell Then

            dataGridViewRules.BeginEdit(True)

            If TypeOf dataGridViewRules.EditingControl Is ComboBox Then

                Dim cbo As ComboBox = DirectCast(dataGridViewRules.EditingControl, ComboBox)

                cbo.DroppedDown = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The edit is refused while busy. Otherwise the edited ruleset becomes SecondIndex,
    ''' RuleLineIndex is cleared to -1 and an undo entry is pushed.
    ''' </summary>
    Private Sub BeginRuleEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles dataGridViewRules.CellBeginEdit
        If AppData.IsBusy Then
            e.Cancel = True
            Exit Sub
        End If

        AppData.SecondIndex = e.RowIndex
        AppData.RuleLineIndex = -1

        setEditMode(True)
        addUNDO(AppData.SourceKind.iModifyRuleSets)

        If (e.ColumnIndex = 0 Or e.ColumnIndex = 2) And e.RowIndex >= 0 Then
            ' Copy contents of cell: needed for cascading updates
            _filePath = dataGridViewRules.Item(e.ColumnIndex, e.RowIndex).Value.ToString
        End If


    End Sub

    ''' <summary>
    ''' Writes an edited ruleset cell back into ClassRules(e.RowIndex) and enables the three toolbar
    ''' buttons again after the edit.
    ''' </summary>
    Private Sub CommitRuleCell(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dataGridViewRules.CellEndEdit
        setEditMode(False)
        ResultIsUpToDate(False)

        toolStripButtonGenerateTable().Enabled = True
        FirstButton().Enabled = True
        SecondButton().Enabled = True

        dataGridViewRules.Rows(e.RowIndex).ErrorText = String.Empty
        ActionStatusLabel().Text = String.Empty
        Select Case e.ColumnIndex
            Case 0 ' RulesetName
                ' A renamed ruleset also renames its node in group 1, at the same index.
                AppData.ClassRules(e.RowIndex).SetRuleName(dataGridViewRules.Item(0, e.RowIndex).Value.ToString)

                GetNodeTree().Nodes(0).Nodes(1).Nodes(e.RowIndex).Text = AppData.ClassRules(e.RowIndex).GetRuleName().ToString


            Case 1 ' Criterion
                ' Only text equal to the action-1 string sets action 1. Any other text sets action
                ' 0.
                If dataGridViewRules.Item(1, e.RowIndex).Value.ToString = ResourceStrings.LookupString(1961116757) Then
                    AppData.ClassRules(e.RowIndex).SetAction(1)
                Else
                    AppData.ClassRules(e.RowIndex).SetAction(0)
                End If
            Case 2  ' Attributefilter

                AppData.ClassRules(e.RowIndex).SetInformation(dataGridViewRules.Item(2, e.RowIndex).Value.ToString)
        End Select
    End Sub


End Class
