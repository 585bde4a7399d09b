Imports System.Net

Public Class frmUpdate
    ''' <summary>
    ''' Picks the target folder; the download button is enabled only after a folder was chosen, so
    ''' the download starts from a chosen folder path.
    ''' </summary>
    Private Sub FileSelectButton_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles FileSelectButton.Click
        Dim objPath As New FolderBrowserDialog

        If objPath.ShowDialog = Windows.Forms.DialogResult.OK Then
            FileNameTextBox.Text = objPath.SelectedPath
            OkButton.Enabled = True
        Else
            ' Cancelling the dialog disables the download again, even if a folder chosen earlier
            ' is still shown in the text box.
            OkButton.Enabled = False
        End If

    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles OkButton.Click
        Try
            Cursor = Cursors.WaitCursor
            LoadingLabel.Visible = True
            ' Lets the form repaint the wait cursor and loading label before the blocking download
            ' holds the UI thread.
            Application.DoEvents()
            ' The download runs synchronously and writes the zip under a fixed name into the
            ' chosen folder, so repeated downloads to one folder target the same file.
            Using client As WebClient = New WebClient()

                ' Download file.
                client.DownloadFile("http://www.update-host.example/Update/ONE.zip", FileNameTextBox.Text & "\ONE.zip")

            End Using

            ' Reached only after a successful download; the message explains how to unpack and
            ' install the files by hand.
            LoadingLabel.Visible = False
            Cursor = Cursors.Default
            MsgBox("Last ned oppgradert. For å installere den nye versjonen må du avslutte Excel eller Word [dersom disse ikke er åpne], stenge ONE - lukke ONE ikonet nede til høyre. " & _
                        "Dobbeltklikke  ONE.zip filen som ligger i katalogen du valgte.  " & _
                        "Legge alle filene i ONE.zip katalogen over, og skrive over der de gamle filene  befinner seg. Når " & _
                        "Starter ONE som administrator.", _
                        MsgBoxStyle.Information, _
                        "Oppdatering")
            Me.Close()

        Catch ex As Exception
            ' Resets the cursor and label here because the success path that resets them was
            ' skipped.
            Cursor = Cursors.Default
            LoadingLabel.Visible = False

            ' Only a missing ONE.zip on the server means there is nothing to download yet. Any other
            ' failure (no network, the folder, the disk) is shown with its cause.
            If TryCast(TryCast(ex, WebException)?.Response, HttpWebResponse)?.StatusCode = HttpStatusCode.NotFound Then
                MsgBox("Det finnes ingen nyere installasjon som kan lastes ned ennå.", _
                        MsgBoxStyle.Critical, _
                        "Oppdatering")
            Else
                ' GetBaseException shows the innermost cause, such as a file error wrapped inside
                ' a WebException.
                MsgBox(ex.GetBaseException().Message, MsgBoxStyle.Critical, "Oppdatering")
            End If
        End Try

    End Sub

    Private Sub frmUpdate_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles Me.Load
        ' Release notes are filled in when the form opens, before any download.
        ReleaseNotesTextBox.Text = UpdateInformation.GetReleaseNotes()

    End Sub

    Private Sub LinkLabel_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles LinkLabel.Click
    End Sub
End Class
