Imports System
Imports System.Collections.Generic

Public NotInheritable Class SourceSet

    Public Source As SourceKind
    Public Pages As New List(Of PageData)
    Public Entries As New List(Of NameValue)
    Public ClassRules As New List(Of ONE.ClassRules)
    Public ClassRuleLines As New List(Of ONE.ClassRuleLines)
    Public FolderPath As String
    Public Options As ExportOptions
    Public SelectedIndex As Integer = -1
    Public ParentIndex As Integer = -1
    Public AttributeIndex As Integer = -1
    Public ValueIndex As Integer = -1
    Public RuleIndex As Integer = -1
    Public RuleLineIndex As Integer = -1
    Public GroupIndex As Integer = -1
    Public EntryIndex As Integer = -1

    ''' <summary>
    ''' Captures the current global indexes, then copies only the parts of shared state that action
    ''' selects. Kinds without a case keep empty lists.
    ''' </summary>
    Public Sub New(ByVal action As SourceKind, Optional pRepSecIdx As String = "")

        ' GroupIndex takes Mode and EntryIndex takes Limit.
        AttributeIndex = CurrentIndex
        ValueIndex = AppData.ValueIndex
        RuleIndex = SecondIndex
        RuleLineIndex = AppData.RuleLineIndex
        GroupIndex = Mode
        EntryIndex = Limit
        Source = action

        'save global variables
        Select Case Source
            ' Pages and rules are cloned, so later edits to the globals do not reach the snapshot.
            Case SourceKind.Pages
                For ii = 0 To AppData.Pages.Count - 1
                    Pages.Add(CType(AppData.Pages(ii).Clone(), PageData))
                Next
                For ii = 0 To AppData.ClassRules.Count - 1
                    ClassRules.Add(CType(AppData.ClassRules(ii).DeepCopy(), ONE.ClassRules))
                Next
            Case SourceKind.Entries
                ' CurrentIndex must be a valid page index, because -1 makes the list indexer
                ' throw. Entries are added as GetValue returns them, with no Clone call.
                For ii = 0 To AppData.Pages(CurrentIndex).GetValueCount() - 1
                    Entries.Add(AppData.Pages(CurrentIndex).GetValue(ii))
                Next
                For ii = 0 To AppData.ClassRules.Count - 1
                    ClassRules.Add(CType(AppData.ClassRules(ii).DeepCopy(), ONE.ClassRules))
                Next
            Case SourceKind.Rules
                For ii = 0 To AppData.ClassRules.Count - 1
                    ClassRules.Add(CType(AppData.ClassRules(ii).DeepCopy(), ONE.ClassRules))
                Next
            Case SourceKind.RuleLines
                ' SecondIndex must name an existing rule.
                For ii = 0 To AppData.ClassRules(SecondIndex).GetNumberOfRuleLines() - 1
                    ClassRuleLines.Add(CType(AppData.ClassRules(SecondIndex).GetRuleLine(ii).Clone(), ONE.ClassRuleLines))
                Next
            Case SourceKind.Folder
                ' FolderPath is set only for Folder and stays Nothing otherwise.
                FolderPath = NotesText
        End Select
    End Sub
End Class
''' <summary>
''' The type of SourceSet.Options. No export reads or sets options yet, so it has no members.
''' </summary>
Public NotInheritable Class ExportOptions
End Class
