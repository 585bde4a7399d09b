''' <summary>
''' Models a rule as an ordered list of condition lines, each holding an open bracket, attribute
''' name, compare operator, value, closed bracket and and/or joiner as strings. Lines come from
''' DataGridView rows, reading cells 0 to 5 in that order, or from copies of other line objects, and
''' each add stamps a LineID equal to the new running count. ClassRules keeps that count in a field
''' beside the list and changes both together. DeepCopy clones each line so a copy shares no line
''' objects with its source.
''' </summary>
<Serializable()> Public NotInheritable Class ClassRuleLines
    Implements System.ICloneable

    Private myOpenBracket As String
    Private myClosedBracket As String
    Private myLineID As Integer
    Private myAttributeName As String
    Private myValueName As String
    Private myCompareOP As String
    Private myAndOrOP As String

    Function GetOpenBracket() As String
        Return myOpenBracket
    End Function

    Function GetClosedBracket() As String
        Return myClosedBracket
    End Function

    Function GetLineId() As Integer
        Return myLineID
    End Function

    Function GetAttributeName() As String
        Return myAttributeName
    End Function

    Function GetValueName() As String
        Return myValueName
    End Function

    Function GetCompareOp() As String
        Return myCompareOP
    End Function

    Function GetAndOrOp() As String
        Return myAndOrOP
    End Function

    Sub SetOpenBracket(ByVal openBracket As String)
        myOpenBracket = openBracket
    End Sub

    Sub SetClosedBracket(ByVal close As String)
        myClosedBracket = close
    End Sub

    Sub SetLineId(ByVal lineID As Integer)
        myLineID = lineID
    End Sub

    Sub SetAttributeName(ByVal attrname As String)
        myAttributeName = attrname
    End Sub

    Sub SetValueName(ByVal valuename As String)
        myValueName = valuename
    End Sub

    Sub SetCompareOp(ByVal compOP As String)
        myCompareOP = compOP
    End Sub

    Sub SetAndOrOp(ByVal AndOrOP As String)
        myAndOrOP = AndOrOP
    End Sub

    ''' <summary>
    ''' MemberwiseClone gives a full copy here, because the fields are only strings and an integer
    ''' and strings cannot be changed in place.
    ''' </summary>
    Function Clone() As Object Implements System.ICloneable.Clone

        Return Me.MemberwiseClone()

    End Function

End Class

<Serializable()> Public NotInheritable Class ClassRules

    Private myAction As Integer
    Private myInformation As String
    Private myRuleName As String
    ''' <summary>
    ''' GetRuleLine indexes this list from zero, while stored LineIDs start at one.
    ''' </summary>
    Private myRuleLines As New List(Of ClassRuleLines)
    ''' <summary>
    ''' Mirrors myRuleLines.Count; every method that changes the list adjusts this in step.
    ''' </summary>
    Private myNumberOfRuleLines As Integer = 0

    ''' <summary>
    ''' Builds the copy field by field and clones each line, so editing the copy's lines leaves the
    ''' original's untouched; the result is typed Object, so callers cast it back.
    ''' </summary>
    Function DeepCopy() As Object

        Dim objRet As Object
        Dim newRules As ClassRules

        objRet = Nothing

        Try
            newRules = New ClassRules
            newRules.myAction = Me.myAction
            newRules.myInformation = Me.myInformation
            newRules.myRuleName = Me.myRuleName
            For Each tmp As ClassRuleLines In Me.myRuleLines
                newRules.myRuleLines.Add(CType(tmp.Clone(), ClassRuleLines))
            Next
            newRules.myNumberOfRuleLines = Me.myNumberOfRuleLines
            objRet = newRules

        Catch ex As Exception
            Throw ex
        End Try

        Return objRet

    End Function


    ''' <summary>
    ''' Returns the stored line itself, so calling its setters changes this rule directly.
    ''' </summary>
    Function GetRuleLine(ByVal index As Integer) As ClassRuleLines
        Return myRuleLines.Item(index)
    End Function

    Function GetAction() As Integer
        Return myAction
    End Function

    Function GetInformation() As String
        Return myInformation
    End Function

    Function GetRuleName() As String
        Return myRuleName
    End Function

    Function GetNumberOfRuleLines() As Integer
        Return myNumberOfRuleLines
    End Function

    Sub SetAction(ActionID As Integer)
        myAction = ActionID
    End Sub

    Sub SetInformation(ByVal Info As String)
        myInformation = Info
    End Sub

    Sub SetRuleName(ByVal ruleName As String)
        myRuleName = ruleName
    End Sub

    ''' <summary>
    ''' Each of cells 0 to 5 must hold a value, since every one is read with ToString; the ID is the
    ''' count after incrementing, so the first line gets 1.
    ''' </summary>
    Sub AddRuleLineFromRow(ByVal newLine As DataGridViewRow)

        myNumberOfRuleLines = myNumberOfRuleLines + 1

        With Me.myRuleLines
            Dim newRuleLine = New ClassRuleLines
            With newRuleLine

                .SetLineId(myNumberOfRuleLines)

                .SetOpenBracket(newLine.Cells(0).Value.ToString)
                .SetAttributeName(newLine.Cells(1).Value.ToString)
                .SetCompareOp(newLine.Cells(2).Value.ToString)
                .SetValueName(newLine.Cells(3).Value.ToString)

                .SetClosedBracket(newLine.Cells(4).Value.ToString)
                .SetAndOrOp(newLine.Cells(5).Value.ToString)
            End With

            .Add(newRuleLine)
        End With

    End Sub

    ''' <summary>
    ''' Copies the fields into a fresh line rather than storing newLine, so the caller's object
    ''' stays separate; its LineID is ignored and replaced by the new count.
    ''' </summary>
    Sub AddRuleLine(ByVal newLine As ClassRuleLines)

        myNumberOfRuleLines = myNumberOfRuleLines + 1

        With Me.myRuleLines
            Dim newRuleLine = New ClassRuleLines
            With newRuleLine

                .SetLineId(myNumberOfRuleLines)

                .SetOpenBracket(newLine.GetOpenBracket)
                .SetAttributeName(newLine.GetAttributeName)
                .SetCompareOp(newLine.GetCompareOp)
                .SetValueName(newLine.GetValueName)

                .SetClosedBracket(newLine.GetClosedBracket)
                .SetAndOrOp(newLine.GetAndOrOp)
            End With
            .Add(newRuleLine)
        End With

    End Sub

    ''' <summary>
    ''' LineID is used as a zero-based list position here, not as the one-based stored ID.
    ''' </summary>
    Sub RemoveRuleLine(ByVal LineID As Integer)

        ' When the last line goes and another remains, the line before it becomes last, so its
        ' joiner is cleared. Example: with 3 lines, removing position 2 empties the joiner at
        ' position 1, the count drops to 2 and the renumbering loop runs from 2 to 1, so not at
        ' all.
        If LineID = Me.myNumberOfRuleLines - 1 And Me.myNumberOfRuleLines > 1 Then

            Me.myRuleLines.Item(Me.myNumberOfRuleLines - 2).SetAndOrOp(String.Empty)
        End If

        Me.myNumberOfRuleLines = Me.myNumberOfRuleLines - 1

        Me.myRuleLines.RemoveAt(LineID)

        ' The lines after the removed one move up, so their IDs stay 1 to the count.
        For index As Integer = LineID To Me.myNumberOfRuleLines - 1
            Me.myRuleLines.Item(index).SetLineId(index + 1)
        Next

    End Sub

    Sub ClearRuleLines()
        Me.myRuleLines.Clear()

        Me.myNumberOfRuleLines = 0

    End Sub

    ''' <summary>
    ''' Replaces all lines with copies of lineColl, renumbered 1 upward whatever IDs they carried.
    ''' </summary>
    Sub SetRuleLines(ByVal lineColl() As ClassRuleLines)

        Call Me.ClearRuleLines()

        For Each tmp As ClassRuleLines In lineColl
            Me.AddRuleLine(tmp)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the lines from every grid row in row order; as in AddRuleLineFromRow, each row
    ''' needs values in cells 0 to 5.
    ''' </summary>
    Sub LoadFromGrid(ByVal DGV As DataGridView)

        Me.myNumberOfRuleLines = 0
        myRuleLines.Clear()

        For Each tmpRow As DataGridViewRow In DGV.Rows

            myNumberOfRuleLines = myNumberOfRuleLines + 1

            With myRuleLines
                Dim newRuleLine = New ClassRuleLines
                With newRuleLine
                    .SetLineId(Me.myNumberOfRuleLines)
                    .SetOpenBracket(tmpRow.Cells(0).Value.ToString)
                    .SetAttributeName(tmpRow.Cells(1).Value.ToString)
                    .SetCompareOp(tmpRow.Cells(2).Value.ToString)
                    .SetValueName(tmpRow.Cells(3).Value.ToString)
                    .SetClosedBracket(tmpRow.Cells(4).Value.ToString)
                    .SetAndOrOp(tmpRow.Cells(5).Value.ToString)
                End With
                .Add(newRuleLine)
            End With

        Next

    End Sub

End Class
