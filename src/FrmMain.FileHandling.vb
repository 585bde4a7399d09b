' Saves a project into a SQLite database and loads it back, and runs a result calculation on a
' background worker. WriteDatabase writes settings, attributes with their dropdown values, and
' filter rules with their lines inside one transaction. ReadOpenDatabase reads the same tables
' back in the same order. OpenONEFile picks a file, calls FileStore.DecryptFile after choosing an
' unused temporary file name, then opens a new connection on that path and calls resetAll and
' ReadOpenDatabase. StartCalculation validates the input, sets AppData.IsBusy and zeroes the
' counters before starting the worker. OnCalculationCompleted rebuilds the result view and clears
' IsBusy again.
Imports System.Data.SQLite
Imports System.ComponentModel
Imports System.IO
Partial Public Class FrmMain
    Inherits Form

#Region "ONE file handling"

    ''' <summary>
    ''' When e is False this also writes the project settings, reports progress to _exportWorker and
    ''' runs one extra statement after the commit. When e is True only the attribute and filter
    ''' tables are written.
    ''' </summary>
    Private Sub WriteDatabase(ByVal e As Boolean)
        ' One command on AppData.Database is reused for every statement by replacing CommandText.
        ' All of those statements run inside trs until the commit.
        Dim command As New SQLiteCommand(AppData.Database)
        Dim a As Integer
        Dim c As Integer
        ' trs starts as Nothing so the Finally block can tell whether BeginTransaction ever
        ' returned.
        Dim trs As SQLiteTransaction = Nothing
        Dim ErrorSource As String = String.Empty
        Dim cntr As Integer = 0
        Try
            trs = AppData.Database.BeginTransaction

            If e = False Then
                ' Save project settings
                command.CommandText = String.Format(ResourceStrings.LookupString(1961123142), ResourceStrings.LookupString(1961123111))
                ' Each table is handled the same way: template 1961123142 runs with the table
                ' name, then a second statement, and only then are its rows inserted.
                command.ExecuteNonQuery()
                command.CommandText = String.Format(ResourceStrings.LookupString(1961123092), ResourceStrings.LookupString(1961123111))
                command.ExecuteNonQuery()

                ' The three flags are stored as 0 or 1. In VB CInt(True) is -1, so times -1 gives
                ' 1, and False gives 0. Text values go through EscapeSql because String.Format
                ' pastes them into the SQL text.
                command.CommandText = String.Format(ResourceStrings.LookupString(1961122955), FileStore.EscapeSql(AppData.ProjectName),
                                                    CInt(Me.WindowState = FormWindowState.Maximized) * -1,
                                                    CInt(AppData.ResultQuery <> String.Empty) * -1,
                                                    CInt(AppData.IsResultUpToDate) * -1,
                                                    FileStore.EscapeSql(AppData.NotesText))
                ' ReadOpenDatabase reads this row by column position: column 2 is the result flag,
                ' 3 the up-to-date flag and 4 the notes. The argument order here must stay in step
                ' with that.
                command.ExecuteNonQuery()
                ' Send message to report progress
                _exportWorker.ReportProgress(10)
            End If
            ' Save table attributes
            command.CommandText = String.Format(ResourceStrings.LookupString(1961123142), ResourceStrings.LookupString(1961122828))
            command.ExecuteNonQuery()
            command.CommandText = String.Format(ResourceStrings.LookupString(1961123839), ResourceStrings.LookupString(1961122828))
            ' The progress values 10, 20, 50, 80 and 90 fit the 0 to 100 range that
            ' StartCalculation gives StatusProgressBar.
            command.ExecuteNonQuery()

            If e = False Then
                ' Send message to report progress
                _exportWorker.ReportProgress(20)
            End If
            ' AppData.Mode is the attribute count and indexes AppData.Pages. The loop index a is
            ' both the row id and the suffix of that attribute's own dropdown table. For example,
            ' attribute 2 writes its values to the 1961123609 prefix followed by "2", which is the
            ' name ReadOpenDatabase builds when it loads.
            For a = 0 To AppData.Mode - 1
                ' Save each attribute (ID is Insert-order)
                command.CommandText = String.Format(ResourceStrings.LookupString(1961123718), a,
                                                    FileStore.EscapeSql(AppData.Pages(a).GetName()),
                                                    AppData.Pages(a).GetFilterType(),
                                                    FileStore.EscapeSql(AppData.Pages(a).GetFilterString()))
                command.ExecuteNonQuery()
                ' Save dropdown values for each attribute
                command.CommandText = String.Format(ResourceStrings.LookupString(1961123142), ResourceStrings.LookupString(1961123609) & a.ToString)
                command.ExecuteNonQuery()
                command.CommandText = String.Format(ResourceStrings.LookupString(1961123592), ResourceStrings.LookupString(1961123609) & a.ToString)
                command.ExecuteNonQuery()
                ' The pairs are written in index order, Key first and then Value. ReadOpenDatabase
                ' reads column 0 back as Key and column 1 as Value.
                For c = 0 To AppData.Pages(a).GetValueCount() - 1
                    command.CommandText = String.Format(ResourceStrings.LookupString(1961123488), a, c,
                                                        FileStore.EscapeSql(AppData.Pages(a).GetValue(c).Key),
                                                        FileStore.EscapeSql(AppData.Pages(a).GetValue(c).Value))
                    command.ExecuteNonQuery()
                Next
            Next
            If e = False Then
                ' Send message to report progress
                _exportWorker.ReportProgress(50)
            End If

            ' Save Filters
            command.CommandText = String.Format(ResourceStrings.LookupString(1961123142), ResourceStrings.LookupString(1961123410))
            command.ExecuteNonQuery()
            command.CommandText = ResourceStrings.LookupString(1961123406)
            command.ExecuteNonQuery()
            ' AppData.Limit is the filter count. Filter ids are one-based (a + 1), but the line
            ' tables use the zero-based a. For example, the third filter gets id 3, and its lines
            ' go to the table ending in "2".
            For a = 0 To AppData.Limit - 1
                Dim filter As ClassRules = AppData.ClassRules(a)

                command.CommandText = String.Format(ResourceStrings.LookupString(1961120215),
                                           a + 1,
                                           FileStore.EscapeSql(filter.GetRuleName()),
                                           filter.GetAction(),
                                           FileStore.EscapeSql(filter.GetInformation()))

                command.ExecuteNonQuery()

                filter = Nothing
                ' The lines table for each filter gets the same statement pair as the other
                ' tables, with its name built from a prefix plus the zero-based index.
                command.CommandText = String.Format(ResourceStrings.LookupString(1961123142), ResourceStrings.LookupString(1961120122) & a.ToString)
                command.ExecuteNonQuery()
                ' This statement is built by joining two fragments around the index, not through
                ' String.Format, so the index sits in the middle of the text.
                command.CommandText = ResourceStrings.LookupString(1961120109) & a.ToString & ResourceStrings.LookupString(1961120075)
                command.ExecuteNonQuery()
                ' The lines are read through AppData.ClassRules(a) again, because the local filter
                ' was set to Nothing above.
                For c = 0 To AppData.ClassRules(a).GetNumberOfRuleLines() - 1
                    Dim filterLine As ClassRuleLines = AppData.ClassRules(a).GetRuleLine(c)

                    ' Line numbers are one-based (c + 1). ReadOpenDatabase maps the columns back
                    ' in order: open bracket, attribute name, compare op, value name, closed
                    ' bracket, and/or op.
                    command.CommandText = String.Format(ResourceStrings.LookupString(1961119925) & a.ToString & ResourceStrings.LookupString(1961119888),
                                           c + 1,
                                           filterLine.GetOpenBracket(),
                                           FileStore.EscapeSql(filterLine.GetAttributeName()),
                                           filterLine.GetCompareOp(),
                                           FileStore.EscapeSql(filterLine.GetValueName()),
                                           filterLine.GetClosedBracket(),
                                           filterLine.GetAndOrOp())
                    command.ExecuteNonQuery()

                    filterLine = Nothing
                Next
            Next

            ' Everything written so far becomes permanent here. The statement that follows runs
            ' after the commit, so a failure in it is reported but leaves the saved tables in
            ' place.
            trs.Commit()

            If e = False Then
                ' Send message to report progress
                _exportWorker.ReportProgress(80)
                command.CommandText = ResourceStrings.LookupString(1961119769)
                command.ExecuteNonQuery()
                ' Send message to report progress
                _exportWorker.ReportProgress(90)
            End If

        Catch ex As Exception
            ' This runs on a worker thread. The message is shown on the form's thread, because Mono
            ' crashes now and then when a second thread paints a window beside the form.
            Invoke(New MethodInvoker(Sub()
                                         ' The message shows ex.Source, the name of the failing
                                         ' component, and not the exception text.
                                         MsgBox(ResourceStrings.LookupString(1961119767) & Environment.NewLine & ex.Source, MsgBoxStyle.Critical, ResourceStrings.LookupString(1961120762))
                                     End Sub))
        Finally
            ' Disposing a transaction that was not committed rolls it back.
            If trs IsNot Nothing Then trs.Dispose()
            ' The command is disposed on success and on failure alike.
            command.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The wait cursor is set only around SaveOneFile(True). DoEvents then lets the queued messages
    ''' run so the cursor change is processed.
    ''' </summary>
    Private Sub OnSaveAsClick(sender As Object, e As EventArgs) Handles toolStripButtonSaveAs.Click, speichernUnterToolStripMenuItem.Click
        ' IsBusy is True while StartCalculation's worker runs, so saving and opening are blocked
        ' until OnCalculationCompleted clears it.
        If AppData.IsBusy Then
            Exit Sub
        End If
        Application.UseWaitCursor = True
        SaveOneFile(True)
        Application.UseWaitCursor = False
        Application.DoEvents()
    End Sub

    Private Sub OnOpenClick(sender As Object, e As EventArgs) Handles OpenButton.Click, toolStripMenuItemOpen.Click
        If AppData.IsBusy Then
            Exit Sub
        End If
        ' An empty name makes OpenONEFile show its file dialog.
        OpenONEFile(String.Empty)
    End Sub

    Public Sub BuildDatabase()
        Dim AppDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

    End Sub

    ''' <summary>
    ''' An empty Filename opens a dialog. CheckUnsavedProject False skips the unsaved-changes
    ''' prompt, for callers that have already asked.
    ''' </summary>
    Public Sub OpenONEFile(Optional Filename As String = "", Optional OpenByAssociation As Boolean = False,
                           Optional CheckUnsavedProject As Boolean = True)

        Dim Success As Boolean = False
        Dim Increment As Integer = 0

        ' IsModified is set after every calculation finishes, so replacing the project then asks
        ' first. Any answer other than Yes cancels the open.
        If AppData.IsModified And CheckUnsavedProject Then
            If MsgBox(ResourceStrings.LookupString(1961117006) & Environment.NewLine & ResourceStrings.LookupString(1961117382), MsgBoxStyle.YesNo, ResourceStrings.LookupString(1961116873)) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If

        ' Cancelling the dialog returns before any AppData value is touched.
        If Filename = String.Empty Then
            ' Let the user select a file
            With New OpenFileDialog
                .Filter = ResourceStrings.LookupString(1961122172)
                .Title = ResourceStrings.LookupString(1961120713)
                If .ShowDialog <> DialogResult.OK Then
                    Exit Sub
                End If
                Filename = .FileName
            End With
        End If

        ' A path that does not exist falls through, and the method does nothing.
        If File.Exists(Filename) = True Then
            ' The current project stays as it is until the new file is decrypted.
            Dim OldToken As String = AppData.ProjectPath
            Dim OldServerUrl As String = AppData.ProjectName
            Dim OldTempPath As String = AppData.TempPath
            ' Decrypt the newly loaded file
            AppData.WorkingFilePrefix = IO.Path.GetTempPath & ResourceStrings.LookupString(1961117324)
            AppData.WorkingFileName = DateTime.Now.ToString(ResourceStrings.LookupString(1961120681)) & ResourceStrings.LookupString(1961120668)

            AppData.ProjectPath = Filename
            AppData.ProjectName = IO.Path.GetFileName(AppData.ProjectPath)
            ' The loop tries names until one is free. On the first clash Increment becomes 1 and
            ' the name is rebuilt from the time and 1, then 2, and so on. Only a free name is
            ' stored in AppData.TempPath, which then ends the loop.
            Do
                If File.Exists(AppData.WorkingFilePrefix & AppData.WorkingFileName) Then
                    Increment = Increment + 1
                    AppData.WorkingFileName = String.Format(ResourceStrings.LookupString(1961120655), DateTime.Now, Increment)
                Else
                    AppData.TempPath = AppData.WorkingFilePrefix & AppData.WorkingFileName
                    Success = True
                End If
            Loop While Success = False
            Dim OriginalFile As FileInfo = New FileInfo(AppData.ProjectPath)
            Try
                ' Any exception from decryption restores the path, name and temp path and leaves
                ' the open connection and loaded data untouched.
                FileStore.DecryptFile(OriginalFile)
            Catch
                AppData.ProjectPath = OldToken
                AppData.ProjectName = OldServerUrl
                AppData.TempPath = OldTempPath
                MsgBox(ResourceStrings.LookupString(1961120612), MsgBoxStyle.Exclamation, ResourceStrings.LookupString(1961120557))
                Exit Sub
            End Try
            ' Close any open connection
            AppData.Database.Close()
            Application.DoEvents()
            ' Delete the current (working) database if it exists
            Try
                ' A failed delete is ignored. The new file has its own fresh name anyway.
                If OldTempPath <> String.Empty AndAlso File.Exists(OldTempPath) Then
                    ' OldTempPath is the previous project's working file, not the new one chosen
                    ' above.
                    IO.File.Delete(OldTempPath)
                End If
            Catch
                ' If it fails, that's irritating
            End Try

            ' Open the decrypted file
            AppData.Database = New SQLiteConnection
            ' Chr(34), a double-quote character, is passed as a format argument together with
            ' AppData.TempPath to build the connection string.
            AppData.Database.ConnectionString = String.Format(ResourceStrings.LookupString(1961117206), Chr(34), AppData.TempPath)
            AppData.Database.Open()

            ' resetAll runs before ReadOpenDatabase, so loading starts from the form's reset
            ' state.
            resetAll()
            ReadOpenDatabase()
        End If
    End Sub


    ''' <summary>
    ''' Reads the tables in the order WriteDatabase writes them, then refreshes the tree and the
    ''' grids. On any exception the reader is closed, the form is re-enabled and a message is shown.
    ''' Lists that were already filled keep what was read.
    ''' </summary>
    Public Sub ReadOpenDatabase()
        Dim a As Integer
        Dim cntr As Integer
        Dim tmpRow As ClassRules
        Dim rulelineRow As ClassRuleLines
        Dim tmpAttributes As PageData
        Dim tmpAttributeName As String = String.Empty
        Dim tmpAttributeDataType As String = String.Empty
        Dim resultIsRunning As Boolean = False

        Dim command As New SQLiteCommand(AppData.Database)
        Dim reader As SQLiteDataReader = Nothing

        cntr = 0
        Try
            Application.UseWaitCursor = True
            StatusTextLabel.Text = ResourceStrings.LookupString(1961120533)
            Application.DoEvents()
            ' The form stays disabled while loading, so no user edits can reach AppData midway.
            Me.Enabled = False

            command.CommandText = ResourceStrings.LookupString(1961120497)
            ' Attribute rows come back with the name in column 0, the filter type in 1 and the
            ' filter string in 2, matching WriteDatabase's insert.
            reader = command.ExecuteReader

            ' Read attributes
            AppData.Pages.Clear()
            ' Mode is rebuilt as a count alongside Pages, so it always equals the number of pages
            ' added. Every later loop here uses it as its bound.
            AppData.Mode = 0
            While reader.Read
                tmpAttributes = New PageData

                tmpAttributes.SetName(reader(0).ToString)
                ' Datatype
                tmpAttributes.SetFilterType(CInt(reader(1).ToString))

                ' Default text
                tmpAttributes.SetFilterString(reader(2).ToString)
                AppData.Mode = AppData.Mode + 1
                AppData.Pages.Add(tmpAttributes)

            End While
            reader.Close()

            ' The table name is the prefix followed by the zero-based attribute index, the same
            ' one WriteDatabase used for the dropdown tables.
            For a = 0 To AppData.Mode - 1

                ' Read dropdown for each attribute
                command.CommandText = ResourceStrings.LookupString(1961120440) & a.ToString
                reader = command.ExecuteReader

                While reader.Read
                    tmpAttributeName = reader(0).ToString
                    tmpAttributeDataType = reader(1).ToString
                    With AppData.Pages(a)
                        Dim tmpDropdown As New AppData.NameValue
                        tmpDropdown.Key = tmpAttributeName
                        tmpDropdown.Value = tmpAttributeDataType
                        .AddValue(tmpDropdown)
                    End With
                End While
                reader.Close()
            Next

            ' Load filter
            command.CommandText = ResourceStrings.LookupString(1961120392)
            reader = command.ExecuteReader

            AppData.ClassRules.Clear()
            ' Limit counts the rules as they are added. Column 0, the one-based id, is skipped,
            ' and columns 1 to 3 fill the rule.
            AppData.Limit = 0
            While reader.Read
                AppData.Limit = AppData.Limit + 1
                tmpRow = New ClassRules
                tmpRow.SetRuleName(reader(1).ToString)
                tmpRow.SetAction(CInt(reader(2).ToString))
                tmpRow.SetInformation(reader(3).ToString)


                AppData.ClassRules.Add(tmpRow)
            End While
            reader.Close()
            ' Load lines for filters
            For a = 0 To AppData.Limit - 1
                ' Each rule's lines come from the table built with its zero-based index, between
                ' the two fragments that WriteDatabase also uses.
                command.CommandText = ResourceStrings.LookupString(1961120351) & a.ToString & ResourceStrings.LookupString(1961121273)
                reader = command.ExecuteReader

                While reader.Read
                    rulelineRow = New ClassRuleLines
                    rulelineRow.SetOpenBracket(reader(0).ToString)
                    rulelineRow.SetAttributeName(reader(1).ToString)
                    rulelineRow.SetCompareOp(reader(2).ToString)
                    rulelineRow.SetValueName(reader(3).ToString)
                    rulelineRow.SetClosedBracket(reader(4).ToString)
                    rulelineRow.SetAndOrOp(reader(5).ToString)
                    ' Lines are appended in the order the reader returns them.
                    AppData.ClassRules(a).AddRuleLine(rulelineRow)
                End While

                reader.Close()
            Next

            ' Load project settings
            command.CommandText = ResourceStrings.LookupString(1961121263)
            reader = command.ExecuteReader
            While reader.Read
                ' The project name is taken from the file on disk, not from the name stored in the
                ' settings row.
                AppData.ProjectName = New FileInfo(AppData.ProjectPath).Name
                ' When the stored result flag matches the resource value, the counters and labels
                ' are set just as in OnCalculationCompleted's success branch: PageStart 1,
                ' PageSize 1000, IntervalMs and Level both from Width.
                If reader(2).ToString = ResourceStrings.LookupString(1961127159) Then
                    resultIsRunning = True
                    FileStore.ClearResultFilters()
                    AppData.PageStart = 1
                    AppData.PageSize = 1000
                    AppData.IntervalMs = AppData.Width
                    AppData.Level = AppData.Width
                    GetStatusLabelOne.Text = AppData.Width.ToString
                    GetLabelTen.Text = AppData.Level.ToString
                    GetStatusLabelFive.Text = AppData.DefinedCount.ToString
                    GetStatusLabelThree.Text = (AppData.Width - AppData.DefinedCount).ToString
                    AppData.ResultQuery = ResourceStrings.LookupString(1961117579)
                End If
                ' The up-to-date flag also switches the warning label colour and text and whether
                ' the export items are enabled.
                If reader(3).ToString = ResourceStrings.LookupString(1961127159) Then
                    AppData.IsResultUpToDate = True
                    WarningLinkLabel.ForeColor = Color.Black
                    WarningLinkLabel.Text = ResourceStrings.LookupString(1961121161)
                    toolStripMenuItemExport.Enabled = True
                    toolStripComboBoxExport.Enabled = True
                Else
                    AppData.IsResultUpToDate = False
                    WarningLinkLabel.ForeColor = Color.DarkRed
                    WarningLinkLabel.Text = ResourceStrings.LookupString(1961118144)
                    toolStripMenuItemExport.Enabled = False
                    toolStripComboBoxExport.Enabled = False
                End If
                GetNoteBox.Text = reader(4).ToString
            End While
            reader.Close()
            command.Dispose()

            ' Load treeview
            RefreshTreeview()

            ' Load datagridview for filter rules
            RefreshDGVRules(False)

            ' Load datagridview for attributes
            RefreshDGVAttributes()

            GetNodeTree.ExpandAll()

            ' Load datagridview for results
            If resultIsRunning And AppData.IsResultUpToDate Then
                ' The result grid is filled only when both a result exists and it is marked up to
                ' date.
                FillDatagridViewResult(True)
                GetSplitContainer.Visible = True
            End If
            Me.Enabled = True
            Application.UseWaitCursor = False
            StatusTextLabel.Text = ResourceStrings.LookupString(1961118765)
        Catch
            ' reader may still be Nothing if the first ExecuteReader failed, hence the check.
            If reader IsNot Nothing Then reader.Close()
            command.Dispose()
            Me.Enabled = True
            Application.UseWaitCursor = False
            StatusTextLabel.Text = ResourceStrings.LookupString(1961118765)
            MsgBox(ResourceStrings.LookupString(1961120612), MsgBoxStyle.Exclamation, ResourceStrings.LookupString(1961120557))
        End Try
    End Sub

#End Region

#Region "Filter and Attributes"

    ''' <summary>
    ''' The grid's combo editing control is stored in attributesComboBox, so its
    ''' SelectedIndexChanged handler below starts firing for it.
    ''' </summary>
    Private Sub OnAttributesEditingControlShowing(sender As Object,
                                ByVal e As DataGridViewEditingControlShowingEventArgs) _
        Handles DataGridViewAttributes.EditingControlShowing

        Dim cb As ComboBox = TryCast(e.Control, ComboBox)
        If cb IsNot Nothing Then
            attributesComboBox = cb
        End If

    End Sub

    Private Sub OnAttributesComboSelectionChanged(ByVal sender As Object, _
                                ByVal e As EventArgs) Handles attributesComboBox.SelectedIndexChanged
        ' BeginInvoke defers the commit until the selection-change event has returned. The choice
        ' is then committed at once instead of waiting for the cell to lose focus.
        Me.BeginInvoke(New MethodInvoker(AddressOf CommitAttributesEdit))
    End Sub
    Private Sub CommitAttributesEdit()
        DataGridViewAttributes.EndEdit(DataGridViewDataErrorContexts.Commit)
        ' Setting the field to Nothing detaches the handler, so the next editing control is wired
        ' afresh.
        attributesComboBox = Nothing
    End Sub
    Private Sub OnRulesEditingControlShowing(ByVal sender As Object, _
                                ByVal e As DataGridViewEditingControlShowingEventArgs) _
        Handles dataGridViewRules.EditingControlShowing

        Dim cb As ComboBox = TryCast(e.Control, ComboBox)
        If cb IsNot Nothing Then
            ' The rules grid uses the same capture, deferred commit and release steps as the
            ' attributes grid.
            cbRules = cb
        End If

    End Sub
    Private Sub OnRulesComboSelectionChanged(ByVal sender As Object, _
                                ByVal e As EventArgs) Handles cbRules.SelectedIndexChanged
        Me.BeginInvoke(New MethodInvoker(AddressOf CommitRulesEdit))
    End Sub
    Private Sub CommitRulesEdit()
        dataGridViewRules.EndEdit(DataGridViewDataErrorContexts.Commit)
        cbRules = Nothing
    End Sub
    Private Sub OnRuleLinesEditingControlShowing(sender As Object,
                                ByVal e As DataGridViewEditingControlShowingEventArgs) _
                                Handles dataGridViewRuleLines.EditingControlShowing
        Dim cb As ComboBox = TryCast(e.Control, ComboBox)
        If cb IsNot Nothing Then
            ' The rule-lines grid does the same. Its commit also runs CheckRuleLinesValid(True) on
            ' the edited lines.
            cbRuleLines = cb
        End If
    End Sub
    Private Sub OnRuleLinesComboSelectionChanged(ByVal sender As Object, _
                                ByVal e As EventArgs) Handles cbRuleLines.SelectedIndexChanged
        Me.BeginInvoke(New MethodInvoker(AddressOf CommitRuleLinesEdit))
    End Sub
    Private Sub CommitRuleLinesEdit()
        dataGridViewRuleLines.EndEdit(DataGridViewDataErrorContexts.Commit)
        cbRuleLines = Nothing
        ' The lines are checked again right after each combo choice is committed.
        CheckRuleLinesValid(True)
    End Sub

#End Region

#Region "Tab Vars"

    Private Function ValidateBeforeCalculate() As Boolean
        ' Checks the input data for generating the results
        ' True = everything fine, False = error

        Dim a As Integer
        If AppData.Mode = 0 Then
            ' There are no attributes
            MsgBox(ResourceStrings.LookupString(1961122607), MsgBoxStyle.Information, ResourceStrings.LookupString(1961121159))
            Return False
        End If
        ' All attributes must have at least one value
        For a = 0 To AppData.Mode - 1
            ' A single attribute without values stops the check and names that attribute in the
            ' message.
            If AppData.Pages(a).GetValueCount() = 0 Then
                MsgBox(ResourceStrings.LookupString(1961121124) & AppData.Pages(a).GetName() & ResourceStrings.LookupString(1961121064), MsgBoxStyle.Information, ResourceStrings.LookupString(1961121159))
                Return False
            End If
        Next
        ' All filter rules are ok
        If CheckRuleLinesValid(True) = True Then
            ' Error on a filter line. Stay in current mode!
            MsgBox(ResourceStrings.LookupString(1961121053), MsgBoxStyle.Information, ResourceStrings.LookupString(1961121159))
            Return False
        End If

        ' Reached only when Mode is above zero, every page has a value and CheckRuleLinesValid
        ' returned False. A True from that check means it found a faulty line.
        Return True
    End Function
#Region "BackgroundWorker Progress"

    Private Sub OnCalculationProgressChanged(sender As Object, e As ProgressChangedEventArgs)
        ' The percentage is assigned directly, so values must stay within the bar's 0 to 100 range
        ' set in StartCalculation.
        StatusProgressBar.Value = e.ProgressPercentage
        Application.DoEvents()
    End Sub

    Private Sub OnSaveProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        StatusProgressBar.Value = e.ProgressPercentage
        Application.DoEvents()
    End Sub

#End Region

    Private Sub StartCalculation()
        If ValidateBeforeCalculate() = False Then
            Exit Sub
        End If

        ' If the worker is already running, nothing happens and no message is shown.
        If _backgroundWorker.IsBusy <> True Then
            ' Sets some ui objects
            ' Prohibit some operations while generating results
            RulesTabs.SelectedIndex = 3
            ' IsBusy blocks opening and saving until OnCalculationCompleted clears it.
            AppData.IsBusy = True
            GetToolStripTwo.Visible = False
            GetSplitContainer.Visible = False
            StatusImageLabel.Image = Resources2.GetBitmap36()
            StatusImageLabel.Text = ResourceStrings.LookupString(1961120928)
            StatusImageLabel.Visible = True
            Me.Cursor = Cursors.WaitCursor
            Application.UseWaitCursor = True
            StatusProgressBar.Visible = True
            StatusProgressBar.Value = 0
            StatusProgressBar.Maximum = 100

            StatusTextLabel.Text = ResourceStrings.LookupString(1961120909)

            ' The old result grid is emptied before the run so that no stale rows stay visible.
            removeFilterBlocks()
            ScrollGrid.DataSource = Nothing
            ScrollGrid.Columns.Clear()
            ScrollGrid.Rows.Clear()
            ScrollGrid.AllowUserToOrderColumns = False
            ScrollGrid.AllowUserToResizeRows = False
            AppData.PageStart = 1
            AppData.PageSize = 1000

            ' The counters are zeroed, so the labels below all show 0, and the third label shows
            ' Width minus DefinedCount, also 0.
            AppData.IntervalMs = 0
            AppData.Width = 0
            AppData.DefinedCount = 0
            AppData.Level = AppData.Width

            GetStatusLabelOne.Text = AppData.Width.ToString
            GetLabelTen.Text = AppData.Level.ToString
            GetStatusLabelFive.Text = AppData.DefinedCount.ToString
            GetStatusLabelThree.Text = (AppData.Width - AppData.DefinedCount).ToString
            GetToolbarButtonThree.Visible = False
            GetToolbarButtonTwo.Visible = False
            InfoLabel.Visible = False
            ' The result is marked out of date before the work starts, so a cancelled or failed
            ' run leaves it marked that way.
            ResultIsUpToDate(False)
            ' Start background Operation
            _backgroundWorker.RunWorkerAsync()
        End If

    End Sub

    ''' <summary>
    ''' Exactly one of three branches runs: cancelled, failed, or success. e.Result that is not
    ''' Nothing is treated as an error message, so success requires both Error and Result to be
    ''' Nothing.
    ''' </summary>
    Private Sub OnCalculationCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' When completed:
        StatusImageLabel.Visible = False
        GetSplitContainer.Visible = True
        GetToolStripTwo.Visible = True
        If e.Cancelled = True Then
            StatusProgressBar.Visible = False
            StatusProgressBar.Value = 0
            Application.UseWaitCursor = False
            Me.Cursor = Cursors.Default
            StatusTextLabel.Text = ResourceStrings.LookupString(1961118765)

            ' OPERATION WAS CANCELED
            MsgBox(ResourceStrings.LookupString(1961120887), MsgBoxStyle.Information, ResourceStrings.LookupString(1961120843))
            ResultIsUpToDate(False)
        ElseIf e.Error IsNot Nothing Or e.Result IsNot Nothing Then
            Application.UseWaitCursor = False
            Me.Cursor = Cursors.Default
            StatusTextLabel.Text = ResourceStrings.LookupString(1961118765)


            If e.Error IsNot Nothing Then
                MsgBox(e.Error.Message, MsgBoxStyle.Critical, ResourceStrings.LookupString(1961123843))
            Else
                ' Error-Message direct. No database object!
                MsgBox(e.Result, MsgBoxStyle.Critical, ResourceStrings.LookupString(1961123843))
            End If
            ResultIsUpToDate(False)
        Else

            ' Only the success branch rebuilds the counters from the finished run and fills the
            ' result grid.
            FileStore.ClearResultFilters()
            AppData.PageStart = 1
            AppData.PageSize = 1000
            ' The labels derive from Width and DefinedCount. For example, Width 120 and
            ' DefinedCount 20 shows 100 in the third label.
            AppData.IntervalMs = AppData.Width
            AppData.Level = AppData.Width

            GetStatusLabelOne.Text = AppData.Width.ToString
            GetLabelTen.Text = AppData.Level.ToString
            GetStatusLabelFive.Text = AppData.DefinedCount.ToString
            GetStatusLabelThree.Text = (AppData.Width - AppData.DefinedCount).ToString

            ' ResultQuery is set to a non-empty value here. WriteDatabase stores whether
            ' ResultQuery is non-empty as the result flag.
            AppData.ResultQuery = ResourceStrings.LookupString(1961117579)

            FillDatagridViewResult(True)
            GetSplitContainer.Visible = True
            ResultIsUpToDate(True)
            StatusProgressBar.Visible = False
            StatusProgressBar.Value = 0
            Application.UseWaitCursor = False
            Me.Cursor = Cursors.Default
            StatusTextLabel.Text = ResourceStrings.LookupString(1961118765)
        End If
        ' These two flags are set after all three branches, so IsBusy stays True until the grid
        ' and labels have been updated.
        AppData.IsModified = True
        AppData.IsBusy = False

    End Sub

#End Region

End Class
