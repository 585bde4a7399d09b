''' <summary>
''' An attribute: its name, filter type (0 all combinations, 1 cycle, 2 random), filter text and
''' values.
''' </summary>
Partial Public NotInheritable Class PageData
    Implements ICloneable

    Private Name As String
    Private FilterString As String
    Private FilterType As Integer = 0
    Private Values As New List(Of NameValue)
    Private T1 As Integer = 0
    Public IsSelected As Boolean = False
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The values are cloned too, so an undo snapshot keeps its own copies.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim copy As PageData = CType(Me.MemberwiseClone(), PageData)
        copy.Values = New List(Of NameValue)
        For Each entry As NameValue In Me.Values
            copy.Values.Add(CType(entry.Clone(), NameValue))
        Next
        Return copy
    End Function

    Function GetName() As String
        Return Name
    End Function

    Sub SetName(ByVal newName As String)
        Name = newName
    End Sub

    Function GetFilterType() As Integer
        Return FilterType
    End Function

    Sub SetFilterType(ByVal newFilterType As Integer)
        FilterType = newFilterType
    End Sub

    Function GetFilterString() As String
        Return FilterString
    End Function

    Sub SetFilterString(ByVal newFilterString As String)
        FilterString = newFilterString
    End Sub

    Function GetValueCount() As Integer
        Return Values.Count
    End Function

    Function GetValue(ByVal index As Integer) As NameValue
        Return Values(index)
    End Function

    ''' <summary>
    ''' Index of the value with that name, -1 if the attribute has none of that name.
    ''' </summary>
    Function GetValueIndex(ByVal valueName As String) As Integer
        Return Values.FindIndex(Function(entry) entry.Key = valueName)
    End Function

    Sub AddValue(ByVal newValue As NameValue)
        Values.Add(newValue)
    End Sub

    Sub SetValue(ByVal index As Integer, ByVal newValue As NameValue)
        Values(index) = newValue
    End Sub

    Sub RemoveValue(ByVal index As Integer)
        Values.RemoveAt(index)
    End Sub

    Sub SetValues(ByVal newValues() As NameValue)
        Values = New List(Of NameValue)(newValues)
    End Sub

End Class
