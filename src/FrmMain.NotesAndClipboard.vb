' Event handlers on the main form for the notes text box and its menus: copying and pasting a
' page's value keys through the clipboard, appending one rule's lines to another as a bracketed
' group, turning selected note text into a new page or into a value of a chosen page, an update
' check and cancelling background work. All of them read and change the shared AppData state
' (Pages, CurrentIndex, Mode, ClassRules, SecondIndex), and AppData.Mode is used as the page
' count: it is looped over as 0 to Mode-1 to index Pages, and grows by one with each Pages.Add.
' Every editing path calls addUNDO before it changes anything, so the snapshot holds the state
' before the edit. After changing data, handlers refresh the tree and then select grid rows while
' _suppressSelectionEvents is True, so the grids' own selection handlers ignore the programmatic
' change.
Partial Public Class FrmMain
    Inherits Form

#Region " VARIABLES "

#End Region

#Region " STRUCTS "

    Public Structure ColumnRange
        Dim IsActive As Boolean
        Dim StartIndex As Integer
        Dim EndIndex As Integer
    End Structure

    Private Structure AttributeColumn
        Dim Name As String
        Dim Value As String
    End Structure

    Private Structure RuleColumn
        Dim First As String
        Dim Second As String
    End Structure

#End Region


#Region "FIXED MENU : LINE OPERATIONS"

    Private Sub AppendRuleFromMenu(sender As Object, e As EventArgs)

        addUNDO(AppData.SourceKind.SplittingRuleLine)
        Dim t As Integer = 0
        Dim rlIndex As Integer = DirectCast(sender, ToolStripMenuItem).Tag

        ' This must run before the loop: it sets the operator on the target's existing last line
        ' so that line joins the appended block, and it needs at least one line there, since index
        ' count-1 is used.
        AppData.ClassRules(AppData.SecondIndex).GetRuleLine(AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() - 1).SetAndOrOp(ResourceStrings.LookupString(1961128093))

        For t = 0 To AppData.ClassRules(rlIndex).GetNumberOfRuleLines() - 1
            AppData.ClassRules(AppData.SecondIndex).AddRuleLine(AppData.ClassRules(rlIndex).GetRuleLine(t))

            If t = 0 Then
                ' The line just added is always the target's last line, so count-1 addresses the
                ' copy made in this pass.
                With AppData.ClassRules(AppData.SecondIndex).GetRuleLine(AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() - 1)
                    .SetOpenBracket(.GetOpenBracket() & ResourceStrings.LookupString(1961131542))
                End With
            End If

            If t = AppData.ClassRules(rlIndex).GetNumberOfRuleLines() - 1 Then
                With AppData.ClassRules(AppData.SecondIndex).GetRuleLine(AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() - 1)
                    .SetClosedBracket(.GetClosedBracket() & ResourceStrings.LookupString(1961128202))
                End With
            End If
        Next

        RefreshTreeview()

        ' The flag stops the rule grid's selection handlers from reacting to this programmatic
        ' selection, and it is reset right after.
        _suppressSelectionEvents = True
        dataGridViewRules.CurrentCell = dataGridViewRules(0, AppData.SecondIndex)
        dataGridViewRules.Rows(AppData.SecondIndex).Selected = True
        _suppressSelectionEvents = False

        GetNodeTree().ExpandAll()

        ShowRuleLinesAndCheckRules(AppData.SecondIndex)

        ' ShowRuleLinesAndCheckRules refills the rule-line grid first, so its last row is the last
        ' line appended above.
        dataGridViewRuleLines.CurrentCell = dataGridViewRuleLines(0, dataGridViewRuleLines.Rows.Count - 1)
        dataGridViewRuleLines.Rows(dataGridViewRuleLines.Rows.Count - 1).Selected = True

    End Sub


#End Region

#Region " FIXED MENU : COPY "

    ''' <summary>
    ''' Joins the keys of the current page's values with Environment.NewLine and adds no trailing
    ''' separator. For example, keys "a" and "b" give "a", a newline, then "b". A page with no
    ''' values returns before the clipboard is touched.
    ''' </summary>
    Private Sub CopyRuleLinesToClipboard(sender As Object, e As EventArgs) Handles toolStripButtonCopyValues.Click
        Dim txt As String
        Dim t As Integer

        txt = String.Empty
        If AppData.Pages(AppData.CurrentIndex).GetValueCount() = 0 Then Exit Sub

        For t = 0 To AppData.Pages(AppData.CurrentIndex).GetValueCount() - 1
            txt = txt & AppData.Pages(AppData.CurrentIndex).GetValue(t).Key
            If t <> AppData.Pages(AppData.CurrentIndex).GetValueCount() - 1 Then
                txt = txt & System.Environment.NewLine
            End If
        Next

        My.Computer.Clipboard.SetText(txt)

    End Sub

#End Region

#Region " FIXED MENU : PASTE "

    Private Sub PasteLinesFromClipboard(sender As Object, e As EventArgs) Handles toolStripButtonPasteValues.Click
        Dim l As Integer
        Dim clp As String()
        Dim c As Integer

        If AppData.IsBusy Or AppData.CurrentIndex < 0 Then Exit Sub

        ' Split on the NewLine characters splits at each character on its own, so a CR LF pair
        ' leaves an empty entry between lines, for example "a", "", "b". The String.Empty test
        ' below drops those entries.
        clp = My.Computer.Clipboard.GetText.Split(System.Environment.NewLine.ToCharArray)

        If clp.Count = 0 Then
            Exit Sub
        End If
        c = 0

        For l = 0 To clp.Count - 1

            ' Each line is trimmed and then cut to at most 50 characters before the name check, so
            ' the stored key is the shortened text.
            clp(l) = clp(l).Trim

            If clp(l).Length > 50 Then
                clp(l) = clp(l).Substring(0, 50)
            End If

            ' Check if the line is not yet in use
            ' if not add the new line at the end
            If IsValueNameFree(clp(l), -1) And clp(l) <> String.Empty Then
                ' c counts the lines added. The undo snapshot and the stale-result mark happen
                ' only before the first addition, so a whole paste is one undo step, and a paste
                ' that adds nothing leaves the undo history and the display unchanged.
                If c = 0 Then
                    addUNDO(AppData.SourceKind.AddingLine)
                    ResultIsUpToDate(False)
                End If
                With AppData.Pages(AppData.CurrentIndex)
                    Dim rl As New AppData.NameValue
                    rl.Key = clp(l)
                    rl.Value = String.Empty
                    .AddValue(rl)
                End With
                c = c + 1
            End If

        Next

        If c > 0 Then

            RefreshTreeview()

            GetNodeTree().ExpandAll()

            ' Lets pending window messages from the tree refresh be processed before the grids are
            ' reselected.
            Application.DoEvents()

            _suppressSelectionEvents = True
            ' Reselects the attribute row of the current page. ShowValues then refills the value
            ' grid, so its last row is the last pasted value, which is selected next.
            DataGridViewAttributes.CurrentCell = DataGridViewAttributes(0, AppData.CurrentIndex)
            DataGridViewAttributes.Rows(AppData.CurrentIndex).Selected = True
            _suppressSelectionEvents = False

            ShowValues()

            GetRuleGrid().CurrentCell = GetRuleGrid().Item(0, AppData.Pages(AppData.CurrentIndex).GetValueCount() - 1)
            GetRuleGrid().Rows(AppData.Pages(AppData.CurrentIndex).GetValueCount() - 1).Selected = True

        End If

    End Sub

#End Region

#Region " UPDATES "

    Private Sub CheckForUpdates(sender As Object, e As EventArgs) Handles GetMenuItemTwo.Click
        Dim strVersionAvailable As String

        ' The returned text picks the outcome: two fixed answers each get their own information
        ' box, and any other text is taken as the available version and placed in the update
        ' dialog's title.
        strVersionAvailable = FileStore.UpdatesAvailable()

        Select Case strVersionAvailable
            Case ResourceStrings.LookupString(1961111351)
                MsgBox(ResourceStrings.LookupString(1961111329), MsgBoxStyle.Information, ResourceStrings.LookupString(1961111276))

            Case String.Empty
                MsgBox(ResourceStrings.LookupString(1961111258), MsgBoxStyle.Information, ResourceStrings.LookupString(1961111276))

            Case Else
                Dim dlg As New frmUpdate

                dlg.Text = ResourceStrings.LookupString(1961111185) + strVersionAvailable + ResourceStrings.LookupString(1961111173)
                dlg.ShowDialog(Me)
        End Select
    End Sub

#End Region

#Region " BACKGROUND WORK "

    Private Sub CancelBackgroundWork(sender As Object, e As EventArgs) Handles StatusImageLabel.Click
        ' The status label changes at once, but CancelAsync only sets the worker's cancellation
        ' request, so the work stops only when the worker checks CancellationPending. The worker
        ' must also allow cancellation, or the call throws.
        StatusImageLabel().Image = Resources2.GetBitmap24()
        StatusImageLabel().Text = ResourceStrings.LookupString(1961111144)
        _backgroundWorker.CancelAsync()
    End Sub

#End Region

#Region " FOCUS ON RULE TEXT "

    ''' <summary>
    ''' KeyDown fires before the key changes the text, so the snapshot taken here holds the text
    ''' from before the edit. Navigation and modifier keys leave the text alone and take no
    ''' snapshot, while every other key press takes one.
    ''' </summary>
    Private Sub OnRuleTextKeyDown(sender As Object, e As KeyEventArgs) Handles GetNoteBox.KeyDown
        Select Case e.KeyValue
            Case Keys.ShiftKey, Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Escape, Keys.ControlKey, Keys.Menu, Keys.CapsLock, Keys.Pause, Keys.Home
                ' No action for shift, up, down, left, right, escape, control, alt, caps lock, pause and home keys
            Case Else
                addUNDO(AppData.SourceKind.TextChangesInSelectedRule)
        End Select
    End Sub

    Private Sub SaveTextSnapshot(sender As Object, e As EventArgs) Handles GetNoteBox.TextChanged
        ' Copies the box's full text into AppData.NotesText on every change, so that value always
        ' follows the box.
        AppData.NotesText = GetNoteBox().Text
    End Sub

    Private Sub InsertDateAndTime(sender As Object, e As EventArgs) Handles GetButtonSix.Click
        addUNDO(AppData.SourceKind.TextChangesInSelectedRule)
        ' Collapsing the selection to the caret makes the inserted stamp go in at the cursor
        ' instead of replacing selected text.
        GetNoteBox().Select(GetNoteBox().SelectionStart, 0)

        GetNoteBox().SelectedText = ResourceStrings.LookupString(1961111119) + FormatDateTime(Now, DateFormat.LongDate) + ResourceStrings.LookupString(1961111111) + FormatDateTime(Now, DateFormat.LongTime) + ResourceStrings.LookupString(1961111103)

    End Sub

#End Region

#Region " FIXED MENU : CUT COPY PASTE"

    ''' <summary>
    ''' Cut and Paste change the text and take an undo snapshot first. Copy leaves the text as it is
    ''' and takes none.
    ''' </summary>
    Private Sub CutText(sender As Object, e As EventArgs) Handles GetButtonThree.Click
        addUNDO(AppData.SourceKind.TextChangesInSelectedRule)
        GetNoteBox().Cut()
    End Sub

    Private Sub CopyText(sender As Object, e As EventArgs) Handles ButtonFour.Click
        GetNoteBox().Copy()
    End Sub

    Private Sub PasteText(sender As Object, e As EventArgs) Handles GetButtonFive.Click
        addUNDO(AppData.SourceKind.TextChangesInSelectedRule)
        GetNoteBox().Paste()
    End Sub

#End Region

#Region " FIXED MENU : ENABLEMENT "

    ''' <summary>
    ''' The new-rule button is enabled only when the trimmed selection is not empty and
    ''' IsAttributeNameFree accepts it. The page drop button is enabled only when there is also at
    ''' least one page, and with a selection and zero pages its state is left as it was.
    ''' </summary>
    Private Sub UpdateMenuEnablement(sender As Object, e As EventArgs) Handles GetNoteBox.SelectionChanged
        Dim selTxt As String = Trim(GetNoteBox().SelectedText)

        If selTxt.Length > 0 Then
            If IsAttributeNameFree(selTxt) Then
                GetButtonSeven().Enabled = True
            Else
                GetButtonSeven().Enabled = False
            End If

            If AppData.Mode > 0 Then
                GetRecentDropButtonMain().Enabled = True
            End If
        Else
            GetButtonSeven().Enabled = False
            GetRecentDropButtonMain().Enabled = False
        End If
    End Sub

#End Region


    Private Sub OnRuleTextMouseEvent(ByVal sender As Object, ByVal e As MouseEventArgs)

    End Sub

#Region " FIXED MENU : CONTEXT MENU"

    ' Built on MouseDown: Mono shows the box's ContextMenu before it raises MouseUp.
    Private Sub BuildContextMenu(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GetNoteBox.MouseDown
        ' Builds a new menu on each right click and assigns it to the box, replacing the previous
        ' one, so handlers from earlier menus do not build up. Items 0 to 6 are always added in
        ' the same order, and handlers are bound by position: 0, 1, 2 and 4 go to cut, copy, paste
        ' and date insertion, 3 and 5 get no handler, and 6 is the new-rule entry.
        Dim mnuContext As ContextMenu
        Dim menuLen As Integer
        Dim selTxt As String
        Dim t As Integer

        If e.Button = Windows.Forms.MouseButtons.Right Then

            mnuContext = New ContextMenu
            t = 0 : menuLen = 0
            selTxt = Trim(GetNoteBox().SelectedText)

            ' Menu to Cut copy and paste
            mnuContext.MenuItems.Add(ResourceStrings.LookupString(1961111094))
            mnuContext.MenuItems.Add(ResourceStrings.LookupString(1961111067))
            mnuContext.MenuItems.Add(ResourceStrings.LookupString(1961131345))
            mnuContext.MenuItems.Add(ResourceStrings.LookupString(1961111111))
            mnuContext.MenuItems.Add(ResourceStrings.LookupString(1961111048))
            mnuContext.MenuItems.Add(ResourceStrings.LookupString(1961111111))

            mnuContext.MenuItems.Add(ResourceStrings.LookupString(1961107954))

            AddHandler mnuContext.MenuItems(0).Click, AddressOf CutText
            AddHandler mnuContext.MenuItems(1).Click, AddressOf CopyText
            AddHandler mnuContext.MenuItems(2).Click, AddressOf PasteText

            AddHandler mnuContext.MenuItems(4).Click, AddressOf InsertDateAndTime


            ' Check if in textbox something that can be converted to another Rule is selected
            If selTxt.Length > 0 Then

                If IsAttributeNameFree(selTxt) = True Then
                    ' Item 6 is wired to AddSelectionAsRule only when the selection is a free
                    ' attribute name; otherwise it stays disabled.
                    mnuContext.MenuItems(6).Enabled = True

                    AddHandler mnuContext.MenuItems(6).Click, AddressOf AddSelectionAsRule
                Else
                    mnuContext.MenuItems(6).Enabled = False
                End If

                ' menuLen holds the index of the last item added. It starts at 7, the item added
                ' just below, and is raised by one before each page item, so it always addresses
                ' the item just added.
                menuLen = 7

                If AppData.Mode > 0 Then
                    mnuContext.MenuItems.Add(ResourceStrings.LookupString(1961111111))

                    For t = 0 To AppData.Mode - 1

                        If IsValueNameFree(selTxt, t) = True Then
                            menuLen = menuLen + 1
                            ' One item is added for each page that accepts the selection as a
                            ' value, and its Tag holds the page index for ApplyRuleFromMenu. For
                            ' example, with 3 pages where only pages 0 and 2 accept it, item 8
                            ' gets Tag 0 and item 9 gets Tag 2.
                            mnuContext.MenuItems.Add(ResourceStrings.LookupString(1961107922) + AppData.Pages(t).GetName() + ResourceStrings.LookupString(1961107887))
                            mnuContext.MenuItems(menuLen).Tag = t

                            AddHandler mnuContext.MenuItems(menuLen).Click, AddressOf ApplyRuleFromMenu
                        End If
                    Next

                End If
            Else
                mnuContext.MenuItems(6).Enabled = False
            End If

            GetNoteBox().ContextMenu = mnuContext

        End If

    End Sub

    Private Sub PopulateRuleDropDown(ByVal sender As Object, ByVal e As EventArgs) Handles GetRecentDropButtonMain.DropDownOpening
        Dim t As Integer = 0
        Dim selTxt As String = Trim(GetNoteBox().SelectedText)

        ' No selected text, disable all
        If selTxt.Length < 1 Then
            GetRecentDropButtonMain().Enabled = False
            Exit Sub
        End If

        ' The list is cleared and rebuilt on each opening. Items are added in page order, so item
        ' index t is page t, which the Tag and Enabled lines rely on.
        GetRecentDropButtonMain().DropDownItems.Clear()

        For t = 0 To AppData.Mode - 1
            GetRecentDropButtonMain().DropDownItems.Add(AppData.Pages(t).GetName())
            GetRecentDropButtonMain().DropDownItems(t).Tag = t
            AddHandler GetRecentDropButtonMain().DropDownItems(t).Click, AddressOf ApplyRuleFromMenu

            ' Pages that do not accept the selection stay listed but are disabled, so indexes
            ' still line up with pages.
            If IsValueNameFree(selTxt, t) = False Then GetRecentDropButtonMain().DropDownItems(t).Enabled = False
        Next

    End Sub

#End Region


#Region " FIXED CONTEXT MENU : CHANGE RULE LINES "


    Private Sub AddSelectionAsRule(ByVal sender As Object, ByVal e As EventArgs) Handles GetButtonSeven.Click
        ' When AppData.IsDebug is set and there are more than 4 pages, a message is shown and no
        ' page is created.
        If AppData.IsDebug And AppData.Mode > 4 Then
            MsgBox(ResourceStrings.LookupString(1961122098), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        Dim sText As String = Trim(GetNoteBox().SelectedText)

        If IsAttributeNameFree(sText) Then

            addUNDO(AppData.SourceKind.PressCreateNewRuleKey)

            ' A new page starts a new branch of history, so the redo snapshots are dropped right
            ' after the undo snapshot.
            AppData.RedoSnapshots.Clear()
            disableREDO()

            ResultIsUpToDate(False)

            Dim rl As New PageData
            Dim newText As String = String.Empty

            newText = sText

            rl.SetName(newText)
            rl.SetFilterType(0)
            rl.SetFilterString(String.Empty)
            ' Mode and Pages grow together, so the new page's index is Mode-1. For example, with 2
            ' pages Mode becomes 3 and the new page, tree node and grid row are all at index 2.
            AppData.Mode = AppData.Mode + 1
            AppData.Pages.Add(rl)

            AppData.CurrentIndex = AppData.Mode - 1
            ' The tree node is added under Nodes(0).Nodes(0) at the same index as the page, so the
            ' code relies on those children being in page order.
            GetNodeTree().Nodes(0).Nodes(0).Nodes.Add(newText)
            GetNodeTree().Nodes(0).Nodes(0).Nodes(AppData.CurrentIndex).Expand()

            Dim dt As DataGridView = DataGridViewAttributes

            dt.Rows.Add()
            dt(0, AppData.CurrentIndex).Value = AppData.Pages(AppData.CurrentIndex).GetName()

            ' The filter type was just set to 0, so the first case always applies here; the other
            ' cases cover the other filter types.
            Select Case AppData.Pages(AppData.CurrentIndex).GetFilterType()
                Case 0
                    dt(1, AppData.CurrentIndex).Value = ResourceStrings.LookupString(1961116721)
                Case 1
                    dt(1, AppData.CurrentIndex).Value = ResourceStrings.LookupString(1961116707)
                Case 2
                    dt(1, AppData.CurrentIndex).Value = ResourceStrings.LookupString(1961116693)
            End Select

            dt(2, AppData.CurrentIndex).Value = AppData.Pages(AppData.CurrentIndex).GetFilterString()

            dt = Nothing
            GetNodeTree().ExpandAll()
            ' Both creation controls are disabled after use and come back on the next selection
            ' change.
            GetRecentDropButtonMain().Enabled = False
            GetButtonSeven().Enabled = False

        End If

    End Sub


    ''' <summary>
    ''' This handler is shared by the context menu's MenuItem entries and the drop button's
    ''' ToolStripDropDownItem entries, and both carry the target page index in Tag.
    ''' </summary>
    Private Sub ApplyRuleFromMenu(ByVal sender As Object, ByVal e As EventArgs)
        Dim sText As String
        Dim t As Integer

        sText = Trim(GetNoteBox().SelectedText)
        t = 0

        If sText.Length < 1 Then Exit Sub

        If TypeOf sender Is MenuItem Then

            t = CType(sender, MenuItem).Tag
        Else

            t = CType(sender, ToolStripDropDownItem).Tag

        End If

        ' The name is checked again at click time because the selection or the page may have
        ' changed since the menu was built.
        If IsValueNameFree(sText, t) = True Then

            ' The target page becomes the current page before the undo snapshot, and the new value
            ' is appended to it with an empty Value, as pasted lines are.
            AppData.CurrentIndex = t

            addUNDO(AppData.SourceKind.AddingLine)
            ResultIsUpToDate(False)

            With AppData.Pages(t)
                Dim rl As New AppData.NameValue
                rl.Key = sText
                rl.Value = String.Empty

                .AddValue(rl)
            End With

            RefreshTreeview()

            GetNodeTree().ExpandAll()

            GetRecentDropButtonMain().Enabled = False
        End If

    End Sub

#End Region

End Class
