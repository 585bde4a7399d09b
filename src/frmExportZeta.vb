Imports System.IO
Imports System.Data.SQLite

Public Class frmExportZeta

    Private _FileName As String

    Private Sub FileSelectButton_Click(sender As System.Object, e As System.EventArgs) Handles FileSelectButton.Click
        Dim _DLG As New SaveFileDialog
        _DLG.Filter = "TXT File(*.txt)|*.txt"
        _DLG.Title = "Save Text Format File..."
        _DLG.DefaultExt = ".txt"

        Dim Result As SaveFileDialog = _DLG
        Result.ShowDialog()
        ' A cancelled dialog leaves FileName empty, which keeps Export disabled.
        If Not Result.FileName = String.Empty Then
            _FileName = Result.FileName
            FileNameTextBox.Text = _FileName
            OkButton.Enabled = True
        Else
            OkButton.Enabled = False
        End If
    End Sub

    Private Sub OkButton_Click(sender As System.Object, e As System.EventArgs) Handles OkButton.Click
        Dim _FI As New IO.FileInfo(_FileName)
        Dim _ZetaAdapter As New SQLiteDataAdapter
        Dim _ZetaCMD As SQLiteCommand

        Dim _DT As New DataTable

        Dim _SplitCnt As Integer = 0
        Dim _SplitNth As Integer = 0
        Dim _LetterList As New List(Of SourceColumn)
        Dim _ScoreList As New List(Of ColumnComment)
        ' The file is opened for overwrite before the Try, so choosing Export empties any existing
        ' file at once.
        Dim _StrWriter As New StreamWriter(_FileName, False)
        Dim _Line As String
        Dim _GetDate As String = DateTime.Now.ToString("yyyy-MM-dd")
        Dim _LessonNumber As String
        Dim _CharAfterLessonNumber As String
        Dim _QTT As Char = ControlChars.Quote
        Dim _LetterCodeName As String = String.Empty
        Dim _Reader As SQLiteDataReader = Nothing

        Try
            Application.UseWaitCursor = True
            ' Value is set from the row count every 100 rows and stays at AppData.Width once the
            ' count passes it.
            ExportProgressBar.Maximum = AppData.Width
            ExportProgressBar.Visible = True

            '- 음표 수식일 경우 음표 수식에서 사용되는 문자들을 리스트에 일괄 추가
            '- 한개 노트 안에 포함된 레슨 수와 몇 번째 레슨에 속한 노트인지를 구하기 위해
            '  음표 수식 길이만큼 수량이 추가됨.
            For i As Integer = 0 To AppData.Pages.Count - 1
                For j As Integer = 0 To AppData.Pages(i).GetValueCount - 1
                    ' One entry per letter record, page by page; this order must match the letter
                    ' column order of the query.
                    _LetterList.Add(New SourceColumn With {.TableName = AppData.Pages(i).GetName, .ColumnName = AppData.Pages(i).GetValue(j).Key})
                Next
            Next

            '- 음자리표 수식 역시 리스트 추가
            For i As Integer = 0 To AppData.ClassRules.Count - 1
                ' An empty score name gives an empty comment; otherwise the name is wrapped as
                ' $TX:name$.
                If AppData.ClassRules(i).GetInformation = String.Empty Then _LetterCodeName = String.Empty Else _LetterCodeName = "$TX:" & AppData.ClassRules(i).GetInformation & "$"
                _ScoreList.Add(New ColumnComment With {.ColumnName = AppData.ClassRules(i).GetRuleName, .CommentText = _LetterCodeName})
            Next
            ' This blank entry adds one more score column to the read range; a "-" there writes
            ' "->" with no name.
            _ScoreList.Add(New ColumnComment With {.ColumnName = "", .CommentText = ""})

            '- Zeta Dictionary source SQLite 에 접속할 수 있도록 SQL 문을 설정한다.
            _ZetaCMD = New SQLiteCommand(AppData.Database)
            If AppData.IsDebug Then
                MsgBox("하나의 노트 안에 포함된 레슨들을 분리하게 됩니다. 레슨 개수가 1보다 크다면 파일 목록에서 '_LEC_XX' 가 파일 이름 뒤에 차례대로 붙은 파일이 생성됩니다.", vbInformation, "notice")
                ' The debug filter is added to AppData.ResultQuery as text, so that statement must end
                ' where an "and" condition can follow.
                _ZetaCMD.CommandText = AppData.ResultQuery & " and nt_LEC_HEADER = 0"
            Else
                _ZetaCMD.CommandText = AppData.ResultQuery
            End If

            '- 결과 값을 읽어온다.
            _Reader = _ZetaCMD.ExecuteReader

            '- 텍스트 파일에 헤더를 기록한다.
            _StrWriter.WriteLine("#TEXT FORMATTED ONE NOTE FILE")

            '- 결과 값의 라인수만큼 루프를 수행한다.
            While _Reader.Read

                '- 100 라인마다 프로그레스 바의 값을 갱신한다.
                If _SplitCnt Mod 100 = 0 Then ExportProgressBar.Value = Math.Min(_SplitCnt, ExportProgressBar.Maximum)

                '- 라인마다 번호를 증가 시킨다. 1씩 증가된다. 
                _SplitCnt += 1


                '- 조회된 데이터 중 첫번째 칼럼, 즉 노트 코드 값을 받아온다.
                _LessonNumber = _Reader.Item(0).ToString

                '- 한개의 노트(수식)은 아래 칼럼을 모두 포함하고 있다.
                '- 아래와 같은 순서로 라인을 입력한다.
                _StrWriter.WriteLine("<Note>")
                ' With lesson 12 this writes "<NT:"12>, the quoted tag followed by the value.
                _StrWriter.WriteLine("" & _QTT & "<NT:" & _QTT & "" & _LessonNumber & ">")
                _StrWriter.WriteLine("" & _QTT & "<CO:" & _QTT & "" & _LessonNumber & ">")
                _StrWriter.WriteLine("" & _QTT & "<CD:" & _QTT & "" & _LessonNumber & ">" & AppData.ProjectPath & "")
                _StrWriter.WriteLine("" & _QTT & "<DF:" & _QTT & ">")
                _StrWriter.WriteLine("" & _QTT & "<LD:" & _QTT & "" & _GetDate & ">")
                _StrWriter.WriteLine("" & _QTT & "<DT:" & _QTT & ">")

                _CharAfterLessonNumber = "<DT:"

                '- 음자리표 수식을 추가한다.
                For i As Integer = _LetterList.Count + 1 To _LetterList.Count + _ScoreList.Count
                    ' Column 0 holds the lesson number, columns 1 to the letter count hold letter
                    ' marks, and score columns follow, so with 3 letters and 2 score entries score
                    ' columns 4 and 5 map to _ScoreList(0) and (1). The query must return at least
                    ' that many columns.
                    If _Reader.Item(i).ToString = "-" Then
                        _CharAfterLessonNumber &= _ScoreList(i - 1 - _LetterList.Count).ColumnName & "-" & _ScoreList(i - 1 - _LetterList.Count).CommentText & ">"
                    End If
                Next
                _CharAfterLessonNumber &= "~"
                _StrWriter.WriteLine(_CharAfterLessonNumber)

                '- Letter Code 만큼 반복한다.
                _StrWriter.WriteLine("" & _QTT & "<DT:" & _QTT & ">")
                _Line = "<DT:"
                ' A cell equal to "-" marks the letter as used; any other value leaves it out of
                ' the line.
                For i As Integer = 1 To _LetterList.Count
                    If _Reader.Item(i).ToString = "-" Then
                        _Line &= _LetterList(i - 1).TableName & "-" & _LetterList(i - 1).ColumnName & ">"
                    End If
                Next
                _Line &= "~"
                _StrWriter.WriteLine(_Line)
                _StrWriter.WriteLine(">")
            End While
            _StrWriter.WriteLine("</Note>")

            '- SQLite Reader 를 닫는다.
            _Reader.Close()

            '- 텍스트 파일을 닫는다.
            _StrWriter.Close()

            Application.UseWaitCursor = False
            ExportProgressBar.Visible = False

            MsgBox("내보내기가 성공적으로 완료되었습니다.", MsgBoxStyle.OkOnly, "성공")
            Me.Close()
        Catch ex As Exception
            Application.UseWaitCursor = False
            ExportProgressBar.Visible = False
            If _Reader IsNot Nothing Then _Reader.Close()
            _StrWriter.Close()
            MsgBox("문제가 발생하였습니다." & Environment.NewLine & ex.Message & Environment.NewLine & "지속될 경우 개발자에게 문의 바랍니다.", MsgBoxStyle.Exclamation, "problem")
            Me.Close()
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Structure SourceColumn
        Dim TableName As String
        Dim ColumnName As String
    End Structure
    Private Structure ColumnComment
        Dim ColumnName As String
        Dim CommentText As String
    End Structure
End Class
