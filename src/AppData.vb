' Holds the program's shared state as module-level fields: the page list and selection indices,
' the rule list, project and database settings, and the undo and redo lists of SourceSet
' snapshots. A SourceSet constructor reads CurrentIndex, ValueIndex, SecondIndex, RuleLineIndex,
' Mode, Limit, Pages, ClassRules and NotesText as it runs, so these must describe the current
' selection before a snapshot is taken.
Imports System.Timers
Imports System.Collections.Generic
Imports Microsoft.VisualBasic
Imports System.Data.SQLite

Partial Public Module AppData
    Public IsInitialized As Boolean = False
    Public RandomSource As Random = New Random()
    Public Pages As List(Of PageData) = New List(Of PageData)
    Public CurrentPage As PageData
    Public Position As Integer = 0
    Public PageOrder As Integer()
    Public PageRanks As Integer()
    Public Offset As Integer = 0
    ''' <summary>
    ''' Mode and Limit are saved in every snapshot, as GroupIndex and EntryIndex.
    ''' </summary>
    Public Mode As Integer = 0
    Public Width As Integer = 0
    Public DefinedCount As Integer
    Public ValueCount As Integer = 0
    Public Limit As Integer = 0
    Public Level As Integer = 0
    Public IsResultUpToDate As Boolean = False
    Public IsDebug As Boolean = False
    Public PageStart As Integer = 1
    Public PageSize As Integer = 1000
    Public IntervalMs As Integer = 1000
    Public ResultQuery As String = String.Empty
    ''' <summary>
    ''' Copied as FolderPath when a Folder snapshot is taken.
    ''' </summary>
    Public NotesText As String = String.Empty
    ''' <summary>
    ''' -1 means no page is selected; an Entries snapshot indexes Pages with this value, so it must
    ''' then lie between 0 and Pages.Count - 1.
    ''' </summary>
    Public CurrentIndex As Integer = -1
    Public AttributeName As String = String.Empty
    Public ValueIndex As Integer = -1
    ''' <summary>
    ''' Used as the rule index into ClassRules; a RuleLines snapshot reads that rule's lines, so it
    ''' must then be a valid index.
    ''' </summary>
    Public SecondIndex As Integer = -1
    Public RuleName As String = String.Empty
    Public RuleLineIndex As Integer = -1
    Public Buffers As ArrayList()
    Public Lines As String()
    ''' <summary>
    ''' ReadOnly fixes only the list reference, so its items can still change; snapshots store the
    ''' results of DeepCopy, not this list.
    ''' </summary>
    Public ReadOnly ClassRules As List(Of ONE.ClassRules) = New List(Of ONE.ClassRules)
    Friend WithEvents MyTimer As System.Timers.Timer = New System.Timers.Timer()
    Public ProjectName As String
    Public UserName As String
    Public ProjectPath As String
    Public Database As SQLiteConnection
    Public WorkingFileName As String
    Public WorkingFilePrefix As String
    Public TempPath As String
    Public IsModified As Boolean = False
    Public IsBusy As Boolean = False
    Public IsResetting As Boolean = False
    Public UndoSnapshots As List(Of SourceSet) = New List(Of SourceSet)
    Public RedoSnapshots As List(Of SourceSet) = New List(Of SourceSet)

    Partial Public NotInheritable Class NameValue
        Implements ICloneable

        Public Key As String
        Public Value As String

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Both fields are strings, so a memberwise copy is a full copy.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me.MemberwiseClone()
        End Function
    End Class

    ''' <summary>
    ''' What an undo or redo snapshot (SourceSet) holds. The second names of each member are the
    ''' names the callers use for the same kind.
    ''' </summary>
    Public Enum SourceKind
        Pages
        Entries
        Rules
        RuleLines
        Folder
        ''' <summary>
        ''' An alias has its target's value, so SourceKind.iModifyValues equals SourceKind.Entries
        ''' and takes the same Case branch in SourceSet.
        ''' </summary>
        propertiesAttributes = Pages
        iModifyAttributes = Pages
        PressCreateNewRuleKey = Pages
        propertyValue = Entries
        iModifyValues = Entries
        AddingLine = Entries
        ruleAttributes = Rules
        iModifyRuleSets = Rules
        transformation = RuleLines
        LINES = RuleLines
        SplittingRuleLine = RuleLines
        documentName = Folder
        TextChangesInSelectedRule = Folder
    End Enum

    Public Enum HistoryDirection
        Undo
        Redo
        doUNDO = Undo
    End Enum
End Module
