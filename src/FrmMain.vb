' Declares the designer side of the main window: the control fields that the generated setup code
' fills in, the disposal of its component container, and the form's working state. The constructor
' stores the current application domain, clears three combo box references and then calls
' InitializeComponent, so every designer control field stays Nothing until that call returns.
' Selection indexes, change and filter flags, field and value lists and two background workers are
' held as form-wide state that any member of the partial class can read and change. A shell32
' entry point is also declared so the form can raise shell change notifications.
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Data.SQLite
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports Microsoft.Win32


<Guid("716E8AE1-0584-4893-85F0-D3F23B7A9270")> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form's Dispose still runs if disposing the component
        ' container throws, so the window handle is released either way.
        Try
            ' Only a call with disposing True releases the managed components; with False, as
            ' during finalization, they are left alone because they may already be collected. A
            ' form whose designer created no components has _components Nothing and skips this
            ' step.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' The base call comes last, after owned components are released, and receives the same
            ' disposing flag.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Status strip with a status text label, a progress bar and further labels; like every control
    ''' field below, it is created and laid out by InitializeComponent.
    ''' </summary>
    Friend WithEvents statusStripMain As System.Windows.Forms.StatusStrip
    Friend WithEvents toolStripStatusLabelStatus As System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents toolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents toolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents toolStripStatusSpecInfo As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Main menu entries for project files, export, editing and help; WithEvents lets methods
    ''' declared with Handles attach to their Click events.
    ''' </summary>
    Friend WithEvents menuStripMain As System.Windows.Forms.MenuStrip
    Friend WithEvents dateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItemNewProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripMenuItemOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents speichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents speichernUnterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripComboBoxExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItemXML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItemXLS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripMenuItemButtonQuit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents klassenUndValueeLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Context menu offering an entry for adding rules.
    ''' </summary>
    Friend WithEvents contextMenuRules As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents toolStripMenuItemAddRules As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Nested split containers divide the window; tabControlDefinitions carries the rules,
    ''' attributes and result tab pages, each holding its own grid.
    ''' </summary>
    Friend WithEvents splitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents splitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents tabControlDefinitions As System.Windows.Forms.TabControl
    Friend WithEvents tabRules As System.Windows.Forms.TabPage
    Friend WithEvents splitContainerRules As System.Windows.Forms.SplitContainer
    Friend WithEvents dataGridViewRules2 As System.Windows.Forms.DataGridView
    Friend WithEvents tabResult As System.Windows.Forms.TabPage
    Friend WithEvents dataGridViewResult As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Main toolbar mirroring the new, open, save, save-as, undo and redo menu actions plus a table
    ''' generation button.
    ''' </summary>
    Friend WithEvents toolStripMainMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents toolStripButtonProjectNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButtonProjectOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripButtonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButtonSaveAs As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripButtonUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButtonRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripButtonGenerateTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents notifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents saveFileDialogONE As System.Windows.Forms.SaveFileDialog
    Friend WithEvents redoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents undoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents hilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Rule toolbar with add, delete and duplicate buttons; toolStripComboBoxRuleADD is a drop-down
    ''' button with AND and OR entries.
    ''' </summary>
    Friend WithEvents toolStripRules As System.Windows.Forms.ToolStrip
    Friend WithEvents toolStripButtonRuleAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButtonRuleDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripButtonRuleDuplicate As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents toolStripButtonRuleLineAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButtonRuleLineDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripLabelRuleName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents toolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents tabAttributes As System.Windows.Forms.TabPage
    Friend WithEvents splitContainerAttributes As System.Windows.Forms.SplitContainer
    Friend WithEvents toolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents toolStripButtonAddAttribute As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButtonDelAttribute As System.Windows.Forms.ToolStripButton
    Friend WithEvents dataGridViewRuleLines2 As System.Windows.Forms.DataGridView
    Friend WithEvents toolStripMenuItemInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bugzillaTestopiaGenerierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zetaTestfallManagerGenerierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Declared as a drop-down button despite the combo box name, so its entries are menu items
    ''' rather than list items.
    ''' </summary>
    Friend WithEvents toolStripComboBoxRuleADD As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents toolStripMenuItemADDAND As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItemADDOR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItemsAND As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItemsOR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripButtonHelp As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents nachUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripMenuItemExamples As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripButtonPasteValues As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButtonCopyValues As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripDropDownButtonCancel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents toolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ausschneidenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents kopierenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents EinfügenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripButtonAddTimestamp As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripButtonSelNewAttribute As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripButtonSelNewValue As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents toolStripSeparator24 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Path of the current project file; Nothing until assigned, since String fields have no other
    ''' default.
    ''' </summary>
    Dim _filePath As String
    Dim _rowBackColor As Color
    ''' <summary>
    ''' Counters start at 0 as Integer fields.
    ''' </summary>
    Dim _ruleCount As Integer
    Dim _lineCount As Integer
    Dim _currentRuleName As String
    ''' <summary>
    ''' Selection indexes start at -1, outside any zero-based row range, so no rule, line, value or
    ''' result row counts as selected when the form opens.
    ''' </summary>
    Dim _selectedRuleIndex As Integer = -1
    ''' <summary>
    ''' Flags start False: selection events are not suppressed, no export runs, nothing is changed,
    ''' filtered or waiting for a refresh.
    ''' </summary>
    Dim _suppressSelectionEvents As Boolean = False
    Dim _isExporting As Boolean = False
    Dim _hasChanges As Boolean = False
    Dim _isFiltered As Boolean = False
    ''' <summary>
    ''' -1 here likewise means no pending row; a valid row index is 0 or greater.
    ''' </summary>
    Dim _pendingRowIndex As Integer = -1
    Dim _selectedLineIndex As Integer = -1
    Dim _selectedValueIndex As Integer = -1
    Dim _selectedResultIndex As Integer = -1
    Dim _searchText As String
    Dim _isRefreshNeeded As Boolean = False

    ''' <summary>
    ''' Public lists, reachable from other classes, are created together with the form, so they are
    ''' empty rather than Nothing before first use.
    ''' </summary>
    Public listFields As New List(Of String)
    Public listValues As New List(Of Integer)
    ''' <summary>
    ''' Indexes of rows kept by a filter; empty while _isFiltered is False at startup.
    ''' </summary>
    Dim _filteredRowIndexes As New List(Of Integer)

    'ASYNC
    Dim _backgroundWorker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Both workers are built by field initializers, which VB runs inside New before its body, so
    ''' they already exist when InitializeComponent runs.
    ''' </summary>
    Dim _exportWorker As New System.ComponentModel.BackgroundWorker

#Region "ComboBoxes"
    ''' <summary>
    ''' Combo boxes declared WithEvents but not among the controls created in InitializeComponent.
    ''' </summary>
    Private WithEvents attributesComboBox As ComboBox
    Private WithEvents cbRules As ComboBox
    Private WithEvents cbRuleLines As ComboBox

#End Region

    ''' <summary>
    ''' DllImport on an empty Shared Sub routes each call to the native SHChangeNotify in shell32,
    ''' which tells the Windows shell that something it displays has changed; the empty body itself
    ''' is never executed.
    ''' </summary>
    <DllImport("shell32.dll")> Public Shared Sub SHChangeNotify(ByVal wEventId As Integer, ByVal uFlags As Integer, ByVal dwItem1 As Integer, ByVal dwItem2 As Integer)

    End Sub

    Public Sub New()

        ' domaene is set before InitializeComponent, so it already holds the current application
        ' domain while the controls are created.
        domaene = AppDomain.CurrentDomain

        ' Setting these WithEvents fields to Nothing, their default value, leaves their Handles
        ' methods detached until a ComboBox is assigned to them.
        attributesComboBox = Nothing
        cbRules = Nothing
        cbRuleLines = Nothing

        ' Dieser Aufruf ist vom Designer erforderlich.
        InitializeComponent()

    End Sub

End Class
