' Exports the attributes (pages and their values) and the rules to an XML file or an Excel
' workbook, keeps an undo list and a redo list of snapshots and replays them onto the form,
' switches the form's edit mode, and fills the merge menus that join one rule's lines onto the
' selected rule. Both exports run AppData.ResultQuery on AppData.Database and read its columns by
' position: column 0 first, then one flag column per page value in page order, then one per rule,
' then one more. Undo and redo share AppData.UndoSnapshots and AppData.RedoSnapshots; addUNDO is
' called before a change, and doUNREDO moves the newest entry of one list to the other. While
' AppData.IsBusy is set by setEditMode, the exports, undo/redo and the export dialogs return at
' once.
Imports System.IO
Imports System.Xml
Imports System.Data.SQLite
Imports OfficeOpenXml

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Export"

    ''' <summary>
    ''' Builds two header lists whose order mirrors the query's flag columns, then writes one XML
    ''' document with Properties, Transformations and Rules sections. Example: pages with 3 and 2
    ''' values and 4 rules give 5 CellColumns and 5 RuleColumns, so query columns 1 to 5 map to
    ''' CellColumns(0 to 4) and columns 6 to 10 map to RuleColumns(0 to 4).
    ''' </summary>
    Private Sub ExportRulesToXml()

        Dim saveFileDialog1 As New SaveFileDialog()
        saveFileDialog1.Filter = "XML Files (*.XML)|*.XML"
        saveFileDialog1.Title = ResourceStrings.LookupString(1961126449)
        saveFileDialog1.DefaultExt = "XML"
        saveFileDialog1.ShowDialog()
        ' The dialog result is not checked; a cancelled dialog leaves FileName empty, and that is
        ' what ends the export here.
        If saveFileDialog1.FileName = String.Empty Then
            Return
        End If

        Dim cFileName As String = saveFileDialog1.FileName
        'Return if the file exists and cannot be deleted (is still open)
        Try
            ' Deleting first makes a file held open elsewhere fail before any work starts; the
            ' method then returns before the wait cursor is set, so nothing needs resetting.
            If File.Exists(cFileName) Then
                File.Delete(cFileName)
            End If
        Catch
            MsgBox("Could not overwrite file " & cFileName & ". Please close the file first and try again.", MsgBoxStyle.Exclamation, "Warning")
            Return
        End Try
        Application.UseWaitCursor = True
        Me.StatusTextLabel.Text = "Generating XML File - Please wait..."

        ' i is reused below as the query column index in both flag loops.
        Dim i As Integer = 0
        Dim CellColumns As New List(Of AttributeColumn)
        Dim RuleColumns As New List(Of RuleColumn)
        Dim ch2 As String = String.Empty
        Dim settings As New XmlWriterSettings()

        settings.Indent = True

        ' One entry per value of every page, page by page and value by value; this order must
        ' match the query's flag columns that follow column 0.
        For x As Integer = 0 To AppData.Pages.Count - 1
            For s As Integer = 0 To AppData.Pages(x).GetValueCount() - 1
                Dim cellColumn = New AttributeColumn With {
                    .Name = AppData.Pages(x).GetName(),
                    .Value = AppData.Pages(x).GetValue(s).Key
                }
                CellColumns.Add(cellColumn)
            Next
        Next

        For r As Integer = 0 To AppData.ClassRules.Count - 1
            ' An empty information text gives an empty Second; otherwise it is wrapped, e.g.
            ' information "abc" gives " (abc)".
            If AppData.ClassRules(r).GetInformation() = String.Empty Then
                ch2 = String.Empty
            Else
                ch2 = " (" & AppData.ClassRules(r).GetInformation() & ")"
            End If
            Dim newRuleColumn = New RuleColumn With {
                .First = AppData.ClassRules(r).GetRuleName(),
                .Second = ch2
            }
            RuleColumns.Add(newRuleColumn)
        Next

        ' One extra entry after all rules, matched to the query's last column; its Second is the
        ' fixed text "Description".
        Dim rulecolumn2 = New RuleColumn With {
            .First = ResourceStrings.LookupString(1961127404),
            .Second = "Description"
        }
        RuleColumns.Add(rulecolumn2)

        ' The Using block disposes the writer, which flushes and closes the file when the block
        ' ends or an exception leaves it.
        Using writer As XmlWriter = XmlWriter.Create(cFileName, settings)

            writer.WriteStartDocument()
            writer.WriteStartElement("Document")

            'Properties
            writer.WriteStartElement("Properties")
            ' Each page becomes a Property with its filter string as Comments, its filter type,
            ' its value count, and one Line per value holding the key and the value text.
            For Each p As PageData In AppData.Pages
                writer.WriteStartElement("Property")
                writer.WriteElementString("Name", p.GetName())
                writer.WriteElementString("Comments", p.GetFilterString())
                writer.WriteElementString("Type", p.GetFilterType().ToString())
                writer.WriteElementString("Lines_Count", p.GetValueCount().ToString())
                writer.WriteStartElement("Lines")

                For z As Integer = 0 To p.GetValueCount() - 1

                    writer.WriteStartElement("Line")

                    writer.WriteElementString("Name", p.GetValue(z).Key)
                    writer.WriteElementString("Comments", p.GetValue(z).Value)

                    writer.WriteEndElement()   'End Line
                Next
                writer.WriteEndElement()  'End Lines
                writer.WriteEndElement()   'End Property
            Next
            writer.WriteEndElement()   'End Properties

            'Transformations

            writer.WriteStartElement("Transformations")

            ' Each rule becomes one element with its name, information, line count and its lines,
            ' each line rendered as a single text.
            For Each se As ClassRules In AppData.ClassRules
                writer.WriteStartElement(ResourceStrings.LookupString(1961110051))
                writer.WriteElementString("Name", se.GetRuleName())
                writer.WriteElementString("Comments", se.GetInformation())
                writer.WriteElementString("Items_Count", se.GetNumberOfRuleLines().ToString())
                writer.WriteStartElement("Items")
                For z As Integer = 0 To se.GetNumberOfRuleLines() - 1
                    writer.WriteStartElement(ResourceStrings.LookupString(1961127953))
                    ' The item number is 1-based, so the first rule line is written as "1".
                    writer.WriteElementString(ResourceStrings.LookupString(1961111021), (z + 1).ToString())
                    With se.GetRuleLine(z)
                        ' The parts are joined with a looked-up separator and Trim drops the
                        ' spaces left at the ends, e.g. when the line has no brackets or no and/or
                        ' operator.
                        writer.WriteElementString("Description", Trim(.GetOpenBracket() & .GetAttributeName() & ResourceStrings.LookupString(1961127098) & .GetCompareOp() & ResourceStrings.LookupString(1961127098) & .GetValueName() & .GetClosedBracket() & ResourceStrings.LookupString(1961127098) & .GetAndOrOp()))
                    End With
                    writer.WriteEndElement()   'End Item
                Next z
                writer.WriteEndElement()  'End Items
                writer.WriteEndElement()   'End Transformation
            Next

            writer.WriteEndElement()   'End Transformations

            'Rules
            writer.WriteStartElement("Rules")

            Dim rule As SQLiteCommand
            ' In debug mode a looked-up suffix is appended to the query text. Otherwise
            ' AppData.ResultQuery is run as is.
            If AppData.IsDebug Then
                rule = New SQLiteCommand(AppData.Database)
                rule.CommandText = AppData.ResultQuery & ResourceStrings.LookupString(1961110973)
            Else
                rule = New SQLiteCommand(AppData.Database)
                rule.CommandText = AppData.ResultQuery
            End If

            Dim reader1 As SQLiteDataReader
            ' The reader is read to the end and closed before the Rules and Document elements are
            ' closed.
            reader1 = rule.ExecuteReader()

            While reader1.Read()
                Dim rln As String

                writer.WriteStartElement("Rule")
                ' Column 0 of each row is written as the first child of its Rule element.
                rln = reader1(0).ToString()
                writer.WriteElementString(ResourceStrings.LookupString(1961111021), rln)

                'Write Grid columns

                writer.WriteStartElement("CellColumns")

                For i = 1 To CellColumns.Count
                    ' Only a flag read as "1" writes a Column, named by the page name and value
                    ' key joined with a looked-up separator; any other value, including a null,
                    ' writes nothing.
                    If (reader1(i).ToString() = "1") Then
                        writer.WriteStartElement("Column")
                        writer.WriteElementString(ResourceStrings.LookupString(1961127953), CellColumns(i - 1).Name & ResourceStrings.LookupString(1961127128) & CellColumns(i - 1).Value)
                        writer.WriteEndElement()
                    End If
                Next

                writer.WriteEndElement()

                'Rule columns
                writer.WriteStartElement("RuleColumns")

                ' The rule flags follow the cell flags, so the offset subtracts CellColumns.Count:
                ' with 5 cell columns, reader column 6 maps to RuleColumns(0). The query must
                ' return at least 1 + CellColumns.Count + RuleColumns.Count columns or reader(i)
                ' throws.
                For i = CellColumns.Count + 1 To CellColumns.Count + RuleColumns.Count
                    If (reader1(i).ToString() = "1") Then
                        writer.WriteStartElement(ResourceStrings.LookupString(1961110051))
                        writer.WriteElementString("Name", RuleColumns(i - 1 - CellColumns.Count).First)
                        writer.WriteElementString("Comments", RuleColumns(i - 1 - CellColumns.Count).Second)
                        writer.WriteEndElement()
                    End If
                Next

                ' These two calls close RuleColumns and then the Rule element for this row.
                writer.WriteEndElement()
                writer.WriteEndElement()

            End While
            reader1.Close()
            ' Closes Rules; the next WriteEndElement closes Document.
            writer.WriteEndElement()

            writer.WriteEndElement()
            writer.WriteEndDocument()

        End Using

        ' Cursor and status are restored only on this success path.
        Application.UseWaitCursor = False
        Me.StatusTextLabel.Text = ResourceStrings.LookupString(1961118765)
        ' In debug mode with Level above 40 a longer message is shown; otherwise the short one.
        If (AppData.IsDebug And AppData.Level > 40) Then
            MsgBox("Results Excel Sheet has been generated." & System.Environment.NewLine &
                  "In order to create more than one rules in one document you have to buy a Black One License.",
                  MsgBoxStyle.Information, "Information")
        Else
            MsgBox("Results Excel Sheet has been generated.", , "Information")
        End If

    End Sub

    ''' <summary>
    ''' Writes the query result from row 3 down and two header rows above it. Header column c
    ''' describes table column c-1, because the table starts in column A and the headers start in
    ''' column 2: page names in row 1 and value keys in row 2, then one yellow column per rule, then
    ''' one last column.
    ''' </summary>
    Private Sub ExportRulesToExcel()

        Dim saveFileDialog1 As New SaveFileDialog()
        saveFileDialog1.Filter = "Excel Files (*.xlsx)|*.xlsx"
        saveFileDialog1.Title = ResourceStrings.LookupString(1961126449)
        saveFileDialog1.DefaultExt = "xlsx"
        saveFileDialog1.ShowDialog()

        If saveFileDialog1.FileName = String.Empty Then
            Return
        End If

        Dim cFileName As String = saveFileDialog1.FileName
        ' The extension check ignores case: "Rules" becomes "Rules.xlsx", while "Rules.XLSX" is
        ' kept.
        If Not cFileName.ToLower.EndsWith(".xlsx") Then
            cFileName = cFileName & ".xlsx"
        End If
        'Return if the file exists and cannot be deleted (is still open)
        Try
            If File.Exists(cFileName) Then
                File.Delete(cFileName)
            End If
        Catch
            MsgBox("Could not overwrite file " & cFileName & ". Please close the file first and try again.", MsgBoxStyle.Exclamation, "Warning")
            Return
        End Try

        Dim command As SQLiteCommand
        Dim fi As New FileInfo(cFileName)
        ' The package is tied to the target path and is disposed in the Finally block whether or
        ' not Save succeeds.
        Dim pck As New ExcelPackage(fi)
        Dim dt As New DataTable
        Dim i, j As Integer
        Dim adapter As New SQLiteDataAdapter
        ' file_size holds the next worksheet column to fill, starting at 2.
        Dim file_size As Integer = 0

        Application.UseWaitCursor = True

        Try
            Me.StatusTextLabel.Text = "Creating Excel file. Please wait..."
            'Commands
            command = New SQLiteCommand(AppData.Database)
            If AppData.IsDebug Then
                command.CommandText = AppData.ResultQuery & ResourceStrings.LookupString(1961110973)
            Else
                ' Outside debug mode rows are sorted by rul_OrderField ascending, so the sheet
                ' lists them in that order.
                command.CommandText = AppData.ResultQuery & " order by rul_OrderField ASC"
            End If
            adapter.SelectCommand = command
            ' Fill loads every result row into memory before the sheet is written.
            adapter.Fill(dt)
            'End Commands

            'Create Excel sheet and fill it with Commands query
            Dim ws As ExcelWorksheet = pck.Workbook.Worksheets.Add(ResourceStrings.LookupString(1961110625))
            ' There is no header row from the table. The data starts at row 3, below the two
            ' header rows written below.
            ws.Cells("A3").LoadFromDataTable(dt, False) 'true: Fill the column header with the Field names

            ' Rows 1 and 2 are rotated and made tall so the names fit over columns only 4 wide.
            ws.Row(1).Style.TextRotation = 90
            ws.Row(1).Style.Font.Bold = True
            ws.Row(1).Height = 100
            ws.Row(2).Style.TextRotation = 90
            ws.Row(2).Style.Font.Bold = True
            ws.Row(2).Height = 100

            ' Column 1 receives the table's first column and gets no header, so headers start at
            ' column 2.
            file_size = 2
            'Add Properties and Values
            For i = 0 To AppData.Mode - 1
                For j = 0 To AppData.Pages(i).GetValueCount() - 1
                    ws.Cells(1, file_size).Value = AppData.Pages(i).GetName()
                    If AppData.Pages(i).GetFilterString() <> String.Empty Then
                        ws.Cells(1, file_size).AddComment(AppData.Pages(i).GetFilterString(), ResourceStrings.LookupString(1961110625))
                    End If
                    ws.Cells(2, file_size).Value = AppData.Pages(i).GetValue(j).Key
                    If AppData.Pages(i).GetValue(j).Value <> String.Empty Then
                        ws.Cells(2, file_size).AddComment(AppData.Pages(i).GetValue(j).Value, ResourceStrings.LookupString(1961110625))
                    End If

                    ws.Column(file_size).Width = 4
                    ws.Column(file_size).Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Center
                    ' Only even-numbered pages are filled, so neighbouring pages alternate: pages
                    ' 0, 1, 2 give blue, plain, blue.
                    If i Mod 2 = 0 Then
                        ws.Column(file_size).Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                        ws.Column(file_size).Style.Fill.BackgroundColor.SetColor(Color.SteelBlue)
                    End If
                    file_size += 1
                Next j
            Next i

            'Add rule's properties
            For i = 0 To AppData.Limit - 1
                ws.Cells(2, file_size).Value = AppData.ClassRules(i).GetRuleName()
                If AppData.ClassRules(i).GetInformation() <> String.Empty Then
                    ws.Cells(2, file_size).AddComment(AppData.ClassRules(i).GetInformation(), ResourceStrings.LookupString(1961110625))
                End If

                ws.Column(file_size).Width = 4
                ws.Column(file_size).Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Center
                ws.Column(file_size).Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                ws.Column(file_size).Style.Fill.BackgroundColor.SetColor(Color.Yellow)
                file_size += 1
            Next i

            'Add RowSelected head
            ws.Cells(2, file_size).Value = ResourceStrings.LookupString(1961127404)
            ws.Column(file_size).Width = 4
            ws.Column(file_size).Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Center
            ws.Column(file_size).Style.Fill.PatternType = Style.ExcelFillStyle.Solid
            ws.Column(file_size).Style.Fill.BackgroundColor.SetColor(Color.Yellow)

            'Add autofilter
            ws.Cells(2, 2, 2, file_size).AutoFilter = True

            'Freeze panes
            ws.View.FreezePanes(3, 1)

            Me.StatusTextLabel.Text = "Saving the Excel File"
            ' DoEvents lets the status label repaint before the save blocks the UI thread.
            Application.DoEvents()

            pck.Save()

        Catch ex As Exception
            ' Err.Description holds the caught exception's message; status and cursor are reset
            ' here because the success path below is skipped.
            MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Error")
            Me.StatusTextLabel.Text = ResourceStrings.LookupString(1961118765)
            Application.UseWaitCursor = False
            Return
        Finally
            pck.Dispose()
        End Try

        Me.StatusTextLabel.Text = ResourceStrings.LookupString(1961118765)
        Application.UseWaitCursor = False

        ' In debug mode with Level above 40 the longer message wins; otherwise Level above 250000
        ' selects the size message, and any other case gets the plain one.
        If (AppData.IsDebug And AppData.Level > 40) Then
            MsgBox("Results Excel Sheet has been generated." & System.Environment.NewLine &
                  "In order to create more than one rules in one document you have to buy a Black One License.",
                  MsgBoxStyle.Information, "Information")
        ElseIf AppData.Level > 250000 Then
            MsgBox("The file created is too large to be readable by the excel program. The first 250k columns have been included. " & System.Environment.NewLine &
                  "In order to non-interrupt your work, in next versions we will add a different output table, using only rule ids. This table will be small enough to be readable by the excel program.", MsgBoxStyle.Information, "Information")
        Else
            MsgBox("Results Excel Sheet has been generated.", MsgBoxStyle.Information, "Information")
        End If

    End Sub

    Private Sub OnExportExcelClick(e As Object, f As EventArgs) Handles toolStripMenuItemXLS.Click

        ' Export is ignored while a cell is being edited.
        If AppData.IsBusy Then
            Return
        End If

        ExportRulesToExcel()

    End Sub

#End Region

#Region "UNDO / REDO"

    ''' <summary>
    ''' Each enable/disable pair sets the menu item and the toolbar button together, so both
    ''' controls always match.
    ''' </summary>
    Public Sub enableUNDO()
        Me.undoToolStripMenuItem.Enabled = True
        Me.toolStripButtonUndo.Enabled = True
    End Sub

    Public Sub disableUNDO()
        Me.undoToolStripMenuItem.Enabled = False
        Me.toolStripButtonUndo.Enabled = False
    End Sub

    Public Sub enableREDO()
        Me.toolStripButtonRedo.Enabled = True
        Me.redoToolStripMenuItem.Enabled = True
    End Sub

    Public Sub disableREDO()
        Me.toolStripButtonRedo.Enabled = False
        Me.redoToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' This must only follow an addUNDO. On an empty UndoSnapshots list, RemoveAt(-1) throws.
    ''' </summary>
    Public Sub CancelUndoEntry()
        AppData.UndoSnapshots.RemoveAt(AppData.UndoSnapshots.Count - 1)
        ' If the withdrawn entry was the only one, the undo controls are switched off again, the
        ' reverse of addUNDO's first case.
        If AppData.UndoSnapshots.Count = 0 Then
            disableUNDO()
        End If
    End Sub

    ''' <summary>
    ''' Appends a snapshot of the given kind; the first entry enables the undo controls. When an add
    ''' brings the count to 21, the oldest entry at index 0 is dropped, so while entries are only
    ''' added here the list holds at most 20. The redo list is left as it is.
    ''' </summary>
    Public Sub addUNDO(ByVal jobElement As AppData.SourceKind)
        AppData.UndoSnapshots.Add(New SourceSet(jobElement, String.Empty))
        Select Case AppData.UndoSnapshots.Count
            Case 1
                enableUNDO()
            Case 21
                AppData.UndoSnapshots.RemoveAt(0)
        End Select
    End Sub

    ''' <summary>
    ''' Like addUNDO but without a cap; only reaching one entry enables the redo controls.
    ''' </summary>
    Public Sub addREDO(ByVal jobElement As AppData.SourceKind)
        AppData.RedoSnapshots.Add(New SourceSet(jobElement, String.Empty))
        Select Case AppData.RedoSnapshots.Count
            Case 1
                enableREDO()
        End Select
    End Sub

    ''' <summary>
    ''' Reads the newest entry of the chosen list without removing it, records an entry of the same
    ''' kind on the opposite list, copies the entry's stored state back into AppData and the grids,
    ''' and only then removes it.
    ''' </summary>
    Public Sub doUNREDO(ByVal action As AppData.HistoryDirection)

        Dim y As SourceSet

        ' While edit mode is on (IsBusy True), undo and redo do nothing.
        If AppData.IsBusy Then
            Return
        End If

        If action = AppData.HistoryDirection.doUNDO Then
            If AppData.UndoSnapshots.Count = 0 Then
                Return
            End If
            ' The entry is only read here; it is removed at the end of the method, after the
            ' restore.
            y = AppData.UndoSnapshots(AppData.UndoSnapshots.Count - 1)
        Else
            If AppData.RedoSnapshots.Count = 0 Then
                Return
            End If
            y = AppData.RedoSnapshots(AppData.RedoSnapshots.Count - 1)
        End If

        ' The opposite-direction entry holds the attribute or rule that y restores, even when
        ' another one is selected now; that one's row index means nothing there.
        If y.Source = AppData.SourceKind.Entries And y.AttributeIndex <> AppData.CurrentIndex Then
            AppData.CurrentIndex = y.AttributeIndex
            AppData.ValueIndex = -1
        ElseIf y.Source = AppData.SourceKind.RuleLines And y.RuleIndex <> AppData.SecondIndex Then
            AppData.SecondIndex = y.RuleIndex
            AppData.RuleLineIndex = -1
        End If
        ' The opposite entry is created now, before any of y's values are written back, so that
        ' its counterpart can later return to the state being left.
        If action = AppData.HistoryDirection.doUNDO Then
            addREDO(y.Source)
        Else
            addUNDO(y.Source)
        End If

        Dim s_array() As AppData.NameValue
        Dim v_array() As ClassRuleLines

        With y
            ' Mode, SecondIndex and Limit are restored for every kind; the export loops and the
            ' merge menu use Mode as the page count and Limit as the rule count.
            AppData.Mode = .GroupIndex
            AppData.SecondIndex = .RuleIndex
            AppData.Limit = .EntryIndex

            Select Case .Source
                ' The note box gets the stored text with the caret at its end, and the first tab
                ' is shown.
                Case AppData.SourceKind.documentName
                    Me.GetNoteBox.Text = .FolderPath
                    Me.GetNoteBox.SelectionStart = Me.GetNoteBox.TextLength
                    Me.RulesTabs.SelectedIndex = 0

                ' The whole rule list and page list are replaced, the tree and attribute grid
                ' rebuilt, and the stored attribute row reselected; its value row is selected only
                ' when that page has values and a row was stored.
                Case AppData.SourceKind.propertiesAttributes
                    'Properties
                    Me.DataGridViewAttributes.Rows.Clear()
                    Me.GetRuleGrid.Rows.Clear()

                    'Reorganize array and refresh
                    AppData.ClassRules.Clear()
                    AppData.ClassRules.AddRange(.ClassRules)

                    AppData.Pages.Clear()
                    AppData.Pages.AddRange(.Pages)
                    RefreshTreeview()
                    RefreshDGVAttributes()

                    AppData.CurrentIndex = .AttributeIndex
                    If AppData.CurrentIndex <> -1 Then
                        ' The flag is raised around the selection made in code and lowered at the
                        ' end of this branch; with no stored attribute (index -1) it is never
                        ' raised.
                        _suppressSelectionEvents = True
                        Me.RulesTabs.SelectTab(1)
                        Me.DataGridViewAttributes.CurrentCell = Me.DataGridViewAttributes.Item(0, AppData.CurrentIndex)
                        Me.DataGridViewAttributes.Rows(AppData.CurrentIndex).Selected = True

                        'Show the values
                        ShowValues()
                        If AppData.Pages(.AttributeIndex).GetValueCount() > 0 And .ValueIndex > -1 Then
                            Me.GetRuleGrid.CurrentCell = Me.GetRuleGrid.Item(0, .ValueIndex)
                            Me.GetRuleGrid.Rows(.ValueIndex).Selected = True
                        End If
                        AppData.ValueIndex = .ValueIndex
                        _suppressSelectionEvents = False
                    End If
                    'Rules
                    If AppData.Limit > 0 Then
                        ' The rule grid is refreshed only when there is at least one rule.
                        RefreshDGVRules(True)
                    End If

                ' The whole rule list and the value array of the one stored page are replaced.
                Case AppData.SourceKind.propertyValue
                    'Reorganize array and refresh - Values
                    AppData.ClassRules.Clear()
                    AppData.ClassRules.AddRange(.ClassRules)

                    ' The array is sized to the entry count: 3 entries give upper bound 2, i.e.
                    ' three slots, and 0 entries give an empty array.
                    s_array = New AppData.NameValue(.Entries.Count - 1) {}
                    .Entries.CopyTo(s_array)
                    AppData.Pages(.AttributeIndex).SetValues(s_array)

                    RefreshTreeview()

                    AppData.CurrentIndex = .AttributeIndex
                    If AppData.CurrentIndex <> -1 Then
                        _suppressSelectionEvents = True
                        Me.RulesTabs.SelectTab(1)
                        Me.DataGridViewAttributes.CurrentCell = Me.DataGridViewAttributes.Item(0, AppData.CurrentIndex)
                        Me.DataGridViewAttributes.Rows(AppData.CurrentIndex).Selected = True

                        'Show the values
                        ShowValues()

                        ' Here the stored value row is selected whenever it is not -1, without
                        ' checking the page's value count.
                        If .ValueIndex <> -1 Then
                            Me.GetRuleGrid.CurrentCell = Me.GetRuleGrid.Item(0, .ValueIndex)
                            Me.GetRuleGrid.Rows(.ValueIndex).Selected = True
                        End If

                        AppData.ValueIndex = .ValueIndex

                        _suppressSelectionEvents = False
                    End If

                    'Rules
                    If AppData.Limit > 0 Then
                        RefreshDGVRules(True)
                    End If

                ' The whole rule list is replaced and the rule grid rebuilt; the stored rule and
                ' rule line are reselected, and with no stored rule the rule lines grid is
                ' emptied.
                Case AppData.SourceKind.ruleAttributes
                    'Rules. First Reorganize array and refresh
                    AppData.ClassRules.Clear()
                    AppData.ClassRules.AddRange(.ClassRules)

                    RefreshTreeview()
                    RefreshDGVRules(False)

                    AppData.SecondIndex = .RuleIndex
                    If AppData.SecondIndex <> -1 Then
                        _suppressSelectionEvents = True
                        Me.RulesTabs.SelectTab(2)
                        Me.dataGridViewRules.CurrentCell = Me.dataGridViewRules.Item(0, AppData.SecondIndex)
                        Me.dataGridViewRules.Rows(AppData.SecondIndex).Selected = True
                        ShowRuleLinesAndCheckRules(AppData.SecondIndex)
                        If .RuleLineIndex <> -1 Then
                            Me.dataGridViewRuleLines.CurrentCell = Me.dataGridViewRuleLines.Item(0, .RuleLineIndex)
                            Me.dataGridViewRuleLines.Rows(.RuleLineIndex).Selected = True
                        End If
                        AppData.RuleLineIndex = .RuleLineIndex
                        _suppressSelectionEvents = False
                    Else
                        Me.dataGridViewRuleLines.Rows.Clear()
                    End If

                Case AppData.SourceKind.transformation
                    ' With no stored lines, the upper bound -1 gives an empty array. RuleIndex
                    ' must name an existing rule here, because it is used as an index before the
                    ' -1 check below.
                    v_array = New ClassRuleLines(.ClassRuleLines.Count - 1) {}
                    .ClassRuleLines.CopyTo(v_array)
                    AppData.ClassRules(.RuleIndex).SetRuleLines(v_array)

                    RefreshTreeview()
                    AppData.SecondIndex = .RuleIndex
                    If AppData.SecondIndex <> -1 Then
                        _suppressSelectionEvents = True
                        Me.RulesTabs.SelectTab(2)
                        Me.dataGridViewRules.CurrentCell = Me.dataGridViewRules.Item(0, AppData.SecondIndex)
                        Me.dataGridViewRules.Rows(AppData.SecondIndex).Selected = True
                        ShowRuleLinesAndCheckRules(AppData.SecondIndex)
                        If .RuleLineIndex <> -1 Then
                            Me.dataGridViewRuleLines.CurrentCell = Me.dataGridViewRuleLines.Item(0, .RuleLineIndex)
                            Me.dataGridViewRuleLines.Rows(.RuleLineIndex).Selected = True
                        End If
                        AppData.RuleLineIndex = .RuleLineIndex
                        _suppressSelectionEvents = False
                    Else
                        Me.dataGridViewRuleLines.Rows.Clear()
                    End If

            End Select
            ' Every restore marks the results as out of date and expands the whole tree.
            ResultIsUpToDate(False)
            Me.GetNodeTree.ExpandAll()
        End With 'y

        ' The replayed entry is removed only now; when its list becomes empty, the matching
        ' controls are turned off.
        If action = AppData.HistoryDirection.doUNDO Then
            AppData.UndoSnapshots.RemoveAt(AppData.UndoSnapshots.Count - 1)
            If AppData.UndoSnapshots.Count = 0 Then
                disableUNDO()
            End If
        Else
            AppData.RedoSnapshots.RemoveAt(AppData.RedoSnapshots.Count - 1)
            If AppData.RedoSnapshots.Count = 0 Then
                disableREDO()
            End If
        End If
    End Sub

#End Region

#Region "Edit"

    ''' <summary>
    ''' IsBusy is the flag the exports, undo/redo and dialog handlers test. Starting an edit clears
    ''' the redo list, since that history no longer applies, and locks the toolbar and save menu;
    ''' ending it re-enables undo and redo only when their lists have entries.
    ''' </summary>
    Public Sub setEditMode(ByVal isActive As Boolean)

        Me.GetStatusLabelSeven.Visible = isActive
        AppData.IsBusy = isActive

        If isActive Then
            AppData.RedoSnapshots.Clear()
            disableREDO()
            Me.ToolBar.Enabled = False
            Me.speichernToolStripMenuItem.Enabled = False
        Else
            If AppData.RedoSnapshots.Count > 0 Then
                enableREDO()
            End If
            If AppData.UndoSnapshots.Count > 0 Then
                enableUNDO()
            End If
            Me.ToolBar.Enabled = True
            Me.speichernToolStripMenuItem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Mono leaves a cell's edit on Escape without raising CellEndEdit, which would keep the form in
    ''' edit mode. It removes the editing control then, so that ends the form's edit mode as well.
    ''' </summary>
    Private Sub OnEditingControlRemoved(sender As Object, e As ControlEventArgs) Handles DataGridViewAttributes.ControlRemoved, GetRuleGrid.ControlRemoved, dataGridViewRules.ControlRemoved, dataGridViewRuleLines.ControlRemoved
        ' All three checks are needed: only while the form is in edit mode, only for an editing
        ' control, and only when the grid is no longer editing that cell.
        If AppData.IsBusy AndAlso TypeOf e.Control Is IDataGridViewEditingControl AndAlso Not DirectCast(sender, DataGridView).IsCurrentCellInEditMode Then
            setEditMode(False)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The modal export dialog opens only when no cell is being edited.
    ''' </summary>
    Private Sub OnBugzillaExportClick(sender As Object, e As EventArgs) Handles GetToolItemTwo.Click, GetMenuItemThree.Click
        If AppData.IsBusy Then
            Return
        End If
        Dim expBugzilla As New frmExportBugzilla
        expBugzilla.ShowDialog()
    End Sub

    Private Sub OnZetaExportClick(sender As Object, e As EventArgs) Handles GetToolItemThree.Click, RecentMenuItemLast.Click
        If AppData.IsBusy Then
            Return
        End If
        Dim expZETA As New frmExportZeta
        expZETA.ShowDialog()
    End Sub

    ''' <summary>
    ''' The info dialog has no IsBusy check, so it also opens during an edit.
    ''' </summary>
    Private Sub OnInfoClick(sender As Object, e As EventArgs) Handles GetHelpItemFirst.Click
        Dim frmContact As New frmInfo
        frmContact.ShowDialog()
    End Sub

    ''' <summary>
    ''' Both submenus are rebuilt each time the drop-down opens, with one entry per rule other than
    ''' the selected one. Items are indexed by Counter, not x, because the selected rule is skipped:
    ''' with Limit 4 and SecondIndex 1, positions 0, 1, 2 get tags "0", "2", "3".
    ''' </summary>
    Private Sub OnMergeMenuOpening(ByVal sender As Object, ByVal e As EventArgs) Handles GetTemplateDropButton.DropDownOpening

        Me.GetMenuItemFour.DropDownItems.Clear()
        Me.GetMenuItemFive.DropDownItems.Clear()

        ' With fewer than two rules there is nothing to merge with, so the menus stay empty.
        If AppData.Limit < 2 Then
            Return
        End If

        Dim Counter As Integer = 0
        For x As Integer = 0 To AppData.Limit - 1
            If x <> AppData.SecondIndex Then
                Me.GetMenuItemFour.DropDownItems.Add(AppData.ClassRules(x).GetRuleName())
                Me.GetMenuItemFour.DropDownItems.Item(Counter).Tag = x.ToString()
                AddHandler Me.GetMenuItemFour.DropDownItems.Item(Counter).Click, AddressOf OnMergeRuleClick
                Me.GetMenuItemFive.DropDownItems.Add(AppData.ClassRules(x).GetRuleName())
                Me.GetMenuItemFive.DropDownItems.Item(Counter).Tag = x.ToString()
                AddHandler Me.GetMenuItemFive.DropDownItems.Item(Counter).Click, AddressOf AppendRuleFromMenu
                Counter += 1
            End If
        Next
    End Sub

    Private Sub OnMergeRuleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' The ruleAttributes snapshot is taken before any line changes, so undo later restores the
        ' whole rule list.
        addUNDO(AppData.SourceKind.ruleAttributes)
        Dim cLine As ClassRuleLines
        Dim cCount As Integer = 0
        Dim Rul As Integer = CInt(DirectCast(sender, ToolStripMenuItem).Tag)

        ' The selected rule's last line is joined to the appended lines with " OR "; this needs
        ' the selected rule to have at least one line.
        AppData.ClassRules(AppData.SecondIndex).GetRuleLine(AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() - 1).SetAndOrOp(" OR ")

        ' The other rule's lines are appended in order, and the group is bracketed: the first
        ' appended line gets " ( " added to its open bracket and the last gets " ) " added to its
        ' closed bracket. Example: selected A, B plus other C, D gives B OR, C with "(", D with
        ' ")". A one-line rule gets both brackets on the same line.
        For cCount = 0 To AppData.ClassRules(Rul).GetNumberOfRuleLines() - 1
            AppData.ClassRules(AppData.SecondIndex).AddRuleLine(AppData.ClassRules(Rul).GetRuleLine(cCount))
            If cCount = 0 Then
                cLine = AppData.ClassRules(AppData.SecondIndex).GetRuleLine(AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() - 1)
                cLine.SetOpenBracket(cLine.GetOpenBracket() & " ( ")
            End If
            If cCount = AppData.ClassRules(Rul).GetNumberOfRuleLines() - 1 Then
                cLine = AppData.ClassRules(AppData.SecondIndex).GetRuleLine(AppData.ClassRules(AppData.SecondIndex).GetNumberOfRuleLines() - 1)
                cLine.SetClosedBracket(cLine.GetClosedBracket() & " ) ")
            End If
        Next

        RefreshTreeview()

        ' The merged rule is reselected in code with selection events suppressed, then its lines
        ' are shown and the last, newly appended line is selected.
        _suppressSelectionEvents = True
        Me.dataGridViewRules.CurrentCell = Me.dataGridViewRules.Item(0, AppData.SecondIndex)
        Me.dataGridViewRules.Rows(AppData.SecondIndex).Selected = True
        _suppressSelectionEvents = False
        Me.GetNodeTree.ExpandAll()

        ShowRuleLinesAndCheckRules(AppData.SecondIndex)
        Me.dataGridViewRuleLines.CurrentCell = Me.dataGridViewRuleLines.Item(0, dataGridViewRuleLines.Rows.Count - 1)
        Me.dataGridViewRuleLines.Rows(dataGridViewRuleLines.Rows.Count - 1).Selected = True

    End Sub

End Class
