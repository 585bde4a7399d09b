''' <summary>
''' What the update dialog reads from the update server.
''' </summary>
Public Module UpdateInformation

    ''' <summary>
    ''' The release notes of the version the update server offers, empty when it cannot be asked.
    ''' </summary>
    Public Function GetReleaseNotes() As String
        Try
            Using client As New Net.WebClient()
                client.Encoding = Text.Encoding.UTF8
                Return client.DownloadString(FileStore.UpdateFolder & "releasenotes.txt")
            End Using
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

End Module
