''' <summary>
''' Asks for a licence key and has the licence server check it. An accepted key is kept in the
''' licence file and sets AppData.IsInitialized, which CheckLicenseOnLoad reads after the dialog.
''' </summary>
Public Class frmLicense

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        If LicenseServer.Validate(KeyTextBox.Text.Trim()) Then
            IO.File.WriteAllText(FileStore.LicensePath(), KeyTextBox.Text.Trim())
            AppData.IsInitialized = True
            Me.Close()
        Else
            MsgBox("Deze licentiesleutel is geweigerd.", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

End Class
