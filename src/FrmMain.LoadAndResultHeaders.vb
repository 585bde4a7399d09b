' Startup, shutdown and menu setup for the main form, plus custom painting of the result grid's
' column headers. HandleFormLoad runs once. It cleans leftover working files, opens the connection
' and fills the help and template menus from files under the startup path. It wires both
' background workers and then opens the file named on the command line or creates a new one.
' ConfirmClose releases the database and temp file that load set up. The header painter adds
' filter pickers and group label boxes above the grid as columns are drawn.
Imports System.IO
Imports System.Reflection

Partial Public Class FrmMain
    Inherits Form

#Region "Designer"

    Private WithEvents toolStripMenuItemExport As ToolStripMenuItem
    Private WithEvents toolStripMenuItemExportXLSX As ToolStripMenuItem
    Private WithEvents toolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents pasteToolStripButton As ToolStripButton
    ''' <summary>
    ''' Declared WithEvents so that ResolveAssembly's Handles clause attaches to AssemblyResolve;
    ''' the handler only receives events once an AppDomain instance has been assigned to this field.
    ''' </summary>
    Private WithEvents domaene As AppDomain

#End Region

    ''' <summary>
    ''' Matches the requested assembly name against two looked-up strings and loads the match from
    ''' raw bytes held in Resources2. Returning Nothing lets normal resolution failure proceed for
    ''' any other name.
    ''' </summary>
    Private Function ResolveAssembly(ByVal sender As Object, ByVal args As ResolveEventArgs) As Assembly Handles domaene.AssemblyResolve
        If args.Name.Contains(ResourceStrings.LookupString(1961117034)) Then
            Return Assembly.Load(Resources2.GetBinaryResource02())
        End If
        If args.Name.Contains(ResourceStrings.LookupString(1961117011)) Then
            Return Assembly.Load(Resources2.GetBinaryResource01())
        End If
        Return Nothing
    End Function

    Private Sub ConfirmClose(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only asks when AppData.IsModified is set. Any answer other than Yes cancels the close and
        ' leaves the database open.
        If AppData.IsModified AndAlso MsgBox(ResourceStrings.LookupString(1961117006) & Environment.NewLine & ResourceStrings.LookupString(1961116921), MsgBoxStyle.YesNo, ResourceStrings.LookupString(1961116873)) <> MsgBoxResult.Yes Then
            e.Cancel = True
            Return
        End If
        ' Reached only when nothing was modified or the user confirmed. The database is closed and
        ' disposed before its temp file is deleted, so the file is no longer held open.
        AppData.Database.Close()
        AppData.Database.Dispose()
        If AppData.TempPath <> String.Empty Then
            Try
                If File.Exists(AppData.TempPath) Then
                    ' Pumps pending messages before the delete. Any exception from the delete is
                    ' swallowed, so a leftover temp file never blocks the form from closing.
                    Application.DoEvents()
                    File.Delete(AppData.TempPath)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills the help button's dropdown and the matching menu item from a text file under the
    ''' startup path, one entry per line.
    ''' </summary>
    Private Sub RebuildRecentMenu()
        Dim index As Integer = 0
        ' Both lists are cleared so that the shared index below addresses the same position in
        ' each list as items are added in lockstep.
        GetMenuItemOne.DropDownItems.Clear()
        toolStripButtonHelp.DropDownItems.Clear()
        toolStripButtonHelp.DropDownDirection = ToolStripDropDownDirection.BelowLeft
        If File.Exists(Application.StartupPath & ResourceStrings.LookupString(1961116857)) Then
            Try
                Dim parts As String()
                Dim reader As StreamReader = File.OpenText(Application.StartupPath & ResourceStrings.LookupString(1961116857))
                Dim line As String = Nothing
                Do While reader.Peek() <> -1
                    line = reader.ReadLine()
                    parts = Split(line, ResourceStrings.LookupString(1961127079))
                    ' A line is used only if splitting yields exactly two parts and the second
                    ' part names an existing file. The first part becomes the caption; the second
                    ' part becomes a path under a fixed subfolder, which is stored in Tag for
                    ' OpenHelpFile.
                    If parts.Count() = 2 AndAlso File.Exists(Application.StartupPath & ResourceStrings.LookupString(1961116847) & Trim(parts(1))) Then
                        toolStripButtonHelp.DropDownItems.Add(Trim(parts(0)))
                        toolStripButtonHelp.DropDownItems(index).Tag = Application.StartupPath & ResourceStrings.LookupString(1961116847) & Trim(parts(1))
                        AddHandler toolStripButtonHelp.DropDownItems(index).Click, AddressOf OpenHelpFile
                        GetMenuItemOne.DropDownItems.Add(Trim(parts(0)))
                        GetMenuItemOne.DropDownItems(index).Tag = Application.StartupPath & ResourceStrings.LookupString(1961116847) & Trim(parts(1))
                        AddHandler GetMenuItemOne.DropDownItems(index).Click, AddressOf OpenHelpFile
                        index += 1
                    End If
                Loop
                reader.Close()
            Catch ex As Exception
                toolStripButtonHelp.Enabled = False
                GetMenuItemOne.Enabled = False
                Return
            End Try
        End If
        ' Both entries are enabled only when at least one valid line was found. An absent file
        ' also lands here with index 0 and disables them.
        If index = 0 Then
            toolStripButtonHelp.Enabled = False
            GetMenuItemOne.Enabled = False
        Else
            toolStripButtonHelp.Enabled = True
            GetMenuItemOne.Enabled = True
        End If
    End Sub

    Private Sub OpenHelpFile(ByVal sender As Object, ByVal e As EventArgs)
        Dim helpForm As frmHelp
        ' Tag holds the full path built in RebuildRecentMenu. The window caption reuses the
        ' clicked item's text, and Show(Me) makes this form its owner.
        Dim filePath As String = DirectCast(sender, ToolStripMenuItem).Tag.ToString()
        If Not File.Exists(filePath) Then
            Return
        End If
        helpForm = New frmHelp()
        helpForm.HelpTextBox.LoadFile(filePath)
        helpForm.Text = DirectCast(sender, ToolStripMenuItem).Text
        helpForm.Show(Me)
    End Sub

    ''' <summary>
    ''' Lists matching files from a template folder as menu items with a shared icon. Each item's
    ''' Tag holds the full path that OpenRecentFile reads.
    ''' </summary>
    Private Sub RebuildTemplateMenu()
        GetTemplateMenuItem.DropDownItems.Clear()
        If Directory.Exists(Application.StartupPath & ResourceStrings.LookupString(1961116826)) Then
            Dim files As String() = Directory.GetFiles(Application.StartupPath & ResourceStrings.LookupString(1961116810), ResourceStrings.LookupString(1961116797))
            If files.Length > 0 Then
                Dim fileName As String
                Dim index As Integer = 0
                For Each fileName In files
                    GetTemplateMenuItem.DropDownItems.Add(Path.GetFileNameWithoutExtension(fileName))
                    GetTemplateMenuItem.DropDownItems(index).Image = Resources2.GetBitmap02()
                    GetTemplateMenuItem.DropDownItems(index).Tag = fileName
                    AddHandler GetTemplateMenuItem.DropDownItems(index).Click, AddressOf OpenRecentFile
                    index += 1
                Next
                ' The menu stays disabled when the folder is missing or holds no matching files.
                GetTemplateMenuItem.Enabled = True
            Else
                GetTemplateMenuItem.Enabled = False
            End If
        Else
            GetTemplateMenuItem.Enabled = False
        End If
    End Sub

    Private Sub OpenRecentFile(ByVal sender As Object, ByVal e As EventArgs)
        ' Does nothing while AppData.IsBusy is set.
        If AppData.IsBusy Then
            Return
        End If
        Dim filePath As String = DirectCast(sender, ToolStripMenuItem).Tag.ToString()
        If Not File.Exists(filePath) Then
            Return
        End If
        ' The item's existence is rechecked at click time, since the file may have gone after the
        ' menu was built.
        OpenONEFile(filePath, False, True)
    End Sub

    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' When this returns False, the form is shown before the rest of loading, a refresh is
        ' flagged, AppData.IsDebug is set and the title is replaced.
        If Not FileStore.wk() Then
            Me.Show()
            _isRefreshNeeded = True
            AppData.IsDebug = True
            Me.Text = ResourceStrings.LookupString(1961116777)
        End If

        ' Leftover working files are removed before the connection is created and the menus are
        ' built.
        FileStore.RemoveLeftoverWorkingFiles()
        FileStore.CreateConnection()
        RebuildRecentMenu()
        RebuildTemplateMenu()

        toolStripButtonHelp.DropDownDirection = ToolStripDropDownDirection.BelowLeft
        toolStripMenuItemExport.DropDownDirection = ToolStripDropDownDirection.BelowRight

        ' Double buffering reduces flicker, as the header painter below rotates text and moves
        ' controls on each header paint.
        GridStyler.SetDoubleBuffered(ScrollGrid, True)
        AddHandler ScrollGrid.CellPainting, AddressOf DataGridViewResultCellPainting

        'Add the dropdown of the combobox column (Rules)
        Dim A As DataGridViewComboBoxColumn
        ' Column 1 of each grid is cast to a combo box column, so the designer must keep a combo
        ' box column at that position.
        Dim D As DataGridViewComboBoxColumn = DirectCast(dataGridViewRules.Columns(1), DataGridViewComboBoxColumn)
        D.Items.Add(ResourceStrings.LookupString(1961116757))
        D.Items.Add(ResourceStrings.LookupString(1961116738))

        A = DirectCast(DataGridViewAttributes.Columns(1), DataGridViewComboBoxColumn)
        A.Items.Add(ResourceStrings.LookupString(1961116721))
        A.Items.Add(ResourceStrings.LookupString(1961116707))
        A.Items.Add(ResourceStrings.LookupString(1961116693))

        Application.DoEvents()

        ' The calculation worker can be cancelled and reports progress. The export worker below
        ' reports progress but cannot be cancelled.
        _backgroundWorker.WorkerSupportsCancellation = True
        _backgroundWorker.WorkerReportsProgress = True

        AddHandler _backgroundWorker.DoWork, AddressOf GenerateRuleData
        AddHandler _backgroundWorker.ProgressChanged, AddressOf OnCalculationProgressChanged
        AddHandler _backgroundWorker.RunWorkerCompleted, AddressOf OnCalculationCompleted

        _exportWorker.WorkerSupportsCancellation = False
        _exportWorker.WorkerReportsProgress = True

        AddHandler _exportWorker.DoWork, AddressOf OnValidationDoWork
        AddHandler _exportWorker.ProgressChanged, AddressOf OnSaveProgressChanged
        AddHandler _exportWorker.RunWorkerCompleted, AddressOf OnValidationCompleted

        LeftSplitter.Visible = True

        'open the file in which the user double clicked on (but only if it is a valid one of course)
        If My.Application.CommandLineArgs.Count <> 1 Then
            CreateNewFile()
        Else
            If File.Exists(My.Application.CommandLineArgs(0)) = True Then
                OpenONEFile(My.Application.CommandLineArgs(0), True, True)
            Else
                MsgBox(ResourceStrings.LookupString(1961116674) & My.Application.CommandLineArgs(0) & ResourceStrings.LookupString(1961117680), MsgBoxStyle.Critical, ResourceStrings.LookupString(1961117663))
                CreateNewFile()
            End If
        End If
    End Sub

#Region "DataGridViewResult and Headers"

    ''' <summary>
    ''' Paints only header cells (RowIndex -1) from column 1 on, leaving column 0 to default
    ''' painting. Setting e.Handled stops the grid from drawing over the custom text.
    ''' </summary>
    Public Sub DataGridViewResultCellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex = -1 AndAlso e.ColumnIndex >= 1 Then
            e.PaintBackground(e.CellBounds, True)
            ' Moving the origin to the cell's bottom-left and rotating 270 degrees makes the text
            ' run upward from the bottom edge.
            e.Graphics.TranslateTransform(e.CellBounds.Left, e.CellBounds.Bottom)
            e.Graphics.RotateTransform(270)
            e.Graphics.DrawString(e.FormattedValue.ToString(), e.CellStyle.Font, Brushes.Black, 5, 5)
            Dim textSize As Size = TextRenderer.MeasureText(e.Value.ToString(), e.CellStyle.Font)
            ' The header row grows to the widest measured caption plus 5 pixels and never shrinks.
            ' For example, a 120-pixel caption in a 100-pixel header raises the height to 125.
            If ScrollGrid.ColumnHeadersHeight < textSize.Width Then
                ScrollGrid.ColumnHeadersHeight = textSize.Width + 5
            End If
            e.Graphics.ResetTransform()
            e.Handled = True

            ' When SetFilterPosition returns False, a new picker is created. Its Name is the
            ' column index, the same string passed to SetFilterPosition on later paints.
            If Not SetFilterPosition(e.ColumnIndex.ToString, e.CellBounds.Left + 3) Then
                Dim clsChangeFilter As New SwatchPicker

                clsChangeFilter.AddSelectionChanged(New SwatchPicker.SelectionChangedHandler(AddressOf ApplyFilters))

                clsChangeFilter.Parent = GetSplitContainer.Panel1
                clsChangeFilter.Top = 26
                clsChangeFilter.Left = e.CellBounds.Left + 3
                clsChangeFilter.Tag = ScrollGrid.Columns(e.ColumnIndex).Tag
                clsChangeFilter.Name = e.ColumnIndex.ToString
                clsChangeFilter.AutoSize = False
                clsChangeFilter.Show()
            End If

            ' For root-tagged columns, a borderless read-only text box above the headers shows the
            ' rule title. SetLabelPosition is keyed by the column Tag.
            If IsRootTag(ScrollGrid.Columns(e.ColumnIndex).Tag.ToString) Then
                If Not SetLabelPosition(ScrollGrid.Columns(e.ColumnIndex).Tag.ToString, e.CellBounds.Left + 3) Then
                    'Erzeugt tooltip und Textbox und bestückt diese mit den Daten
                    Dim strTooltip As String = String.Empty
                    Dim objtooltip As New ToolTip()
                    Dim TextBox As New TextBox()
                    With TextBox
                        .Parent = GetSplitContainer.Panel1
                        .Top = 82
                        .Height = 18
                        .Left = e.CellBounds.Left
                        .TextAlign = HorizontalAlignment.Center
                        .BorderStyle = BorderStyle.None
                        .Tag = ScrollGrid.Columns(e.ColumnIndex).Tag
                        ' The width is the page's value count times this cell's width, so with 3
                        ' values and 40-pixel cells the box spans 120 pixels across the page's
                        ' columns.
                        .Width = AppData.Pages(GetTagIndex(.Tag.ToString)).GetValueCount() * e.CellBounds.Width
                        .BackColor = ScrollGrid.Columns(e.ColumnIndex).HeaderCell.Style.BackColor
                        .ForeColor = Color.Black
                        .Name = e.ColumnIndex.ToString
                        .AutoSize = False
                        strTooltip = GetRuleTitle(ScrollGrid.Columns(e.ColumnIndex).Tag.ToString)
                        .Text = TruncateText(strTooltip, .Font, .Width)
                        .ReadOnly = True
                        .Cursor = Cursors.Default
                        ' The full title stays in the tooltip, even when the visible text is
                        ' truncated. A non-empty filter string is appended on a new line between
                        ' two looked-up strings.
                        If AppData.Pages(GetTagIndex(.Tag.ToString)).GetFilterString() <> String.Empty Then
                            strTooltip = String.Concat(strTooltip, Environment.NewLine, ResourceStrings.LookupString(1961127420), AppData.Pages(GetTagIndex(.Tag.ToString)).GetFilterString(), ResourceStrings.LookupString(1961127412))
                        End If
                        objtooltip.SetToolTip(TextBox, strTooltip)
                        .Show()
                    End With
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shortens text to fit txtWidth pixels by repeatedly scaling its length by the width ratio and
    ''' appending a suffix.
    ''' </summary>
    Private Shared Function TruncateText(ByVal StrTextAboveDataGrid As String, ByVal font As Font, ByVal txtWidth As Integer) As String
        'Textformatierung der Textfelder
        Dim XPathinTextboxwrite As String = StrTextAboveDataGrid
        Dim xpath As New TextBox
        Dim gr As Graphics = xpath.CreateGraphics()
        Dim stringWidthPixel As Integer = Convert.ToInt32(gr.MeasureString(XPathinTextboxwrite, font).Width)
        Dim ratio As Double = Convert.ToDouble(txtWidth) / stringWidthPixel
        Dim size As SizeF
        Dim i As Integer = 0
        ' Loops at most once per character of the input. Empty text measures 0 wide, so the ratio
        ' is not below 1 and the text is returned as is.
        Do While ratio < 1 And i < StrTextAboveDataGrid.Length
            ' For example, 40 characters measuring 200 pixels against a width of 100 give ratio
            ' 0.5, keeping round(40 × 0.5) − 3 = 17 characters before the suffix. The result is
            ' then measured again.
            XPathinTextboxwrite = XPathinTextboxwrite.Substring(0,
                                                                Math.Max(0, Convert.ToInt32(XPathinTextboxwrite.Length * ratio) -
                                                                3)) & ResourceStrings.LookupString(1961126563)
            size = gr.MeasureString(XPathinTextboxwrite, font)
            stringWidthPixel = Convert.ToInt32(size.Width)
            ratio = Convert.ToDouble(txtWidth) / stringWidthPixel
            i += 1
        Loop
        gr.Dispose()
        xpath.Dispose()
        Return XPathinTextboxwrite
    End Function

#End Region

End Class
