' Turns picker selections in the filter panel into a SQLite query and pages its results, builds a
' new rule from those selections, and handles creating, saving and exporting the rules file. It
' also draws the tab headers and tree nodes, and maps tree selections to tabs and grid rows. The
' handlers share state through AppData: ResultQuery, PageStart, PageSize and IntervalMs drive
' FillDatagridViewResult, and ProjectPath, TempPath and IsModified drive saving. Database is the
' open SQLite connection on the working file. Most handlers do nothing while AppData.IsBusy is
' set.
Imports System.IO
Imports System.Data.SQLite

Partial Public Class FrmMain
    Inherits Form

    ''' <summary>
    ''' Builds one query from every SwatchPicker in the filter panel whose _selectedIndex is 1 or 2,
    ''' counts its rows and pages the result into the grid. With nothing selected, it shows an empty
    ''' result instead.
    ''' </summary>
    Private Sub ApplyFilters(sender As SwatchPicker, state As Integer)

        ' Filters are ignored while AppData.IsBusy is set; most handlers below use the same
        ' guard.
        If AppData.IsBusy Then Exit Sub

        ' Accumulates the query text; an empty string after the loop means no picker is active.
        Dim choosen As String = ""

        ' Becomes True when any active picker's Tag does not start with "A"; the filter-to-rule
        ' button is then disabled.
        Dim needTogelControl As Boolean = False

        For Each ctrl As Control In GetSplitContainer().Panel1.Controls

            If TypeOf (ctrl) Is SwatchPicker Then

                Dim combo As SwatchPicker = CType(ctrl, SwatchPicker)

                ' Index 1 and 2 append different fixed fragments after the tag value; any other
                ' index leaves that picker out of the query.
                Select Case combo._selectedIndex

                    Case 1

                        If ctrl.Tag.ToString.Substring(0, 1) <> "A" Then
                            needTogelControl = True
                        End If

                        ' Clauses after the first are joined with INTERSECT, so the result keeps
                        ' only rows that every active picker matches.
                        If choosen = String.Empty Then
                            choosen = GetTagValue(ctrl.Tag.ToString) & ResourceStrings.LookupString(1961117618)
                        Else
                            choosen = choosen & "INTERSECT" & GetTagValue(ctrl.Tag.ToString) & ResourceStrings.LookupString(1961117618)
                        End If

                    Case 2

                        If ctrl.Tag.ToString.Substring(0, 1) <> "A" Then
                            needTogelControl = True
                        End If

                        If choosen = String.Empty Then
                            choosen = GetTagValue(ctrl.Tag.ToString) & ResourceStrings.LookupString(1961117595)
                        Else
                            choosen = choosen & "INTERSECT" & GetTagValue(ctrl.Tag.ToString) & ResourceStrings.LookupString(1961117595)
                        End If

                End Select

            End If
        Next

        Dim cmd As SQLiteCommand
        Dim reader As SQLiteDataReader

        Dim dataAdapter = New SQLiteDataAdapter()
        Dim resultTable = New DataTable()


        ' No active picker: the query resets to an all-NULL shape with the grid's column names,
        ' and the row total falls back to AppData.Width.
        If choosen = String.Empty Then

            ' The WHERE 1=0 applies only to the second SELECT after UNION ALL.
            choosen = "SELECT NULL Nummer, NULL Element_beschrijving, NULL Regel, NULL Omschrijving, NULL Regelregel, NULL Regeltype, NULL IngangsDatum, NULL EindDatum, NULL Aspect1, NULL Waarde1, NULL Aspect2, NULL Waarde2, NULL Aspect3, NULL Waarde3, NULL Aspect4, NULL Waarde4 UNION ALL SELECT NULL Nummer, NULL Element_beschrijving, NULL Regel, NULL Omschrijving, NULL Regelregel, NULL Regeltype, NULL IngangsDatum, NULL EindDatum, NULL Aspect1, NULL Waarde1, NULL Aspect2, NULL Waarde2, NULL Aspect3, NULL Waarde3, NULL Aspect4, NULL Waarde4 WHERE 1=0"

            GetLabelTen().Text = AppData.Width.ToString

            AppData.PageStart = 1
            AppData.IntervalMs = AppData.Width
            AppData.PageSize = 1000

            GetToolbarButtonFour().Enabled = False
            GetToolbarButtonFive().Enabled = False

        Else
            GetToolbarButtonFive().Enabled = True

            ' Button four turns on only when the result is current and every active tag starts
            ' with "A".
            If AppData.IsResultUpToDate And Not needTogelControl Then
                GetToolbarButtonFour().Enabled = True
            Else
                GetToolbarButtonFour().Enabled = False
            End If

            ' The accumulated text is wrapped as a subquery to get the total row count, which sets
            ' the paging bounds below.
            cmd = New SQLiteCommand("SELECT COUNT(Count) FROM (" & choosen, AppData.Database)
            reader = cmd.ExecuteReader()

            ' COUNT gives one row, so IntervalMs and the label end up with that single total.
            Do While reader.Read()

                AppData.IntervalMs = CInt(reader(0).ToString)

                GetLabelTen().Text = AppData.IntervalMs.ToString

            Loop

            reader.Close()

            AppData.Level = AppData.IntervalMs

            AppData.PageStart = 1

            ' The first page holds at most 1000 rows; 350 matches give PageSize 350, and 4200 give
            ' 1000.
            If AppData.IntervalMs <= 1000 Then
                AppData.PageSize = AppData.IntervalMs
            Else
                AppData.PageSize = 1000
            End If

            ' The same text is reused as a DISTINCT subquery for the rows shown in the grid.
            choosen = "SELECT DISTINCT * FROM (" & choosen

        End If

        ' FillDatagridViewResult runs the query stored in AppData.ResultQuery.
        AppData.ResultQuery = choosen

        FillDatagridViewResult(False)

    End Sub

    ''' <summary>
    ''' Tags have three ';'-separated parts, and the first part minus its first character is a page
    ''' index. A tag like "a2;b0;c" returns the name of AppData.Pages(2); any other part count
    ''' returns an empty string.
    ''' </summary>
    Private Function GetRuleTitle(ByVal tagValue As String) As String

        Dim values As String() = tagValue.Split(";".ToCharArray())

        If values.Count <> 3 Then
            Return String.Empty
        End If

        ' CInt throws if the first part, minus its first character, is not numeric.
        Return AppData.Pages(CInt(values(0).Remove(0, 1))).GetName()

    End Function

    ''' <summary>
    ''' Handles two-part tags. The first part, minus its first character, picks the page and the
    ''' second picks the value on it; "a2;b5" returns the Key of value 5 on page 2.
    ''' </summary>
    Private Function GetAttributeValue(ByVal tagValue As String) As String

        Dim values As String() = tagValue.Split(";".ToCharArray())

        If values.Count <> 2 Then
            Return String.Empty
        End If

        Return AppData.Pages(CInt(values(0).Remove(0, 1))).GetValue(CInt(values(1).Remove(0, 1))).Key

    End Function

    ''' <summary>
    ''' Returns the third part of a three-part tag, or the tag unchanged when it has any other
    ''' number of parts. ApplyFilters and OnFilterToRuleClick rely on this for the query fragment
    ''' and value number.
    ''' </summary>
    Private Function GetTagValue(ByVal tagValue As String) As String

        Dim values As String() = tagValue.Split(";".ToCharArray())

        If values.Count <> 3 Then
            Return tagValue
        End If

        Return values(2)

    End Function

    ''' <summary>
    ''' Gives the page index of a three-part tag, or -1 when the tag does not have three parts.
    ''' </summary>
    Private Function GetTagIndex(ByVal tagValue As String) As Integer

        Dim values As String() = tagValue.Split(";".ToCharArray())

        If values.Count <> 3 Then
            Return -1
        End If

        Return CInt(values(0).Remove(0, 1))

    End Function

    ''' <summary>
    ''' True only for a three-part tag whose second part, minus its first character, is 0, as in
    ''' "a2;b0;c".
    ''' </summary>
    Private Function IsRootTag(ByVal tagValue As String) As Boolean
        Dim values As String() = tagValue.Split(";".ToCharArray())

        If values.Count <> 3 Then
            Return False
        End If

        If CInt(values(1).Remove(0, 1)) <> 0 Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Moves the first panel Label whose Tag text equals tagName, and returns False when none
    ''' matches.
    ''' </summary>
    Private Function SetLabelPosition(tagName As String, position As Integer) As Boolean
        For Each ctrl As Control In GetSplitContainer().Panel1.Controls
            If TypeOf (ctrl) Is Label Then
                If ctrl.Tag.ToString = tagName Then

                    ' Positions below 40 hide the control rather than move it.
                    If position < 40 Then
                        ctrl.Visible = False
                    Else
                        ctrl.Left = position
                        ctrl.Visible = True
                    End If
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Does the same as SetLabelPosition, but matches a SwatchPicker by its Name instead of a Label
    ''' by its Tag.
    ''' </summary>
    Private Function SetFilterPosition(controlName As String, position As Integer) As Boolean
        For Each ctrl As Control In GetSplitContainer().Panel1.Controls
            If TypeOf (ctrl) Is SwatchPicker Then
                If ctrl.Name = controlName Then

                    If position < 40 Then
                        ctrl.Visible = False
                    Else
                        ctrl.Left = position
                        ctrl.Visible = True
                    End If
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Horizontal scrolling hides every filter-panel control. They become visible again only when
    ''' SetLabelPosition or SetFilterPosition places them at 40 or more.
    ''' </summary>
    Private Sub OnFilterPanelScroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles ScrollGrid.Scroll

        If e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then

            For Each ctrl As Control In GetSplitContainer().Panel1.Controls

                ctrl.Visible = False

            Next
        End If

    End Sub

    ''' <summary>
    ''' Clears every picker and restores the same empty query and paging values that ApplyFilters
    ''' uses when no picker is active.
    ''' </summary>
    Private Sub OnResetFiltersClick(sender As Object, e As EventArgs) Handles GetToolbarButtonFive.Click
        If AppData.IsBusy Then Exit Sub

        GetToolbarButtonFive().Enabled = False

        GetToolbarButtonFour().Enabled = False

        For Each ctrl As Control In GetSplitContainer().Panel1.Controls
            If TypeOf (ctrl) Is SwatchPicker Then
                Dim combo As SwatchPicker = CType(ctrl, SwatchPicker)
                combo.ResetSelection()
            End If
        Next


        GetLabelTen().Text = AppData.Width.ToString

        AppData.PageStart = 1
        AppData.IntervalMs = AppData.Width
        AppData.PageSize = 1000

        GetToolbarButtonFour().Enabled = False

        GetLabelTen().Text = AppData.Width.ToString
        AppData.ResultQuery = "SELECT NULL Nummer, NULL Element_beschrijving, NULL Regel, NULL Omschrijving, NULL Regelregel, NULL Regeltype, NULL IngangsDatum, NULL EindDatum, NULL Aspect1, NULL Waarde1, NULL Aspect2, NULL Waarde2, NULL Aspect3, NULL Waarde3, NULL Aspect4, NULL Waarde4 UNION ALL SELECT NULL Nummer, NULL Element_beschrijving, NULL Regel, NULL Omschrijving, NULL Regelregel, NULL Regeltype, NULL IngangsDatum, NULL EindDatum, NULL Aspect1, NULL Waarde1, NULL Aspect2, NULL Waarde2, NULL Aspect3, NULL Waarde3, NULL Aspect4, NULL Waarde4 WHERE 1=0"

        FillDatagridViewResult(False)
    End Sub

    ''' <summary>
    ''' Both undo entry points share doUNREDO and differ only in the direction passed.
    ''' </summary>
    Private Sub OnUndoClick(sender As Object, e As EventArgs) Handles toolStripButtonUndo.Click, undoToolStripMenuItem.Click

        doUNREDO(AppData.HistoryDirection.Undo)

    End Sub

    Private Sub OnRedoClick(sender As Object, e As EventArgs) Handles toolStripButtonRedo.Click, redoToolStripMenuItem.Click

        doUNREDO(AppData.HistoryDirection.Redo)

    End Sub

    Private Sub OnRefreshRequested(sender As Object, e As EventArgs)

        If AppData.IsBusy Then Exit Sub

    End Sub

    ''' <summary>
    ''' The XML menu item and the help item share this handler; both skip the export while busy.
    ''' </summary>
    Private Sub OnExportXmlClick(sender As Object, e As EventArgs) Handles GetHelpItemSecond.Click, toolStripMenuItemXML.Click

        If AppData.IsBusy Then Exit Sub

        ExportRulesToXml()

    End Sub

    Private Sub OnExportClick(sender As Object, e As EventArgs) Handles GetHelpItemThird.Click

        If AppData.IsBusy Then Exit Sub

        ExportRulesToExcel()

    End Sub

    ''' <summary>
    ''' Turns the active filter pickers into a new rule, with one rule line per picker set to 1 or
    ''' 2. The form is then refreshed, the pickers are removed and the calculation restarts.
    ''' </summary>
    Private Sub OnFilterToRuleClick(sender As Object, e As EventArgs) Handles GetToolbarButtonFour.Click

        ' New rules are made only while AppData.IsResultUpToDate is set and AppData.IsBusy is not.
        If Not AppData.IsResultUpToDate Or AppData.IsBusy Then Exit Sub

        ' In debug mode, no rule is added once Limit is above 4.
        If AppData.IsDebug And AppData.Limit > 4 Then
            MsgBox(ResourceStrings.LookupString(1961117461), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        Dim found As Boolean
        Dim newRule As ClassRules
        Dim ruleLine As ClassRuleLines
        Dim ctrl As Control
        Dim pageIndex, selectedCount, valueNumber, remaining As Integer
        Dim attributeName, compareOp As String
        attributeName = String.Empty
        Dim ruleName, tagValue As String
        Dim valueName As String = String.Empty
        tagValue = String.Empty
        pageIndex = 0
        remaining = 0
        valueNumber = 0
        found = False
        compareOp = String.Empty
        ruleName = String.Empty
        ruleLine = New ClassRuleLines()
        selectedCount = 0

        ' The undo snapshot of the rules is taken before the new rule is added, so undo returns to
        ' the list without it.
        addUNDO(AppData.SourceKind.Rules)

        ' The form is disabled and the filter panel hidden until the rule is built; both are
        ' restored at the end.
        Enabled = False
        Application.UseWaitCursor = True
        GetSplitContainer().Visible = False

        Dim picker As SwatchPicker

        ruleName = ResourceStrings.LookupString(1961117384) & FindUniqueRuleName(AppData.Limit + 1).ToString

        newRule = New ClassRules()
        newRule.SetRuleName(ruleName)
        newRule.SetAction(1)
        newRule.SetInformation(String.Empty)

        ' The rule is then addressed as ClassRules(Limit - 1), which relies on Limit matching the
        ' list's count after this Add.
        AppData.Limit += 1
        AppData.ClassRules.Add(newRule)

        ' The first pass counts the active pickers, so the second pass knows which line is last.
        For Each ctrl In GetSplitContainer().Panel1.Controls
            If TypeOf (ctrl) Is SwatchPicker Then
                picker = CType(ctrl, SwatchPicker)
                If picker._selectedIndex = 1 Or picker._selectedIndex = 2 Then
                    selectedCount += 1
                End If
            End If
        Next

        For Each ctrl In GetSplitContainer().Panel1.Controls
            If TypeOf (ctrl) Is SwatchPicker Then
                picker = CType(ctrl, SwatchPicker)
                If picker._selectedIndex = 1 Or picker._selectedIndex = 2 Then

                    If picker._selectedIndex = 1 Then
                        compareOp = ResourceStrings.LookupString(1961128311)
                    Else
                        compareOp = ResourceStrings.LookupString(1961128303)
                    End If

                    tagValue = GetTagValue(ctrl.Tag.ToString)
                    ' The tag value, minus its first character, plus 1 gives a 1-based value
                    ' number counted across all pages in order.
                    valueNumber = CInt(Val(tagValue.Remove(0, 1)) + 1)
                    pageIndex = 0
                    remaining = valueNumber
                    found = False

                    ' Walks the pages, subtracting each page's value count until the number fits.
                    ' With pages of 3 and 5 values and valueNumber 5, page 0 is skipped (5 > 3),
                    ' remaining becomes 2, and value index 1 of page 1 is used.
                    Do
                        If remaining <= AppData.Pages(pageIndex).GetValueCount() Then
                            attributeName = AppData.Pages(pageIndex).GetName()
                            valueName = AppData.Pages(pageIndex).GetValue(remaining - 1).Key

                            ruleLine.SetOpenBracket(String.Empty)
                            ruleLine.SetAttributeName(attributeName)
                            ruleLine.SetCompareOp(compareOp)
                            ruleLine.SetValueName(valueName)
                            ruleLine.SetClosedBracket(String.Empty)

                            If AppData.ClassRules(AppData.Limit - 1).GetNumberOfRuleLines() + 1 < selectedCount Then
                                ruleLine.SetAndOrOp(ResourceStrings.LookupString(1961128099))
                            Else
                                ruleLine.SetAndOrOp(String.Empty)
                            End If

                            AppData.ClassRules(AppData.Limit - 1).AddRuleLine(ruleLine)
                            found = True
                        Else
                            remaining -= AppData.Pages(pageIndex).GetValueCount()
                            pageIndex += 1
                        End If
                    Loop While Not found

                End If
            End If
        Next

        ' The last line's operator is cleared again, so the rule never ends with a dangling
        ' connector.
        AppData.ClassRules(AppData.Limit - 1).GetRuleLine(AppData.ClassRules(AppData.Limit - 1).GetNumberOfRuleLines() - 1).SetAndOrOp(String.Empty)

        RefreshDGVRules(False)
        RefreshTreeview()
        GetNodeTree().ExpandAll()

        ' The pickers are removed back to front so RemoveAt does not shift the indices still to
        ' visit; pageIndex is reused as the loop counter.
        For pageIndex = GetSplitContainer().Panel1.Controls.Count - 1 To 0 Step -1
            If TypeOf (GetSplitContainer().Panel1.Controls(pageIndex)) Is SwatchPicker Then
                GetSplitContainer().Panel1.Controls.RemoveAt(pageIndex)
            End If
        Next

        StartCalculation()

        Application.UseWaitCursor = False
        GetSplitContainer().Visible = True
        Enabled = True

    End Sub

    ''' <summary>
    ''' Discards the current project and starts an untitled one on a fresh temp SQLite file. It asks
    ''' first if there is unsaved work.
    ''' </summary>
    Private Sub CreateNewFile()

        If AppData.IsBusy Then Exit Sub

        If AppData.IsModified Then
            If MsgBox("U riskeerd het laatste werk niet opgeslagen te hebben" & Environment.NewLine & "Wilt U toch doorgaan?", MsgBoxStyle.YesNo, "NIEUW") <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If


        Dim uniqueFileName As Boolean = False
        Dim letter As System.Drawing.Font
        Dim count As Integer = 0

        ' The connection is closed before its temp file is deleted; any failure to delete is
        ' ignored.
        AppData.Database.Close()
        AppData.Database.Dispose()

        'Delete Tempfile
        Try
            If File.Exists(AppData.TempPath) Then
                Application.DoEvents()
                File.Delete(AppData.TempPath)
            End If

        Catch

        End Try

        ' Working files live in the system temp folder with the prefix "One". Names are tried as
        ' Naamloos, Naamloos2, Naamloos3 and so on; if the first two exist, the file becomes
        ' OneNaamloos3.
        AppData.WorkingFilePrefix = Path.GetTempPath & "One"
        AppData.WorkingFileName = "Naamloos"

        count = 1

        Do
            If File.Exists(AppData.WorkingFilePrefix & AppData.WorkingFileName) Then
                count += 1
                AppData.WorkingFileName = String.Format("{0}{1}", "Naamloos", count)
            Else
                AppData.TempPath = AppData.WorkingFilePrefix & AppData.WorkingFileName
                uniqueFileName = True
            End If

        Loop While uniqueFileName = False

        AppData.ProjectName = AppData.WorkingFileName
        ' An empty ProjectPath means the file has no save path yet, so the next save asks for one.
        AppData.ProjectPath = String.Empty

        ' resetAll runs before the tree is rebuilt, and the tree root is expected to be empty when
        ' the new nodes are added.
        resetAll()

        letter = New Font(GetNodeTree().Font, FontStyle.Bold)

        Text = AppData.ProjectName

        ' OnTreeNodeSelect uses the child texts "Aspectklassen" and "Configuratieregels" to choose
        ' tabs, so these texts must match there.
        GetNodeTree().Nodes.Add(AppData.ProjectName)

        GetNodeTree().Nodes(0).ToolTipText = AppData.ProjectPath

        GetNodeTree().Nodes(0).Nodes.Add("Aspectklassen")

        GetNodeTree().Nodes(0).Nodes(0).NodeFont = letter

        GetNodeTree().Nodes(0).Nodes.Add("Configuratieregels")

        GetNodeTree().Nodes(0).Nodes(1).NodeFont = letter

        GetNodeTree().ExpandAll()

        AppData.Database = New SQLiteConnection()

        ' New=True creates the file at TempPath, which the loop above made sure did not exist.
        AppData.Database.ConnectionString = String.Format("Data Source={0}; Version=3;New=True;", AppData.TempPath)

        AppData.Database.Open()

    End Sub

    Private Sub OnNewFileClick(sender As Object, e As EventArgs) Handles NewButton.Click, toolStripMenuItemNewProject.Click
        CreateNewFile()
    End Sub

    ''' <summary>
    ''' Moves back one page of 1000 rows, always with a full page size. Going back from 2001 shows
    ''' rows 1001 to 2000.
    ''' </summary>
    Private Sub OnPreviousPageClick(sender As Object, e As EventArgs) Handles GetToolbarButtonThree.Click
        ' PageStart 1 is the first page, so there is nothing before it.
        If AppData.PageStart = 1 Or AppData.IsBusy Then Exit Sub
        AppData.PageStart -= 1000
        AppData.PageSize = 1000
        FillDatagridViewResult(False)
    End Sub

    Private Sub OnNextPageClick(sender As Object, e As EventArgs) Handles GetToolbarButtonTwo.Click
        ' PageStart is the 1-based first row of the page, PageSize the page size (at most 1000) and
        ' IntervalMs the total row count. Example with 2500 rows: pages start at 1, 1001 and 2001.
        ' The last page gets PageSize = 2500 - 2001 + 1 = 500, and then 2001 + 500 > 2500 blocks
        ' further paging.
        If (AppData.PageStart + AppData.PageSize) > AppData.IntervalMs Or AppData.IsBusy Then Exit Sub
        AppData.PageStart += 1000
        If (AppData.PageStart + 1000) > AppData.IntervalMs Then
            AppData.PageSize = (AppData.IntervalMs - AppData.PageStart) + 1
        Else
            AppData.PageSize = 1000
        End If
        FillDatagridViewResult(False)
    End Sub

    ''' <summary>
    ''' Removes every control in the filter panel, labels included, working back to front so each
    ''' index stays valid.
    ''' </summary>
    Public Sub removeFilterBlocks()
        For i As Integer = GetSplitContainer().Panel1.Controls.Count - 1 To 0 Step -1

            GetSplitContainer().Panel1.Controls.RemoveAt(i)

        Next i
    End Sub

    ''' <summary>
    ''' Owner-draws each tab header. The selected tab gets a blue fill with white text and the
    ''' others a light grey fill with black text, centred 5 pixels below the top.
    ''' </summary>
    Private Sub DrawTabHeader(sender As Object, e As DrawItemEventArgs) Handles RulesTabs.DrawItem

        Dim g As Graphics = e.Graphics
        Dim thisTab As TabPage = RulesTabs().TabPages(e.Index)
        Dim sf As New StringFormat()
        Dim r As New RectangleF(e.Bounds.X, e.Bounds.Y + 5, e.Bounds.Width, e.Bounds.Height - 2)
        Dim b As Brush
        sf.Alignment = StringAlignment.Center
        Dim strTitle As String = thisTab.Text

        If RulesTabs().SelectedIndex = e.Index Then
            b = New SolidBrush(Color.FromArgb(0, 122, 204))
            g.FillRectangle(b, e.Bounds)
            b.Dispose()

            b = New SolidBrush(Color.White)
        Else
            b = New SolidBrush(Color.FromArgb(239, 239, 242))
            g.FillRectangle(b, e.Bounds)
            b.Dispose()

            b = New SolidBrush(Color.Black)
        End If

        g.DrawString(strTitle, RulesTabs().Font, b, r, sf)
        b.Dispose()
        sf.Dispose()

    End Sub

    Private Sub OnTabSelecting(sender As Object, e As TabControlCancelEventArgs) Handles RulesTabs.Selecting
        ' Tab changes are cancelled while AppData.IsBusy is set.
        If AppData.IsBusy Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Saves to the known ProjectPath, first asking for one through SaveOneFile if it is empty.
    ''' </summary>
    Private Sub SaveCurrentFile(sender As Object, e As EventArgs) Handles SaveButton.Click, speichernToolStripMenuItem.Click

        ' With no path yet, the dialog asks for one. If it is cancelled, ProjectPath stays empty and
        ' nothing is saved.
        If AppData.ProjectPath = String.Empty Then
            SaveOneFile()
        End If

        If AppData.ProjectPath = String.Empty Then
            Exit Sub
        End If

        If AppData.IsBusy Then Exit Sub

        Enabled = False
        StatusTextLabel().Text = "Bestand opslaan..."
        Application.UseWaitCursor = True
        Cursor = Cursors.WaitCursor
        Application.DoEvents()

        'Check if the file has write permission
        If (File.GetAttributes(AppData.ProjectPath) And FileAttributes.ReadOnly) <> FileAttributes.ReadOnly Then

            ' Runs RunValidationWorker before writing. The working database is then copied to a
            ' ".delete" file, the encryption reads that copy and writes the project file, and the
            ' copy is deleted.
            RunValidationWorker()

            Try
                ' If the existing file cannot be deleted, nothing is written and the old file
                ' stays as it was. If writing fails, the form comes back with the same message.
                File.Delete(AppData.ProjectPath)

                File.Copy(AppData.TempPath, AppData.TempPath & ".delete", True)
                Dim fi As New FileInfo(AppData.TempPath & ".delete")
                'ONECrypt
                FileStore.EncryptFile(fi, AppData.ProjectPath)
                File.Delete(AppData.TempPath & ".delete")
            Catch
                Enabled = True
                Application.UseWaitCursor = False
                Cursor = Cursors.Default
                StatusTextLabel().Text = "Opslaan"
                MsgBox("Schrijfrechten van bestand veranderd." & vbCrLf & "Onmogelijk opslaan.", MsgBoxStyle.Critical, "Kan bestand niet opslaan!")
                Exit Sub
            End Try
            Enabled = True
            Application.UseWaitCursor = False
            Cursor = Cursors.Default
            StatusTextLabel().Text = "Opslaan"
            ' Clearing IsModified marks the work as saved. CreateNewFile asks for confirmation only
            ' while it is True.
            AppData.IsModified = False
        Else
            Enabled = True
            Application.UseWaitCursor = False
            Cursor = Cursors.Default
            StatusTextLabel().Text = "Opslaan"
            MsgBox("Schrijfrechten van bestand veranderd." & vbCrLf & "Onmogelijk opslaan.", MsgBoxStyle.Critical, "Kan bestand niet opslaan!")
        End If


    End Sub

    ''' <summary>
    ''' Asks for a .one file name and writes the encrypted copy of the working database there. When
    ''' andOpen is True, the saved file is then opened.
    ''' </summary>
    Public Sub SaveOneFile(Optional andOpen As Boolean = False)

        If AppData.IsBusy Then Exit Sub

        Dim saveOneDialog As New SaveFileDialog
        saveOneDialog.Filter = "ONE Files (*.one)|*.one"
        saveOneDialog.Title = "Regelbestand opslaan"
        saveOneDialog.DefaultExt = ".one"
        saveOneDialog.FileName = AppData.ProjectName

        Dim dialog As SaveFileDialog = saveOneDialog

        If dialog.ShowDialog() = DialogResult.OK _
        AndAlso dialog.FileName <> String.Empty Then

            Try

                StatusTextLabel().Text = "Bestand opslaan..."
                Application.UseWaitCursor = True
                Cursor = Cursors.Default
                Application.DoEvents()

                Enabled = False

                ' RunValidationWorker runs before the copy is taken, so the saved file reflects
                ' its effects.
                RunValidationWorker()

                'na saven, file weer encrypten, onecrypt!!!
                File.Copy(AppData.TempPath, AppData.TempPath & ".delete", True)
                Dim fi As New FileInfo(AppData.TempPath & ".delete")
                FileStore.EncryptFile(fi, dialog.FileName)
                File.Delete(AppData.TempPath & ".delete")
                ' ProjectPath is set once the file is written, so later saves through SaveCurrentFile
                ' go straight to this path.
                AppData.ProjectPath = dialog.FileName

                ' The file is opened again from ProjectPath, which the previous line has just set
                ' to the chosen name.
                If andOpen Then
                    OpenONEFile(AppData.ProjectPath, False, False)
                End If

                AppData.IsModified = False
                Enabled = True
                Cursor = Cursors.Default
                Application.UseWaitCursor = False
                StatusTextLabel().Text = "Opslaan"

            Catch ex As Exception
                Enabled = True
                Application.UseWaitCursor = False
                Cursor = Cursors.Default
                StatusTextLabel().Text = "Opslaan"
                MsgBox("Schrijfrechten ontoereikend." & vbCrLf & "Onmogelijk opslaan.", MsgBoxStyle.Critical, "Kan bestand niet opslaan!")
            End Try

        End If

    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles toolStripMenuItemButtonQuit.Click

        Application.Exit()

    End Sub

    ''' <summary>
    ''' Draws each tree node with its own font, or the tree's font if it has none. Selected nodes
    ''' get CornflowerBlue with white text and others WhiteSmoke with black.
    ''' </summary>
    Private Sub DrawTreeNode(sender As Object, e As DrawTreeNodeEventArgs) Handles GetNodeTree.DrawNode

        If (e.State And TreeNodeStates.[Selected]) <> 0 Then
            e.Graphics.FillRectangle(Brushes.CornflowerBlue, e.Bounds)
            TextRenderer.DrawText(e.Graphics, e.Node.Text, If(e.Node.NodeFont, e.Node.TreeView.Font), e.Bounds, Color.White, Color.Empty, TextFormatFlags.VerticalCenter)

        Else
            e.Graphics.FillRectangle(Brushes.WhiteSmoke, e.Bounds)
            TextRenderer.DrawText(e.Graphics, e.Node.Text, If(e.Node.NodeFont, e.Node.TreeView.Font), e.Bounds, Color.Black, Color.Empty, TextFormatFlags.VerticalCenter)

        End If

        If e.Node.Index = 1 AndAlso e.Node.ForeColor <> Color.AliceBlue Then
            e.Node.ForeColor = Color.AliceBlue

        End If


    End Sub

    ''' <summary>
    ''' Maps the selected node's depth to a tab and grid row. Depth 0 is the project, 1 a section, 2
    ''' an attribute or rule, and 3 a value or rule line.
    ''' </summary>
    Private Sub OnTreeNodeSelect(sender As Object, e As TreeViewEventArgs) Handles GetNodeTree.AfterSelect

        If AppData.IsBusy Then Exit Sub

        Select Case GetNodeTree().SelectedNode.Level

            Case 0
                RulesTabs().SelectTab(0)
            Case 1
                If GetNodeTree().SelectedNode.Text = "Aspectklassen" Then
                    RulesTabs().SelectTab(1)
                Else
                    RulesTabs().SelectTab(2)
                End If
            Case 2
                If GetNodeTree().SelectedNode.Parent.Text = "Aspectklassen" Then

                    ' The attribute's index from FileStore doubles as its row in
                    ' DataGridViewAttributes, so the two orders must match.
                    AppData.CurrentIndex = FileStore.GetAttributeIndex(GetNodeTree().SelectedNode.Text)

                    ' The flag is raised only while the grid's current cell and row are set from
                    ' here, and cleared right after.
                    _suppressSelectionEvents = True

                    RulesTabs().SelectTab(1)

                    ' Pending messages, including the tab switch, are handled before the grid cell
                    ' is set.
                    Application.DoEvents()

                    DataGridViewAttributes.CurrentCell = DataGridViewAttributes(0, AppData.CurrentIndex)
                    DataGridViewAttributes.Rows.Item(AppData.CurrentIndex).Selected = True
                    _suppressSelectionEvents = False
                Else
                    AppData.RuleName = GetNodeTree().SelectedNode.Text

                    AppData.SecondIndex = FileStore.getRuleIndex(AppData.RuleName)

                    _suppressSelectionEvents = True

                    RulesTabs().SelectTab(2)

                    Application.DoEvents()

                    dataGridViewRules.CurrentCell = dataGridViewRules(0, AppData.SecondIndex)
                    dataGridViewRules.Rows.Item(AppData.SecondIndex).Selected = True
                    _suppressSelectionEvents = False
                    ' The rule lines are loaded for the selected rule, and RuleLineIndex starts
                    ' again at its first line.
                    ShowRuleLinesAndCheckRules(AppData.SecondIndex)

                    AppData.RuleLineIndex = 0

                End If
            ' A depth-3 node's position among its siblings is used directly as the row in the
            ' value or rule-line grid. Tree order must match grid order.
            Case 3

                If GetNodeTree().SelectedNode.Parent.Parent.Text = "Aspectklassen" Then

                    AppData.AttributeName = GetNodeTree().SelectedNode.Parent.Text

                    AppData.CurrentIndex = FileStore.GetAttributeIndex(AppData.AttributeName)

                    _suppressSelectionEvents = True


                    RulesTabs().SelectTab(1)

                    Application.DoEvents()

                    DataGridViewAttributes.CurrentCell = DataGridViewAttributes(0, AppData.CurrentIndex)
                    DataGridViewAttributes.Rows.Item(AppData.CurrentIndex).Selected = True

                    _suppressSelectionEvents = False

                    ShowValues()

                    ' ShowValues runs first, so the value grid holds this attribute's values
                    ' before the row is selected.
                    GetRuleGrid().CurrentCell = GetRuleGrid().Item(0, e.Node.Index)
                    GetRuleGrid().Rows.Item(e.Node.Index).Selected = True

                Else

                    AppData.RuleName = GetNodeTree().SelectedNode.Parent.Text

                    AppData.SecondIndex = FileStore.getRuleIndex(AppData.RuleName)

                    _suppressSelectionEvents = True


                    RulesTabs().SelectTab(2)

                    Application.DoEvents()

                    dataGridViewRules.CurrentCell = dataGridViewRules(0, AppData.SecondIndex)
                    dataGridViewRules.Rows.Item(AppData.SecondIndex).Selected = True
                    _suppressSelectionEvents = False
                    ShowRuleLinesAndCheckRules(AppData.SecondIndex)

                    ' The rule-line row is selected after ShowRuleLinesAndCheckRules has filled
                    ' the grid for this rule.
                    dataGridViewRuleLines.CurrentCell = dataGridViewRuleLines(0, e.Node.Index)
                    dataGridViewRuleLines.Rows.Item(e.Node.Index).Selected = True

                End If
        End Select

    End Sub

    ''' <summary>
    ''' Scans column 0 of the first Limit rule rows for an exact text match and returns its row, or
    ''' -1 when no row matches.
    ''' </summary>
    Private Function FindRuleRowIndex(Value As String) As Integer
        For i As Integer = 0 To AppData.Limit - 1
            If dataGridViewRules.Item(0, i).Value.ToString = Value Then


                Return i
            End If
        Next
        Return -1

    End Function

    ''' <summary>
    ''' Only the control character Chr(1) is handled. It sets the current attribute page and value
    ''' index from the selected node, and any exception is swallowed.
    ''' </summary>
    Private Sub OnTreeKeyPress(sender As Object, e As KeyPressEventArgs) Handles GetNodeTree.KeyPress
        If e.KeyChar.ToString = Chr(1) Then

            Try

                ' At depth 0 the node text is the attribute and ValueIndex is -1; otherwise the
                ' parent gives the attribute and the node gives the value. If a lookup throws, the
                ' fields set before it keep their new values.
                If GetNodeTree().SelectedNode.Level = 0 Then
                    AppData.CurrentIndex = FileStore.GetAttributeIndex(GetNodeTree().SelectedNode.Text)
                    AppData.CurrentPage = AppData.Pages(AppData.CurrentIndex)
                    AppData.ValueIndex = -1
                Else
                    AppData.CurrentIndex = FileStore.GetAttributeIndex(GetNodeTree().SelectedNode.Parent.Text)
                    AppData.CurrentPage = AppData.Pages(AppData.CurrentIndex)
                    AppData.ValueIndex = AppData.CurrentPage.GetValueIndex(GetNodeTree().SelectedNode.Text)

                End If
            Catch ex As Exception

            End Try
        End If


    End Sub

    ''' <summary>
    ''' Click does the same context update as the Chr(1) key press, with the same swallowed
    ''' exceptions and possible partial updates.
    ''' </summary>
    Private Sub UpdateSelectedNodeContext(sender As Object, e As EventArgs) Handles GetNodeTree.Click

        Try

            If GetNodeTree().SelectedNode.Level = 0 Then
                AppData.CurrentIndex = FileStore.GetAttributeIndex(GetNodeTree().SelectedNode.Text)
                AppData.CurrentPage = AppData.Pages(AppData.CurrentIndex)
                AppData.ValueIndex = -1
            Else
                AppData.CurrentIndex = FileStore.GetAttributeIndex(GetNodeTree().SelectedNode.Parent.Text)
                AppData.CurrentPage = AppData.Pages(AppData.CurrentIndex)
                AppData.ValueIndex = AppData.CurrentPage.GetValueIndex(GetNodeTree().SelectedNode.Text)

            End If
        Catch ex As Exception

        End Try


    End Sub

End Class
