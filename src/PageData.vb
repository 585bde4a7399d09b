''' <summary>
''' An attribute: its name (Name), filter type (Level: 0 all combinations, 1 cycle, 2 random),
''' filter text (Username) and values (Permissions). The callers use several names for the same
''' member; each group below reads or writes one field.
''' </summary>
Partial Public NotInheritable Class PageData
    Implements ICloneable

    Private Name As String
    Private Username As String
    Private Level As Integer = 0
    Private Permissions As New List(Of NameValue)
    Private T1 As Integer = 0
    Public IsSelected As Boolean = False
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The values are cloned too, so an undo snapshot keeps its own copies.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim copy As PageData = CType(Me.MemberwiseClone(), PageData)
        copy.Permissions = New List(Of NameValue)
        For Each entry As NameValue In Me.Permissions
            copy.Permissions.Add(CType(entry.Clone(), NameValue))
        Next
        Return copy
    End Function

#Region "Name"

    Function GetName() As String
        Return Name
    End Function

    Sub SetName(ByVal newName As String)
        Name = newName
    End Sub

    Function GetHeading() As String
        Return Name
    End Function

    Sub SetHeading(ByVal heading As String)
        Name = heading
    End Sub

    Function SelectString() As String
        Return Name
    End Function

    Function myPropertyKey() As String
        Return Name
    End Function

    Function Title() As String
        Return Name
    End Function

    Function GetNTCD() As String
        Return Name
    End Function

#End Region

#Region "Filter type"

    Function GetFilterType() As Integer
        Return Level
    End Function

    Sub SetFilterType(ByVal filterType As Integer)
        Level = filterType
    End Sub

    Function GetDataType() As Integer
        Return Level
    End Function

    Sub SetDataType(ByVal dataType As Integer)
        Level = dataType
    End Sub

    Function GetCoding() As Integer
        Return Level
    End Function

    Sub SetCoding(ByVal coding As Integer)
        Level = coding
    End Sub

    Function GetKind() As Integer
        Return Level
    End Function

#End Region

#Region "Filter text"

    Function GetFilterString() As String
        Return Username
    End Function

    Sub SetFilterString(ByVal filterString As String)
        Username = filterString
    End Sub

    Function GetDefaultText() As String
        Return Username
    End Function

    Sub SetDefaultText(ByVal defaultText As String)
        Username = defaultText
    End Sub

    Function GetAddOrder() As String
        Return Username
    End Function

    Sub SetAddOrder(ByVal addOrder As String)
        Username = addOrder
    End Sub

    Function GetComment() As String
        Return Username
    End Function

    Function ay() As String
        Return Username
    End Function

#End Region

#Region "Value count"

    Function GetValueCount() As Integer
        Return Permissions.Count
    End Function

    Function GetLineCount() As Integer
        Return Permissions.Count
    End Function

    Function GetDropdownCount() As Integer
        Return Permissions.Count
    End Function

    Function GetCellCount() As Integer
        Return Permissions.Count
    End Function

    Function aspectLineCount() As Integer
        Return Permissions.Count
    End Function

    Function LineCount() As Integer
        Return Permissions.Count
    End Function

    Function CountAttributeLinesofColumn() As Integer
        Return Permissions.Count
    End Function

    Function GetNumberOfEntries() As Integer
        Return Permissions.Count
    End Function

    Function SubstepCount() As Integer
        Return Permissions.Count
    End Function

    Function GetLetterCount() As Integer
        Return Permissions.Count
    End Function

    Function we() As Integer
        Return Permissions.Count
    End Function

#End Region

#Region "Value at an index"

    Function GetValue(ByVal index As Integer) As NameValue
        Return Permissions(index)
    End Function

    Function GetLine(ByVal index As Integer) As NameValue
        Return Permissions(index)
    End Function

    Function GetDropdown(ByVal index As Integer) As NameValue
        Return Permissions(index)
    End Function

    Function GetEntry(ByVal index As Integer) As NameValue
        Return Permissions(index)
    End Function

    Function GetRuleLineAt(ByVal index As Integer) As NameValue
        Return Permissions(index)
    End Function

    Function aspectLine(ByVal index As Integer) As NameValue
        Return Permissions(index)
    End Function

    Function GetAttribute(ByVal index As Integer) As NameValue
        Return Permissions(index)
    End Function

    Function SubHeader(ByVal index As Integer) As NameValue
        Return Permissions(index)
    End Function

    Function GetLetterRecod(ByVal index As Integer) As NameValue
        Return Permissions(index)
    End Function

    Function AttributeLine(ByVal index As Integer) As NameValue
        Return Permissions(index)
    End Function

    ''' <summary>
    ''' Index of the value with that name, -1 if the attribute has none of that name.
    ''' </summary>
    Function getAspectLineIndex(ByVal valueName As String) As Integer
        Return Permissions.FindIndex(Function(entry) entry.Key = valueName)
    End Function

#End Region

#Region "Changing the values"

    Sub AddValue(ByVal newValue As NameValue)
        Permissions.Add(newValue)
    End Sub

    Sub AddDropdown(ByVal newValue As NameValue)
        Permissions.Add(newValue)
    End Sub

    Sub AddRuleLine(ByVal newValue As NameValue)
        Permissions.Add(newValue)
    End Sub

    Sub SetValue(ByVal index As Integer, ByVal newValue As NameValue)
        Permissions(index) = newValue
    End Sub

    Sub RemoveValue(ByVal index As Integer)
        Permissions.RemoveAt(index)
    End Sub

    Sub SetLines(ByVal values() As NameValue)
        Permissions = New List(Of NameValue)(values)
    End Sub

#End Region

End Class
