Imports System.Timers
Imports System.Collections.Generic
Imports Microsoft.VisualBasic
Imports System.Data.SQLite

Partial Public Module AppData
    Public IsInitialized As Boolean = False
    ''' <summary>
    ''' One shared instance avoids time-seeded instances created close together repeating the same
    ''' sequence.
    ''' </summary>
    Public RandomSource As Random = New Random()
    Public Pages As List(Of PageData) = New List(Of PageData)
    Public CurrentPage As PageData
    Public Position As Integer = 0
    Public PageOrder As Integer()
    Public PageRanks As Integer()
    Public Offset As Integer = 0
    Public Mode As Integer = 0
    Public Width As Integer = 0
    Public Height As Integer
    Public Depth As Integer = 0
    Public Limit As Integer = 0
    Public Level As Integer = 0
    Public IsPaused As Boolean = False
    Public IsDebug As Boolean = False
    Public [Step] As Integer = 1
    Public DelayMs As Integer = 1000
    Public IntervalMs As Integer = 1000
    Public Name As String = String.Empty
    Public DataFolder As String = String.Empty
    ''' <summary>
    ''' A value of -1 means nothing is selected. SourceSet copies these indexes when it is
    ''' constructed.
    ''' </summary>
    Public CurrentIndex As Integer = -1
    Public Label As String = String.Empty
    Public FirstIndex As Integer = -1
    Public SecondIndex As Integer = -1
    Public Note As String = String.Empty
    Public LastIndex As Integer = -1
    Public Buffers As ArrayList()
    Public Lines As String()
    ''' <summary>
    ''' ReadOnly fixes only the reference. The rules inside can still change, which is why snapshots
    ''' take deep copies.
    ''' </summary>
    Public ReadOnly ClassRules As List(Of ONE.ClassRules) = New List(Of ONE.ClassRules)
    ''' <summary>
    ''' Elapsed fires on a thread pool thread, not the UI thread.
    ''' </summary>
    Friend WithEvents MyTimer As System.Timers.Timer = New System.Timers.Timer()
    Public ServerUrl As String
    Public UserName As String
    Public Token As String
    Public Database As SQLiteConnection
    Public BackupPath As String
    Public LogPath As String
    Public TempPath As String
    Public IsOnline As Boolean = False
    Public IsReady As Boolean = False
    Public IsDirty As Boolean = False
    ''' <summary>
    ''' Both lists hold SourceSet snapshots.
    ''' </summary>
    Public Jobs As List(Of SourceSet) = New List(Of SourceSet)
    Public PendingJobs As List(Of SourceSet) = New List(Of SourceSet)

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
