' The form runs the result calculation on a BackgroundWorker, shows the results in a grid, and
' keeps its selection indexes and tree view in step with grid row changes. GenerateRuleData builds
' SQL from AppData.Pages and AppData.ClassRules and reads every value combination. For each
' combination it writes a row through BuildSelectQuery, which reads the shared listFields and
' listValues. It then runs the rule statements and a final grouping statement.
' FillDatagridViewResult loads AppData.ResultQuery and labels the columns in the same order
' GenerateRuleData numbers them: page values, then rules, then one last column. resetAll clears
' AppData and the controls, and IsResetting makes the attribute and rule row-enter handlers return
' early while it does.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Calculate the result, based on the flags table
    ''' </summary>
    Private Sub GenerateRuleData(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        Dim bw As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)

        Dim idx As Integer = 0
        Dim j As Integer = 0
        Dim c As Integer = 0
        Dim i As Integer = 0
        Dim idxRow As Integer = 0
        Dim cont As Integer = 0

        Dim loGroups As New List(Of String)

        Dim lsExec As String = String.Empty
        Dim lsInsert As String = String.Empty
        Dim lsWhere As String = String.Empty
        Dim csValue As String = String.Empty
        Dim lsValues As String = String.Empty
        Dim lsFromInsert As String = String.Empty
        Dim lsFields As String = String.Empty
        Dim lsSel As String = String.Empty

        Dim cntRow As Integer = 0
        Dim valCat As Integer = 0

        Dim idxColRs As Integer

        Dim _class As New List(Of Integer)
        Dim loCategoryList As New List(Of String)
        Dim loCategories As New List(Of String)
        Dim loRanges As New List(Of String)
        Dim loPositions As New List(Of ColumnRange)
        Dim trans As SQLite.SQLiteTransaction = Nothing
        Dim reader As SQLite.SQLiteDataReader = Nothing


        Try
            ' listFields and listValues are form fields shared with BuildSelectQuery. They are
            ' emptied here and refilled for every reader row below.
            listFields.Clear()
            listValues.Clear()
            loPositions.Clear()

            ' Two setup statements from ResourceStrings run first. The second one (1961120795)
            ' runs again just before the method finishes successfully.
            Dim _command As New SQLite.SQLiteCommand(AppData.Database)
            _command.CommandText = ResourceStrings.LookupString(1961120825)
            _command.ExecuteNonQuery()
            _command.CommandText = ResourceStrings.LookupString(1961120795)
            _command.ExecuteNonQuery()

            _backgroundWorker.ReportProgress(5)

            WriteDatabase(True)

            _backgroundWorker.ReportProgress(15)

            ' Cancellation is checked only at fixed points. Each exit sets e.Cancel so the worker
            ' reports a cancelled run, and disposes _command first.
            If _backgroundWorker.CancellationPending Then
                e.Cancel = True
                _command.Dispose()
                Exit Sub
            End If

            c = 0
            ' Width starts at 1 and is multiplied by the value count of each page whose filter
            ' type is 0. For example, unfiltered pages with 3 and 4 values give Width 12. A page
            ' with any other filter type adds no factor. Width later scales the progress bar and
            ' sets how many rows are inserted for each filtered page.
            AppData.Width = 1

            ' Only the first Mode pages take part here. The group statement near the end walks all
            ' of AppData.Pages instead.
            For idx = 0 To AppData.Mode - 1

                If AppData.Pages(idx).GetFilterType() = 0 Then
                    AppData.Width = AppData.Width * AppData.Pages(idx).GetValueCount()
                End If

                If idx = 0 Then
                    lsFromInsert = String.Format(ResourceStrings.LookupString(1961121776), lsFromInsert, idx)

                    If AppData.Pages(idx).GetFilterType() <> 0 Then
                        lsWhere = String.Format(ResourceStrings.LookupString(1961121750), lsWhere, idx)

                        ' A ColumnRange records the value-column span of a filtered page. IsActive
                        ' is True for filter type 2, which later picks rows through
                        ' FileStore.PickRowInRange instead of cycling through the range.
                        loPositions.Add(New ColumnRange With {.IsActive = AppData.Pages(idx).GetFilterType() = 2, .StartIndex = 0, .EndIndex = AppData.Pages(idx).GetValueCount() - 1})
                    End If
                Else

                    ' idxColRs is the first value column of page idx. cntRow holds the value
                    ' counts of pages 0 to idx-2, and the count of page idx-1 is added to it. For
                    ' counts 3, 4 and 2, page 1 starts at 3 and page 2 starts at 7. cntRow is
                    ' brought up to date only after this use.
                    idxColRs = AppData.Pages(idx - 1).GetValueCount() + cntRow
                    lsFromInsert = String.Format(ResourceStrings.LookupString(1961121706), lsFromInsert, idx, idxColRs)

                    If AppData.Pages(idx).GetFilterType() <> 0 Then
                        lsWhere = String.Format(ResourceStrings.LookupString(1961121670), lsWhere, idx, idxColRs)

                        loPositions.Add(New ColumnRange With {.IsActive = AppData.Pages(idx).GetFilterType() = 2, .StartIndex = idxColRs, .EndIndex = idxColRs + AppData.Pages(idx).GetValueCount() - 1})
                    End If

                    cntRow = cntRow + AppData.Pages(idx - 1).GetValueCount()

                End If

                ' lsFields gains one entry per page. lsValues gains one entry per value, and c
                ' numbers the value columns across all pages from 0.
                lsFields = String.Format(ResourceStrings.LookupString(1961121618), lsFields, idx)

                For j = 0 To AppData.Pages(idx).GetValueCount() - 1
                    lsValues = String.Format(ResourceStrings.LookupString(1961121597), lsValues, c)
                    c = c + 1
                Next

            Next

            If lsWhere <> String.Empty Then
                ' The last five characters are removed, which is the tail left by the last
                ' condition appended in the loop.
                lsWhere = ResourceStrings.LookupString(1961121573) & Strings.Left(lsWhere, lsWhere.Length - 5)
            End If

            ' Each list loses its last character before being joined. Mode must be at least 1
            ' here. With empty lists, Length - 1 is negative, Strings.Left throws, and the outer
            ' Catch reports the generic message.
            lsSel = String.Format(ResourceStrings.LookupString(1961121555), Strings.Left(lsFromInsert, lsFromInsert.Length - 1), Strings.Left(lsFields, lsFields.Length - 1)) & lsWhere

            'Busco los atributos
            _backgroundWorker.ReportProgress(30)

            If _backgroundWorker.CancellationPending Then
                e.Cancel = True
                _command.Dispose()
                Exit Sub
            End If

            ' Each rule adds one more column to lsValues, numbered after the value columns. It
            ' also records the rule's name, the action name, a class flag and its condition, all
            ' at the same index. Action 0 gives class 1 ("Local"); any other action gives class 0
            ' ("Global").
            If AppData.Limit > 0 Then
                For idx = 0 To AppData.Limit - 1

                    lsValues = String.Format(ResourceStrings.LookupString(1961121533), lsValues, idx)

                    loCategoryList.Add(AppData.ClassRules(idx).GetRuleName())

                    loCategories.Add(FileStore.GetActionName(idx))

                    If AppData.ClassRules(idx).GetAction() = 0 Then
                        _class.Add(1)
                    Else
                        _class.Add(0)
                    End If

                    loRanges.Add(FileStore.GetRuleCondition(idx))
                Next
            End If

            ' The finished column list, with its last character trimmed, is used by two statements
            ' that run in this order.
            _command.CommandText = String.Format(ResourceStrings.LookupString(1961121509), Strings.Left(lsValues, lsValues.Length - 1))
            _command.ExecuteNonQuery()

            lsValues = String.Format(ResourceStrings.LookupString(1961121409), Strings.Left(lsValues, lsValues.Length - 1))

            _command.CommandText = lsValues
            _command.ExecuteNonQuery()

            'Busco las combinaciones posibles
            _backgroundWorker.ReportProgress(15)

            If _backgroundWorker.CancellationPending Then
                e.Cancel = True
                _command.Dispose()
                Exit Sub
            End If

            _command.Dispose()
            _command = New SQLite.SQLiteCommand(AppData.Database)

            ' commandA runs the per-row statements while _command stays tied to the open reader.
            Dim commandA As New SQLite.SQLiteCommand(AppData.Database)

            _command.CommandText = lsSel

            reader = _command.ExecuteReader()

            ' The transaction starts after the reader opens. Every per-row insert and rule
            ' statement is committed together further down. The cancel and error exits dispose the
            ' transaction without committing, so none of those rows are kept.
            trans = AppData.Database.BeginTransaction()

            cont = 0

            While reader.Read()

                cont = cont + 1

                ' Progress is reported, and cancellation checked, only every 1000 rows. The value
                ' is 50 / Width * cont + 15: with Width 10000 and cont 5000 it is 25 + 15 = 40.
                If cont Mod 1000 = 0 Then
                    _backgroundWorker.ReportProgress(CInt(50 / AppData.Width * cont + 15))

                    If _backgroundWorker.CancellationPending Then
                        e.Cancel = True
                        reader.Close()
                        _command.Dispose()
                        trans.Dispose()

                        Exit Sub
                    End If

                End If

                ' For each combination row, listFields gets a prefix plus the row's value for
                ' every page column, and listValues gets a 1 for each field. BuildSelectQuery then
                ' joins both lists into one statement against the table named by the lookup.
                listFields.Clear()
                listValues.Clear()

                For idx = 0 To AppData.Mode - 1
                    listFields.Add(ResourceStrings.LookupString(1961121312) & reader.Item(idx).ToString())
                    listValues.Add(1)
                Next

                commandA.CommandText = BuildSelectQuery(ResourceStrings.LookupString(1961121304))
                commandA.ExecuteNonQuery()

            End While


            ' For each filtered page's range, one statement runs for every column index from
            ' StartIndex to EndIndex. After that, Width statements each pair a column index with a
            ' row number from 1 to Width.
            If loPositions.Count > 0 Then

                Dim commandInsert As New SQLite.SQLiteCommand(AppData.Database)

                For idx = 0 To loPositions.Count - 1

                    For j = loPositions(idx).StartIndex To loPositions(idx).EndIndex

                        lsInsert = ResourceStrings.LookupString(1961121290) & j.ToString() & ResourceStrings.LookupString(1961109995)

                        commandInsert.CommandText = lsInsert
                        commandInsert.ExecuteNonQuery()

                    Next

                    If Not loPositions(idx).IsActive Then

                        ' This branch cycles through the range and wraps at EndIndex. For a range
                        ' 3 to 5 and Width 7, rows 1 to 7 get indexes 3, 4, 5, 3, 4, 5, 3.
                        c = loPositions(idx).StartIndex
                        idxRow = c

                        For j = 1 To AppData.Width

                            lsInsert = ResourceStrings.LookupString(1961121290) & idxRow.ToString() & ResourceStrings.LookupString(1961109977) & j.ToString()

                            commandInsert.CommandText = lsInsert
                            commandInsert.ExecuteNonQuery()

                            idxRow = idxRow + 1

                            If idxRow > loPositions(idx).EndIndex Then
                                idxRow = c
                            End If

                        Next

                    Else

                        ' Each row gets the index that FileStore.PickRowInRange returns for this
                        ' range, so the pattern is not a fixed cycle.
                        For j = 1 To AppData.Width

                            idxRow = FileStore.PickRowInRange(loPositions(idx).StartIndex, loPositions(idx).EndIndex)

                            lsInsert = ResourceStrings.LookupString(1961121290) & idxRow.ToString() & ResourceStrings.LookupString(1961109977) & j.ToString()

                            commandInsert.CommandText = lsInsert
                            commandInsert.ExecuteNonQuery()

                        Next

                    End If

                Next

                commandInsert.Dispose()
            End If

            _backgroundWorker.ReportProgress(90)

            Dim strAux As String = String.Empty

            ' The inner Try reports which rule failed. idx is declared outside the loop, so inside
            ' the Catch it still holds the failing rule's index.
            Try

                If AppData.Limit > 0 Then
                    For idx = 0 To AppData.Limit - 1

                        ' A Global rule runs a statement formatted with its index and condition,
                        ' and its index is collected in strAux. The first entry uses a different
                        ' format from the later ones. A Local rule runs a fixed prefix followed by
                        ' its condition.
                        Select Case _class(idx)
                            Case 0 'Global
                                commandA.CommandText = String.Format(ResourceStrings.LookupString(1961109966), idx, loRanges(idx))
                                commandA.ExecuteNonQuery()

                                If strAux = String.Empty Then
                                    strAux = String.Format(ResourceStrings.LookupString(1961109915), strAux, idx)
                                Else
                                    strAux = String.Format(ResourceStrings.LookupString(1961109889), strAux, idx)
                                End If

                            Case 1 'Local
                                commandA.CommandText = ResourceStrings.LookupString(1961109866) & loRanges(idx)
                                commandA.ExecuteNonQuery()

                        End Select

                    Next
                End If

            Catch ex As Exception

                ' The error message names the failing rule. The reader is closed and the
                ' uncommitted transaction is disposed before leaving.
                e.Result = ResourceStrings.LookupString(1961109835) & AppData.ClassRules(idx).GetRuleName()

                reader.Close()
                trans.Dispose()
                commandA.Dispose()
                _command.Dispose()

                Exit Sub
            End Try

            ' After all rules, one final statement runs. It uses the collected Global indexes, or
            ' a fixed statement when there were none.
            If strAux <> String.Empty Then
                commandA.CommandText = ResourceStrings.LookupString(1961109783) & strAux
            Else
                commandA.CommandText = ResourceStrings.LookupString(1961109733)
            End If
            commandA.ExecuteNonQuery()

            trans.Commit()

            reader.Close()

            Dim lsGroupResults As String = String.Empty

            ' lsGroupResults lists every value column 0 to n-1 over all pages, then every rule
            ' column, each followed by the same separator. It ends with lookup 1961109685, which
            ' is also the Tag of the grid's last result column. The list appears twice in the
            ' statement built below.
            c = 0

            For idx = 0 To AppData.Pages.Count - 1

                For j = 0 To AppData.Pages(idx).GetValueCount() - 1

                    lsGroupResults = lsGroupResults & ResourceStrings.LookupString(1961121312) & c.ToString() & ResourceStrings.LookupString(1961127079)

                    c = c + 1

                Next
            Next

            For idx = 0 To AppData.ClassRules.Count - 1

                lsGroupResults = lsGroupResults & ResourceStrings.LookupString(1961109693) & idx.ToString() & ResourceStrings.LookupString(1961127079)
            Next

            lsGroupResults = lsGroupResults & ResourceStrings.LookupString(1961109685)

            commandA.CommandText = ResourceStrings.LookupString(1961109678) & lsGroupResults & ResourceStrings.LookupString(1961109643) & lsGroupResults & ResourceStrings.LookupString(1961109627)

            commandA.ExecuteNonQuery()

            _command.CommandText = ResourceStrings.LookupString(1961120795)
            _command.ExecuteNonQuery()

            commandA.Dispose()
            _command.Dispose()

            _backgroundWorker.ReportProgress(95)

        Catch ex As Exception
            ' Any failure outside the inner rule Try ends here, with a generic message in
            ' e.Result. A reader or transaction still open is closed and rolled back.
            If reader IsNot Nothing Then reader.Close()
            If trans IsNot Nothing Then trans.Dispose()
            ' Only failures set e.Result. A successful run leaves it untouched.
            e.Result = ResourceStrings.LookupString(1961109602)
        End Try

    End Sub


    ''' <summary>
    ''' Fill the datagridview with the results everytime we ask or have the results table filled
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FillDatagridViewResult(Optional ByVal bLoadFromDatabase As Boolean = False)

        Dim adapter As New SQLite.SQLiteDataAdapter()
        Dim command As SQLite.SQLiteCommand
        Dim myDataTable As New DataTable
        Dim iValueInRule As Integer = 0
        Dim lsSql As String = String.Empty
        Dim idx As Integer = 0
        Dim idxC As Integer = 0

        ' Above 1000 rows results are paged. The query gets PageStart - 1 and PageSize, and the
        ' label shows PageStart and PageStart - 1 + PageSize, e.g. PageStart 1001 and PageSize 1000
        ' show 1001 and 2000.
        If AppData.IntervalMs > 1000 Then
            InfoLabel().Text = AppData.PageStart.ToString() & ResourceStrings.LookupString(1961109537) & (AppData.PageStart - 1 + AppData.PageSize).ToString()

            GetToolbarButtonThree().Visible = True
            GetToolbarButtonTwo().Visible = True
            InfoLabel().Visible = True

            lsSql = AppData.ResultQuery & ResourceStrings.LookupString(1961109531) & (AppData.PageStart - 1).ToString() & ResourceStrings.LookupString(1961127079) & AppData.PageSize.ToString()

        Else

            lsSql = AppData.ResultQuery
            GetToolbarButtonThree().Visible = False
            GetToolbarButtonTwo().Visible = False
            InfoLabel().Visible = False
        End If

        ' The adapter fills a new DataTable, which replaces the grid's DataSource each time this
        ' runs.
        command = New SQLite.SQLiteCommand(lsSql, AppData.Database)
        adapter.SelectCommand = command
        adapter.Fill(myDataTable)
        adapter.Dispose()
        command.Dispose()

        ScrollGrid().DataSource = myDataTable

        ' Columns are styled only when bLoadFromDatabase is True. Column 0 is left for the row
        ' column. Value columns start at 1 in page order, then come one column per rule, then one
        ' last column. For pages with 2 and 3 values, columns 1-2 belong to page 0 and 3-5 to page
        ' 1. The Tag of column 4 holds page 1, value 1 and index 3, matching the column numbering
        ' in GenerateRuleData.
        If bLoadFromDatabase Then

            iValueInRule = 0

            ' iInc is incremented before the test, so page 0 gets 2 (White), page 1 gets
            ' LightGray, and the colours alternate from there.
            Dim iInc As Single = 1.0F

            For idx = 0 To AppData.Mode - 1

                iInc = iInc + 1

                If iInc Mod 2 = 0 Then
                    _rowBackColor = Color.White
                Else
                    _rowBackColor = Color.LightGray
                End If

                For idxC = 0 To AppData.Pages(idx).GetValueCount() - 1

                    iValueInRule = iValueInRule + 1

                    ScrollGrid().Columns.Item(iValueInRule).Width = 24
                    ScrollGrid().Columns.Item(iValueInRule).HeaderText = AppData.Pages(idx).GetValue(idxC).Key
                    ScrollGrid().Columns.Item(iValueInRule).Tag = ResourceStrings.LookupString(1961117626) & idx.ToString() & ResourceStrings.LookupString(1961109513) & idxC.ToString() & ResourceStrings.LookupString(1961109504) & (iValueInRule - 1).ToString()
                    ScrollGrid().Columns.Item(iValueInRule).ToolTipText = AppData.Pages(idx).GetValue(idxC).Value
                    ScrollGrid().Columns.Item(iValueInRule).DefaultCellStyle.BackColor = _rowBackColor
                    ScrollGrid().Columns.Item(iValueInRule).HeaderCell.Style.BackColor = _rowBackColor
                    ScrollGrid().Columns.Item(iValueInRule).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Next

            Next

            ScrollGrid().Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ScrollGrid().Columns.Item(0).DefaultCellStyle.ForeColor = Color.White

            ScrollGrid().RowsDefaultCellStyle.SelectionBackColor = Color.FromArgb(173, 214, 255)

            If AppData.Limit > 0 Then

                For idx = 0 To AppData.Limit - 1

                    iValueInRule = iValueInRule + 1
                    ScrollGrid().Columns.Item(iValueInRule).Width = 24

                    ScrollGrid().Columns.Item(iValueInRule).HeaderText = AppData.ClassRules(idx).GetRuleName()
                    ScrollGrid().Columns.Item(iValueInRule).Tag = ResourceStrings.LookupString(1961109693) & idx.ToString()
                    ScrollGrid().Columns.Item(iValueInRule).ToolTipText = String.Empty
                    ScrollGrid().Columns.Item(iValueInRule).DefaultCellStyle.BackColor = Color.Yellow
                    ScrollGrid().Columns.Item(iValueInRule).HeaderCell.Style.BackColor = Color.Yellow
                    ScrollGrid().Columns.Item(iValueInRule).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Next

            End If

            ' The column after the rules takes the Tag that also ends lsGroupResults in
            ' GenerateRuleData.
            iValueInRule = iValueInRule + 1

            ScrollGrid().Columns.Item(iValueInRule).Width = 24
            ScrollGrid().Columns.Item(iValueInRule).HeaderText = ResourceStrings.LookupString(1961110523)
            ScrollGrid().Columns.Item(iValueInRule).Tag = ResourceStrings.LookupString(1961109685)
            ScrollGrid().Columns.Item(iValueInRule).ToolTipText = ResourceStrings.LookupString(1961110509)

            ScrollGrid().Columns.Item(iValueInRule).DefaultCellStyle.BackColor = Color.Orange
            ScrollGrid().Columns.Item(iValueInRule).HeaderCell.Style.BackColor = Color.Orange
            ScrollGrid().Columns.Item(iValueInRule).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ScrollGrid().Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ScrollGrid().Columns.Item(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            ScrollGrid().Columns.Item(0).DefaultCellStyle.BackColor = Color.LightSteelBlue
            ScrollGrid().Columns.Item(0).HeaderCell.Style.BackColor = Color.LightSteelBlue
            ScrollGrid().Columns.Item(0).Width = 60

        End If

    End Sub

    ''' <summary>
    ''' Starts a calculation only while AppData.IsBusy is False.
    ''' </summary>
    Private Sub OnGenerateTableClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButtonGenerateTable.Click, toolStripMenuItemGenerateTable.Click, WarningLinkLabel.Click

        If AppData.IsBusy Then Exit Sub

        StartCalculation()

    End Sub

    ''' <summary>
    ''' Builds statement text from a head formatted with the table name, then the listFields
    ''' entries, a middle part, then the listValues entries, and a closing part. The first entry of
    ''' each list uses a different format from the rest. The caller must fill both lists before
    ''' calling.
    ''' </summary>
    Private Function BuildSelectQuery(ByVal table As String) As String

        Dim index As Integer
        Dim sqlCommand As String = String.Empty


        sqlCommand = String.Format(ResourceStrings.LookupString(1961110458), table)

        For index = 0 To listFields.Count - 1

            If index = 0 Then
                sqlCommand = sqlCommand & String.Format(ResourceStrings.LookupString(1961110434), listFields.Item(index))
            Else
                sqlCommand = sqlCommand & String.Format(ResourceStrings.LookupString(1961110430), listFields.Item(index))
            End If

        Next

        sqlCommand = sqlCommand & ResourceStrings.LookupString(1961110412)

        For index = 0 To listValues.Count - 1

            If index = 0 Then
                sqlCommand = sqlCommand & String.Format(ResourceStrings.LookupString(1961110399), listValues.Item(index))
            Else
                sqlCommand = sqlCommand & String.Format(ResourceStrings.LookupString(1961110379), listValues.Item(index))
            End If
        Next
        sqlCommand = sqlCommand & ResourceStrings.LookupString(1961128202)

        Return sqlCommand

    End Function

    ''' <summary>
    ''' Passing False always sets IsModified, even when the state does not change. The labels and buttons change only on a real change.
    ''' </summary>
    Public Sub ResultIsUpToDate(ByVal value As Boolean)

        If Not value Then
            AppData.IsModified = True
        End If

        ' When the state is unchanged, the labels and export controls are left as they are.
        If value = AppData.IsResultUpToDate Then
            Exit Sub
        Else
            If value Then
                AppData.IsResultUpToDate = True
                WarningLinkLabel().Text = ResourceStrings.LookupString(1961121161)
                WarningLinkLabel().ForeColor = Color.Black
                toolStripMenuItemExport().Enabled = True
                toolStripComboBoxExport().Enabled = True
            Else
                AppData.IsResultUpToDate = False

                WarningLinkLabel().Text = ResourceStrings.LookupString(1961118144)
                WarningLinkLabel().ForeColor = Color.DarkRed
                toolStripMenuItemExport().Enabled = False
                toolStripComboBoxExport().Enabled = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' IsResetting stays True while everything is cleared, so the RowEnter handlers skip the row
    ''' changes that the clears cause. It is set back to False at the end.
    ''' </summary>
    Public Sub resetAll()

        AppData.IsResetting = True

        AppData.Pages.Clear()
        AppData.ClassRules.Clear()
        AppData.Mode = 0
        AppData.Width = 0
        AppData.ValueCount = 0
        AppData.Limit = 0

        AppData.CurrentIndex = -1
        AppData.AttributeName = String.Empty
        AppData.SecondIndex = -1
        AppData.ValueIndex = -1
        ' These values reset paging. IntervalMs 1000 fails the "> 1000" test in
        ' FillDatagridViewResult, so results show unpaged and the pager buttons stay hidden.
        AppData.PageStart = 1
        AppData.PageSize = 1000
        AppData.IntervalMs = 1000
        AppData.ResultQuery = String.Empty

        AppData.IsModified = False
        AppData.IsResultUpToDate = True


        setEditMode(False)


        RulesTabs().SelectTab(0)

        GetNoteBox().Text = String.Empty
        GetToolbarButtonFour().Enabled = False

        'Clear Lines
        DataGridViewAttributes.Rows.Clear()

        GetRuleGrid().Rows.Clear()
        dataGridViewRules.Rows.Clear()
        dataGridViewRuleLines.Rows.Clear()


        ' The DataSource is removed before Rows.Clear, because a bound DataGridView does not allow
        ' its rows to be cleared directly.
        ScrollGrid().DataSource = Nothing
        ScrollGrid().Rows.Clear()

        GetNodeTree().Nodes.Clear()

        GetSplitContainer().Visible = False

        removeFilterBlocks()

        WarningLinkLabel().ForeColor = Color.DarkRed
        WarningLinkLabel().Text = ResourceStrings.LookupString(1961118144)

        toolStripMenuItemExport().Enabled = False
        toolStripComboBoxExport().Enabled = False

        StatusTextLabel().Text = ResourceStrings.LookupString(1961118765)
        GetStatusLabelOne().Text = ResourceStrings.LookupString(1961129204)
        GetLabelTen().Text = ResourceStrings.LookupString(1961129204)
        GetStatusLabelFive().Text = ResourceStrings.LookupString(1961129204)
        GetStatusLabelThree().Text = ResourceStrings.LookupString(1961129204)

        GetToolbarButtonThree().Visible = False
        GetToolbarButtonTwo().Visible = False
        InfoLabel().Visible = False

        ' Both snapshot stacks are emptied before the toolbar undo and redo are disabled, so the
        ' buttons match the empty history.
        AppData.UndoSnapshots.Clear()
        AppData.RedoSnapshots.Clear()

        'Disable REDO UNDO in toolbar
        disableUNDO()
        disableREDO()

        AppData.IsResetting = False

    End Sub

    ''' <summary>
    ''' ValueIndex is -1 when no page is current, on the last rule grid row, or when the page has no
    ''' cells. Otherwise it is the row index, and the tree node is shown.
    ''' </summary>
    Private Sub OnValueCellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GetRuleGrid.CellEnter

        If AppData.CurrentIndex = -1 Then
            AppData.ValueIndex = -1
        Else

            If e.RowIndex + 1 = GetRuleGrid().Rows.Count Then

                AppData.ValueIndex = -1

            Else
                If AppData.Pages(AppData.CurrentIndex).GetValueCount() = 0 Then
                    AppData.ValueIndex = -1
                Else
                    AppData.ValueIndex = e.RowIndex
                    EnsureLineNodesVisible()
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Skipped while IsBusy or IsResetting, so that the grid clears in resetAll do not index into the
    ''' already emptied Pages.
    ''' </summary>
    Private Sub OnAttributeRowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewAttributes.RowEnter

        If AppData.IsBusy Or AppData.IsResetting Then Exit Sub

        ' The row index is used directly as an index into Pages, so the attribute grid rows must
        ' follow the order of Pages.
        AppData.CurrentIndex = e.RowIndex
        AppData.AttributeName = AppData.Pages(AppData.CurrentIndex).GetName()
        EnsureRuleNodeVisible()
        ShowValues()

    End Sub

    ''' <summary>
    ''' The page node sits at Nodes(0).Nodes(0).Nodes(CurrentIndex), and its children are the value
    ''' nodes. The page node is shown first, then its last child, so the page's values scroll into
    ''' view.
    ''' </summary>
    Private Sub EnsureRuleNodeVisible()

        If AppData.IsBusy Or _suppressSelectionEvents Then Exit Sub

        Dim NodeTmp As New TreeNode

        NodeTmp = GetNodeTree().Nodes(0).Nodes(0).Nodes(AppData.CurrentIndex)

        NodeTmp.EnsureVisible()


        If AppData.Pages(AppData.CurrentIndex).GetValueCount() > 0 Then

            NodeTmp = GetNodeTree().Nodes(0).Nodes(0).Nodes(AppData.CurrentIndex).Nodes(AppData.Pages(AppData.CurrentIndex).GetValueCount() - 1)
            NodeTmp.EnsureVisible()
        End If

    End Sub

    ''' <summary>
    ''' CurrentIndex and ValueIndex must be valid node indices. OnValueCellEnter calls this only
    ''' after it sets ValueIndex to a row of a page that has cells.
    ''' </summary>
    Private Sub EnsureLineNodesVisible()

        If AppData.IsBusy Or _suppressSelectionEvents Then Exit Sub

        Dim NodeTmp As New TreeNode

        NodeTmp = GetNodeTree().Nodes(0).Nodes(0).Nodes(AppData.CurrentIndex)

        NodeTmp.EnsureVisible()

        NodeTmp = GetNodeTree().Nodes(0).Nodes(0).Nodes(AppData.CurrentIndex).Nodes(AppData.ValueIndex)

        NodeTmp.EnsureVisible()

    End Sub

    ''' <summary>
    ''' SecondIndex and RuleName come from ClassRules by row index. RuleLineIndex is reset only
    ''' after ShowRuleLinesAndCheckRules(-1), so that call still sees the previous value.
    ''' </summary>
    Private Sub OnRuleRowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dataGridViewRules.RowEnter

        If AppData.IsBusy Or _suppressSelectionEvents Or AppData.IsResetting Then Exit Sub

        AppData.SecondIndex = e.RowIndex

        AppData.RuleName = AppData.ClassRules(AppData.SecondIndex).GetRuleName()


        ShowRuleLinesAndCheckRules(-1)

        AppData.RuleLineIndex = 0


    End Sub


    ''' <summary>
    ''' Runs on a menu item click. The file path is built by cutting UserAppDataPath at the last
    ''' occurrence of a looked-up string, then adding two lookups around ProductName. If the file
    ''' exists, FileStore.OpenLocalLicense runs. Otherwise the license dialog opens, and if
    ''' AppData.IsInitialized is True afterwards, a message is shown, the title changes and IsDebug
    ''' becomes False.
    ''' </summary>
    Private Sub CheckLicenseOnLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetMenuItemEight.Click

        If System.IO.File.Exists(System.Windows.Forms.Application.UserAppDataPath.Substring(0, System.Windows.Forms.Application.UserAppDataPath.LastIndexOf(ResourceStrings.LookupString(1961124929))) & ResourceStrings.LookupString(1961124921) & System.Windows.Forms.Application.ProductName & ResourceStrings.LookupString(1961124905)) Then
            FileStore.OpenLocalLicense()
        Else
            Dim licenseForm As New frmLicense
            licenseForm.ShowDialog(Me)
            If AppData.IsInitialized Then
                MsgBox(ResourceStrings.LookupString(1961110361), MsgBoxStyle.Information, ResourceStrings.LookupString(1961110297))
                Me.Text = ResourceStrings.LookupString(1961117050)
                AppData.IsDebug = False
            End If
        End If

    End Sub

End Class
