' Exports every row of the application's result query to a CSV file, one line per test case. The
' save dialog picks the target file and enables OK. OK then flattens the pages' values and the
' class rules into two ordered header lists and runs the query on the shared SQLite connection.
' For each row, the row's "Yes" columns become a detail text and a main text. The order of the two
' lists must match the query's columns: column 0 is the ID, then one column per page value, then
' one per class rule, then the tester.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports System.Collections.Generic
Imports System.IO

Public Class frmExportBugzilla

#Region "Variables"

    ''' <summary>
    ''' The file dialog sets this and enables OK at the same time, and btnOK_Click opens it for
    ''' writing.
    ''' </summary>
    Private pstr_FileName As String

#End Region

#Region "Finished Loading File Name Dialog"

    Private Sub btnFileSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFileSelect.Click
        Dim l_FileInfo As SaveFileDialog
        Dim l_Dialog As New SaveFileDialog

        l_Dialog.Filter = "Comma Separated Files (*.csv)|*.csv"
        l_Dialog.Title = "Export For Import into Bugzilla..."
        l_Dialog.DefaultExt = "csv"

        l_FileInfo = l_Dialog

        l_FileInfo.ShowDialog()

        ' An empty name from a cancelled dialog disables OK, but the earlier path stays in the
        ' field and the text box until a file is picked again.
        If l_FileInfo.FileName <> String.Empty Then
            pstr_FileName = l_FileInfo.FileName
            txtFileName.Text = pstr_FileName
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If
    End Sub

#End Region

#Region "Finished Creating File"

    ''' <summary>
    ''' Reads the dialog fields, builds both header lists, then streams query rows straight to the
    ''' file, holding only one row's text at a time.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Application.UseWaitCursor = True

        Dim l_FileInfo As New FileInfo(pstr_FileName)
        Dim l_Adapter As New SQLiteDataAdapter
        Dim l_Command As SQLiteCommand
        Dim l_Reader As SQLiteDataReader
        Dim l_DataTable As New DataTable
        Dim l_Count As Int32 = 0

        Dim l_List_DetailHeader As New List(Of ExportColumn)
        Dim l_List_MainHeader As New List(Of ExportParameter)

        Dim l_ID As String
        Dim l_Title As String
        Dim l_Tester As String
        Dim l_Product As String
        Dim l_Priority As String
        Dim l_Status As String
        Dim l_Category As String
        ' Taken once, so every row gets the same creation date, formatted as day, full month name
        ' and four-digit year.
        Dim l_Created As String = Date.Now.ToString("d MMMM yyyy")
        Dim l_Quote As Char = Chr(34)

        Dim l_Count_Detail As Integer
        Dim l_Count_Total As Integer = 0
        Dim l_Count_Main As Integer

        Dim l_Write As StreamWriter

        Dim l_Detail As String
        Dim l_Main As String

        Dim str_Temp_Main As String = String.Empty

        ' False overwrites an existing file instead of appending to it.
        l_Write = New StreamWriter(pstr_FileName, False)

        l_Product = txtProduct.Text
        l_Priority = txtPriority.Text
        l_Status = txtCaseStatus.Text
        l_Category = txtCategory.Text
        l_Tester = txtDefaultTester.Text

        'Load a list containing the Subheaders for each Test
        For l_Count_Detail = 0 To AppData.Pages.Count - 1
            ' Entries are added page by page and value by value, and this order fixes which query
            ' column each entry stands for, starting at column 1.
            For l_Count_Main = 0 To AppData.Pages(l_Count_Detail).GetValueCount - 1

                With l_List_DetailHeader
                    Dim l_SubHeader As New ExportColumn
                    l_SubHeader.ColumnName = AppData.Pages(l_Count_Detail).GetName
                    l_SubHeader.ColumnValue = AppData.Pages(l_Count_Detail).GetValue(l_Count_Main).Key
                    .Add(l_SubHeader)
                End With

            Next
        Next

        For l_Count_Detail = 0 To AppData.ClassRules.Count - 1
            ' A rule with no information gets an empty value. Otherwise the value gets a prefix
            ' and ends with a line break, so several notes stay on separate lines.
            If AppData.ClassRules(l_Count_Detail).GetInformation = String.Empty Then
                str_Temp_Main = String.Empty
            Else
                str_Temp_Main = "NOTE:  " + AppData.ClassRules(l_Count_Detail).GetInformation + vbCrLf
            End If

            With l_List_MainHeader
                Dim l_MainHeader As New ExportParameter
                l_MainHeader.ParameterName = AppData.ClassRules(l_Count_Detail).GetRuleName
                l_MainHeader.ParameterValue = str_Temp_Main
                .Add(l_MainHeader)
            End With
        Next

        'Add an entry for the default Tester introduced in v1.0.53
        With l_List_MainHeader
            ' This entry, the tester typed in the dialog, is added after every class rule, so it maps
            ' to the last column the query returns.
            Dim l_TesterHeader As New ExportParameter
            l_TesterHeader.ParameterName = "Format_Tester"
            l_TesterHeader.ParameterValue = l_Tester
            .Add(l_TesterHeader)
        End With

        'Gather all the required information.
        l_Command = New SQLiteCommand(AppData.Database)

        ' In debug mode the user is warned and extra query text from the resource table is
        ' appended. Otherwise the shared query runs unchanged.
        If AppData.IsDebug Then
            MsgBox("All data has been retrieved (automatic) from the latest database backup " + _
                   "in order that the export can operate." + vbNewLine + vbNewLine + _
                   "If a newer version of the database exists, you may need to manually import " + _
                   "this version of the database, continue to work with the program, and then " + _
                   "export again.", MsgBoxStyle.Information, "Automatic Backup is Enabled")
            l_Command.CommandText = AppData.ResultQuery + ResourceStrings.LookupString(1961127202)
        Else
            l_Command.CommandText = AppData.ResultQuery
        End If

        ' The result must have the ID column plus one column per header in both lists; reading an
        ' index past its last column throws.
        l_Reader = l_Command.ExecuteReader

        'Read String
        Do While l_Reader.Read
            l_ID = l_Reader.Item(0).ToString
            l_Title = "Test Case:  " + l_ID

            'Construct the string.
            l_Detail = ResourceStrings.LookupString(1961127162)

            ' Columns 1 to D map to detail entries 0 to D-1. For example, pages with 3 and 2
            ' values give D = 5, so column 4 is the first value of the second page. Only an exact,
            ' case-sensitive "Yes" adds an entry.
            For l_Count_Main = 1 To l_List_DetailHeader.Count
                If l_Reader.Item(l_Count_Main).ToString = "Yes" Then
                    l_Detail = l_Detail + ResourceStrings.LookupString(1961127151) + _
                               l_List_DetailHeader(l_Count_Main - 1).ColumnName + _
                               ResourceStrings.LookupString(1961127128) + _
                               l_List_DetailHeader(l_Count_Main - 1).ColumnValue + _
                               ResourceStrings.LookupString(1961127122)
                End If
            Next

            l_Detail += ResourceStrings.LookupString(1961127118)

            l_Main = ResourceStrings.LookupString(1961127162)

            ' Columns after the details map into the main list by subtracting D+1. With D = 5 and
            ' four rules plus the tester, columns 6 to 10 are read. Column 8 gives index 8-1-5 =
            ' 2, the third rule, and column 10 gives the tester.
            For l_Count_Main = l_List_DetailHeader.Count + 1 To l_List_DetailHeader.Count + l_List_MainHeader.Count
                If l_Reader.Item(l_Count_Main).ToString = "Yes" Then
                    l_Main = l_Main + ResourceStrings.LookupString(1961127151) + _
                             l_List_MainHeader(l_Count_Main - 1 - l_List_DetailHeader.Count).ParameterName + _
                             ResourceStrings.LookupString(1961127098) + _
                             l_List_MainHeader(l_Count_Main - 1 - l_List_DetailHeader.Count).ParameterValue + _
                             ResourceStrings.LookupString(1961127122)
                End If
            Next

            l_Main += ResourceStrings.LookupString(1961127118)

            ' The counter goes up before the row is written, so the last field numbers rows from
            ' 1. A quote inside a quoted field is doubled, as CSV reads it.
            l_Count_Total += 1

            ' Product, title, status, priority, category, detail and main text are quote-doubled.
            ' The constant fields and the date are written as they are, and the running count goes
            ' last without quotes.
            l_Write.WriteLine(l_Quote + l_Product.Replace(l_Quote, l_Quote + l_Quote) + l_Quote + ResourceStrings.LookupString(1961127090) + _
                              l_Quote + l_Title.Replace(l_Quote, l_Quote + l_Quote) + l_Quote + ResourceStrings.LookupString(1961127085) + _
                              l_Quote + l_Status.Replace(l_Quote, l_Quote + l_Quote) + l_Quote + ResourceStrings.LookupString(1961127079) + _
                              l_Quote + l_Priority.Replace(l_Quote, l_Quote + l_Quote) + l_Quote + ResourceStrings.LookupString(1961127079) + _
                              l_Quote + l_Category.Replace(l_Quote, l_Quote + l_Quote) + l_Quote + ResourceStrings.LookupString(1961127085) + _
                              l_Quote + ResourceStrings.LookupString(1961127071) + l_Quote + ResourceStrings.LookupString(1961127079) + _
                              l_Quote + ResourceStrings.LookupString(1961127052) + l_Quote + ResourceStrings.LookupString(1961127047) + _
                              l_Quote + l_Detail.Replace(l_Quote, l_Quote + l_Quote) + l_Quote + ResourceStrings.LookupString(1961127079) + _
                              l_Quote + l_Main.Replace(l_Quote, l_Quote + l_Quote) + l_Quote + ResourceStrings.LookupString(1961127079) + _
                              l_Quote + l_Created + l_Quote + ResourceStrings.LookupString(1961127017) + _
                              l_Count_Total.ToString)
        Loop

        l_Reader.Close()

        l_Write.Close()

        ' The wait cursor is cleared before the completion message, and the form closes only after
        ' that modal message is dismissed.
        Application.UseWaitCursor = False

        MsgBox("CSV export is complete.", MsgBoxStyle.OkOnly, "Export for Bugzilla Import")

        Me.Close()

    End Sub

#End Region

#Region "Cancel"

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region "Structures"

    ''' <summary>
    ''' Pairs a page name with one of its value keys. Its list index plus one is the query column
    ''' that decides whether it is written.
    ''' </summary>
    Private Structure ExportColumn
        Public ColumnName As String
        Public ColumnValue As String
    End Structure

    ''' <summary>
    ''' Pairs a rule name, or the tester entry, with the text written when its query column reads
    ''' "Yes".
    ''' </summary>
    Private Structure ExportParameter
        Public ParameterName As String
        Public ParameterValue As String
    End Structure

#End Region

End Class
