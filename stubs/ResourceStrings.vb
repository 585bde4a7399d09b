''' <summary>
''' Stand-in for the program's hidden string table, whose texts are not part of this source. Every
''' key gives its own number as text (key 1961117119 gives "1961117119"), so equal keys stay equal
''' and different keys stay apart; no text of the original is restored.
''' </summary>
Public NotInheritable Class ResourceStrings

    Public Shared Function LookupString(ByVal key As Integer) As String
        Return key.ToString()
    End Function

End Class
