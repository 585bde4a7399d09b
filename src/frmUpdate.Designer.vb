<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdate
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
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents FileSelectButton As System.Windows.Forms.Button
    Friend WithEvents FileNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents NoticeLabel As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents LinkLabel As System.Windows.Forms.Label
    Friend WithEvents InstructionsLabel As System.Windows.Forms.Label
    Friend WithEvents LoadingLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents ReleaseNotesTextBox As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OkButton = New System.Windows.Forms.Button
        Me.FileSelectButton = New System.Windows.Forms.Button
        Me.FileNameTextBox = New System.Windows.Forms.TextBox
        Me.ExitButton = New System.Windows.Forms.Button
        Me.NoticeLabel = New System.Windows.Forms.Label
        Me.VersionLabel = New System.Windows.Forms.Label
        Me.LinkLabel = New System.Windows.Forms.Label
        Me.InstructionsLabel = New System.Windows.Forms.Label
        Me.LoadingLabel = New System.Windows.Forms.Label
        Me.HeaderLabel = New System.Windows.Forms.Label
        Me.ReleaseNotesTextBox = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'OkButton
        '
        Me.OkButton.Enabled = False
        Me.OkButton.Location = New System.Drawing.Point(135, 299)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(180, 23)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = "Last ned og installer  den nye versjonen  [nå]"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'FileSelectButton
        '
        Me.FileSelectButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FileSelectButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FileSelectButton.Location = New System.Drawing.Point(360, 222)
        Me.FileSelectButton.Name = "btnFileSelect"
        Me.FileSelectButton.Size = New System.Drawing.Size(28, 21)
        Me.FileSelectButton.TabIndex = 18
        Me.FileSelectButton.Text = "..."
        Me.FileSelectButton.UseVisualStyleBackColor = False
        '
        'FileNameTextBox
        '
        Me.FileNameTextBox.Location = New System.Drawing.Point(28, 223)
        Me.FileNameTextBox.Name = "txtFileName"
        Me.FileNameTextBox.ReadOnly = True
        Me.FileNameTextBox.Size = New System.Drawing.Size(326, 20)
        Me.FileNameTextBox.TabIndex = 17
        Me.FileNameTextBox.TabStop = False
        '
        'ExitButton
        '
        Me.ExitButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ExitButton.Location = New System.Drawing.Point(321, 299)
        Me.ExitButton.Name = "btnCancel"
        Me.ExitButton.Size = New System.Drawing.Size(75, 23)
        Me.ExitButton.TabIndex = 20
        Me.ExitButton.Text = "Avbryt"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'NoticeLabel
        '
        Me.NoticeLabel.AutoSize = True
        Me.NoticeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoticeLabel.Location = New System.Drawing.Point(16, 184)
        Me.NoticeLabel.Name = "Label1"
        Me.NoticeLabel.Size = New System.Drawing.Size(386, 13)
        Me.NoticeLabel.TabIndex = 21
        Me.NoticeLabel.Text = "Velg det katalogen ONE er installert i (normalt c:\Program Files\ONE):"
        '
        'VersionLabel
        '
        Me.VersionLabel.AutoSize = True
        Me.VersionLabel.Location = New System.Drawing.Point(15, 207)
        Me.VersionLabel.Name = "Label3"
        Me.VersionLabel.Size = New System.Drawing.Size(258, 13)
        Me.VersionLabel.TabIndex = 23
        Me.VersionLabel.Text = "Angi katalogen [der programfilene til ONE er installert]"
        '
        'LinkLabel
        '
        Me.LinkLabel.AutoSize = True
        Me.LinkLabel.Location = New System.Drawing.Point(16, 246)
        Me.LinkLabel.Name = "Label4"
        Me.LinkLabel.Size = New System.Drawing.Size(258, 13)
        Me.LinkLabel.TabIndex = 24
        Me.LinkLabel.Text = "Dette er den nyeste versjon av ONE:"
        '
        'InstructionsLabel
        '
        Me.InstructionsLabel.AutoSize = True
        Me.InstructionsLabel.Location = New System.Drawing.Point(16, 259)
        Me.InstructionsLabel.Name = "Label5"
        Me.InstructionsLabel.Size = New System.Drawing.Size(318, 13)
        Me.InstructionsLabel.TabIndex = 25
        Me.InstructionsLabel.Text = "Last initiert ned program og installer  den nye versjonen av ONE:"
        '
        'LoadingLabel
        '
        Me.LoadingLabel.BackColor = System.Drawing.Color.Black
        Me.LoadingLabel.ForeColor = System.Drawing.Color.White
        Me.LoadingLabel.Location = New System.Drawing.Point(16, 287)
        Me.LoadingLabel.Name = "lblLoad"
        Me.LoadingLabel.Size = New System.Drawing.Size(86, 35)
        Me.LoadingLabel.TabIndex = 26
        Me.LoadingLabel.Text = "Laster ned..."
        Me.LoadingLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LoadingLabel.Visible = False
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.Location = New System.Drawing.Point(16, 13)
        Me.HeaderLabel.Name = "Label6"
        Me.HeaderLabel.Size = New System.Drawing.Size(108, 13)
        Me.HeaderLabel.TabIndex = 27
        Me.HeaderLabel.Text = "Merknader:"
        '
        'ReleaseNotesTextBox
        '
        Me.ReleaseNotesTextBox.Location = New System.Drawing.Point(19, 29)
        Me.ReleaseNotesTextBox.Multiline = True
        Me.ReleaseNotesTextBox.Name = "txtVersion"
        Me.ReleaseNotesTextBox.ReadOnly = True
        Me.ReleaseNotesTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ReleaseNotesTextBox.Size = New System.Drawing.Size(377, 140)
        Me.ReleaseNotesTextBox.TabIndex = 28
        '
        'frmUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(408, 334)
        Me.Controls.Add(Me.ReleaseNotesTextBox)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Controls.Add(Me.LoadingLabel)
        Me.Controls.Add(Me.InstructionsLabel)
        Me.Controls.Add(Me.LinkLabel)
        Me.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.NoticeLabel)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.FileSelectButton)
        Me.Controls.Add(Me.FileNameTextBox)
        Me.Controls.Add(Me.OkButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmUpdate"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmUpdate"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
