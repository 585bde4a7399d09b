<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ProductNameLabel = New System.Windows.Forms.Label()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.ContactHeadingLabel = New System.Windows.Forms.Label()
        Me.ContactLabel = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.SupportLinkLabel = New System.Windows.Forms.Label()
        Me.ForumLinkLabel = New System.Windows.Forms.Label()
        Me.LicenseLabel = New System.Windows.Forms.Label()
        Me.WebsiteLinkLabel = New System.Windows.Forms.Label()
        Me.LogoLabel = New System.Windows.Forms.Label()
        Me.EmailLinkLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ProductNameLabel
        '
        Me.ProductNameLabel.AutoSize = true
        Me.ProductNameLabel.Font = New System.Drawing.Font("Segoe UI", 11!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.ProductNameLabel.Location = New System.Drawing.Point(273, 9)
        Me.ProductNameLabel.Name = "Label1"
        Me.ProductNameLabel.Size = New System.Drawing.Size(93, 18)
        Me.ProductNameLabel.TabIndex = 0
        Me.ProductNameLabel.Text = "ONE [colour]"
        '
        'VersionLabel
        '
        Me.VersionLabel.AutoSize = true
        Me.VersionLabel.Location = New System.Drawing.Point(273, 29)
        Me.VersionLabel.Name = "lblVersion"
        Me.VersionLabel.Size = New System.Drawing.Size(22, 13)
        Me.VersionLabel.TabIndex = 2
        Me.VersionLabel.Text = "Ver"
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.Location = New System.Drawing.Point(285, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Copyright"
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(285, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(378, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Copyright © 2015 Example Studio, Sam Carter, All Rights Reserved."
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = true
        Me.DescriptionLabel.BackColor = System.Drawing.Color.White
        Me.DescriptionLabel.Location = New System.Drawing.Point(285, 97)
        Me.DescriptionLabel.Name = "Label5"
        Me.DescriptionLabel.Size = New System.Drawing.Size(436, 13)
        Me.DescriptionLabel.TabIndex = 5
        Me.DescriptionLabel.Text = "GNU GENERAL PUBLIC LICENSE This program comes with ABSOLUTELY NO WARRANTY."
        '
        'ContactHeadingLabel
        '
        Me.ContactHeadingLabel.AutoSize = true
        Me.ContactHeadingLabel.BackColor = System.Drawing.Color.White
        Me.ContactHeadingLabel.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.ContactHeadingLabel.Location = New System.Drawing.Point(285, 135)
        Me.ContactHeadingLabel.Name = "Label6"
        Me.ContactHeadingLabel.Size = New System.Drawing.Size(103, 13)
        Me.ContactHeadingLabel.TabIndex = 7
        Me.ContactHeadingLabel.Text = "Red Book - ONE"
        '
        'ContactLabel
        '
        Me.ContactLabel.AutoSize = true
        Me.ContactLabel.BackColor = System.Drawing.Color.White
        Me.ContactLabel.Location = New System.Drawing.Point(285, 161)
        Me.ContactLabel.Name = "Label7"
        Me.ContactLabel.Size = New System.Drawing.Size(419, 13)
        Me.ContactLabel.TabIndex = 8
        Me.ContactLabel.Text = "Based on: M. Fox, Score Preparation and Presentation 1st Ed., Schott Music 2011"
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(651, 230)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 9
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = true
        '
        'SupportLinkLabel
        '
        Me.SupportLinkLabel.AutoSize = true
        Me.SupportLinkLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SupportLinkLabel.Font = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.SupportLinkLabel.ForeColor = System.Drawing.Color.Black
        Me.SupportLinkLabel.Location = New System.Drawing.Point(273, 223)
        Me.SupportLinkLabel.Name = "Label8"
        Me.SupportLinkLabel.Size = New System.Drawing.Size(99, 17)
        Me.SupportLinkLabel.TabIndex = 10
        Me.SupportLinkLabel.Text = "Sam Carter Book"
        '
        'ForumLinkLabel
        '
        Me.ForumLinkLabel.AutoSize = true
        Me.ForumLinkLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ForumLinkLabel.ForeColor = System.Drawing.Color.Black
        Me.ForumLinkLabel.Location = New System.Drawing.Point(273, 240)
        Me.ForumLinkLabel.Name = "Label9"
        Me.ForumLinkLabel.Size = New System.Drawing.Size(184, 13)
        Me.ForumLinkLabel.TabIndex = 11
        Me.ForumLinkLabel.Text = "Sam Carter Facebook - Support - Help"
        '
        'LicenseLabel
        '
        Me.LicenseLabel.AutoSize = true
        Me.LicenseLabel.BackColor = System.Drawing.Color.White
        Me.LicenseLabel.Location = New System.Drawing.Point(285, 148)
        Me.LicenseLabel.Name = "Label10"
        Me.LicenseLabel.Size = New System.Drawing.Size(304, 13)
        Me.LicenseLabel.TabIndex = 12
        Me.LicenseLabel.Text = "Sam Carter - sam.carter@example.com - Consultant"
        '
        'WebsiteLinkLabel
        '
        Me.WebsiteLinkLabel.AutoSize = true
        Me.WebsiteLinkLabel.BackColor = System.Drawing.Color.White
        Me.WebsiteLinkLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.WebsiteLinkLabel.ForeColor = System.Drawing.Color.Black
        Me.WebsiteLinkLabel.Location = New System.Drawing.Point(285, 110)
        Me.WebsiteLinkLabel.Name = "Label11"
        Me.WebsiteLinkLabel.Size = New System.Drawing.Size(74, 13)
        Me.WebsiteLinkLabel.TabIndex = 13
        Me.WebsiteLinkLabel.Text = "Open Source"
        '
        'LogoLabel
        '
        Me.LogoLabel.Image = Resources2.GetBitmap27()
        Me.LogoLabel.Location = New System.Drawing.Point(0, 0)
        Me.LogoLabel.Name = "Label2"
        Me.LogoLabel.Size = New System.Drawing.Size(264, 264)
        Me.LogoLabel.TabIndex = 15
        '
        'EmailLinkLabel
        '
        Me.EmailLinkLabel.AutoSize = true
        Me.EmailLinkLabel.BackColor = System.Drawing.Color.White
        Me.EmailLinkLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EmailLinkLabel.Location = New System.Drawing.Point(285, 174)
        Me.EmailLinkLabel.Name = "Label13"
        Me.EmailLinkLabel.Size = New System.Drawing.Size(76, 13)
        Me.EmailLinkLabel.TabIndex = 16
        Me.EmailLinkLabel.Text = "PayPal Donate"
        '
        'frmInfo
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(738, 265)
        Me.Controls.Add(Me.EmailLinkLabel)
        Me.Controls.Add(Me.LogoLabel)
        Me.Controls.Add(Me.WebsiteLinkLabel)
        Me.Controls.Add(Me.LicenseLabel)
        Me.Controls.Add(Me.ForumLinkLabel)
        Me.Controls.Add(Me.SupportLinkLabel)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.ContactLabel)
        Me.Controls.Add(Me.ContactHeadingLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.ProductNameLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmInfo"
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ONE [colour] Info"
        Me.ResumeLayout(false)
        Me.PerformLayout()

End Sub
    Friend WithEvents ProductNameLabel As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents ContactHeadingLabel As System.Windows.Forms.Label
    Friend WithEvents ContactLabel As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents SupportLinkLabel As System.Windows.Forms.Label
    Friend WithEvents ForumLinkLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseLabel As System.Windows.Forms.Label
    Friend WithEvents WebsiteLinkLabel As System.Windows.Forms.Label
    Friend WithEvents LogoLabel As System.Windows.Forms.Label
    Friend WithEvents EmailLinkLabel As System.Windows.Forms.Label

End Class
