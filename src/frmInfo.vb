Public Class frmInfo

    ''' <summary>
    ''' Must follow InitializeComponent, which creates VersionLabel and sets the placeholder text
    ''' replaced here.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        VersionLabel.Text = ResourceStrings.LookupString(1961124817) & Application.ProductVersion

    End Sub

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Me.Close()
    End Sub

    Private Sub WebsiteLinkLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WebsiteLinkLabel.Click
        OpenAddress(ResourceStrings.LookupString(1961125274))

    End Sub

    ''' <summary>
    ''' One handler serves both the support and the forum labels.
    ''' </summary>
    Private Sub SupportLinkLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SupportLinkLabel.Click, ForumLinkLabel.Click
        OpenAddress(ResourceStrings.LookupString(1961125250))
    End Sub

    ''' <summary>
    ''' Uses the same lookup key as the support handler.
    ''' </summary>
    Private Sub EmailLinkLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EmailLinkLabel.Click
        OpenAddress(ResourceStrings.LookupString(1961125250))
    End Sub

    ''' <summary>
    ''' Opens the address in the browser. On Linux, Mono's Process.Start(address) throws instead of
    ''' starting xdg-open, so there xdg-open is started by name.
    ''' </summary>
    Private Sub OpenAddress(ByVal address As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            System.Diagnostics.Process.Start("xdg-open", address)
        Else
            System.Diagnostics.Process.Start(address)
        End If
    End Sub
End Class
