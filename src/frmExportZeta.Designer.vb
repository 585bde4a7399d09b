<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportZeta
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.ColonLabel1 = New System.Windows.Forms.Label()
        Me.ColonLabel2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.FileNameTextBox = New System.Windows.Forms.TextBox()
        Me.FileSelectButton = New System.Windows.Forms.Button()
        Me.ColonLabel3 = New System.Windows.Forms.Label()
        Me.DetailLabel1 = New System.Windows.Forms.Label()
        Me.DetailLabel2 = New System.Windows.Forms.Label()
        Me.ColonLabel4 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ExportProgressBar = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(403, 227)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Enabled = False
        Me.OkButton.Location = New System.Drawing.Point(322, 227)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 7
        Me.OkButton.Text = "Export"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(12, 79)
        Me.TitleLabel.Name = "Label6"
        Me.TitleLabel.Size = New System.Drawing.Size(62, 13)
        Me.TitleLabel.TabIndex = 11
        Me.TitleLabel.Text = "노트 수식"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(35, 105)
        Me.DescriptionLabel.Name = "Label7"
        Me.DescriptionLabel.Size = New System.Drawing.Size(436, 13)
        Me.DescriptionLabel.TabIndex = 12
        Me.DescriptionLabel.Text = "한개 노트 안에 들어 있는 레슨들 사이에 삽입되어 있는 경우에도 자동으로 분리됩니다." & _ 
    ""
        '
        'NoteLabel
        '
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Location = New System.Drawing.Point(34, 128)
        Me.NoteLabel.Name = "Label8"
        Me.NoteLabel.Size = New System.Drawing.Size(274, 13)
        Me.NoteLabel.TabIndex = 13
        Me.NoteLabel.Text = "노트 수식은 제타 전용 수식들이 사용됩니다. ($ 로 시작되는 수식)"
        '
        'ColonLabel1
        '
        Me.ColonLabel1.AutoSize = True
        Me.ColonLabel1.Location = New System.Drawing.Point(13, 105)
        Me.ColonLabel1.Name = "Label9"
        Me.ColonLabel1.Size = New System.Drawing.Size(16, 13)
        Me.ColonLabel1.TabIndex = 14
        Me.ColonLabel1.Text = "※"
        '
        'ColonLabel2
        '
        Me.ColonLabel2.AutoSize = True
        Me.ColonLabel2.Location = New System.Drawing.Point(12, 128)
        Me.ColonLabel2.Name = "Label10"
        Me.ColonLabel2.Size = New System.Drawing.Size(16, 13)
        Me.ColonLabel2.TabIndex = 15
        Me.ColonLabel2.Text = "※"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(13, 31)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 13)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "파일 이름 :"
        '
        'FileNameTextBox
        '
        Me.FileNameTextBox.Location = New System.Drawing.Point(111, 28)
        Me.FileNameTextBox.Name = "txtFileName"
        Me.FileNameTextBox.ReadOnly = True
        Me.FileNameTextBox.Size = New System.Drawing.Size(326, 20)
        Me.FileNameTextBox.TabIndex = 5
        Me.FileNameTextBox.TabStop = False
        '
        'FileSelectButton
        '
        Me.FileSelectButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FileSelectButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FileSelectButton.Location = New System.Drawing.Point(443, 27)
        Me.FileSelectButton.Name = "btnFileSelect"
        Me.FileSelectButton.Size = New System.Drawing.Size(28, 21)
        Me.FileSelectButton.TabIndex = 6
        Me.FileSelectButton.Text = "..."
        Me.FileSelectButton.UseVisualStyleBackColor = False
        '
        'ColonLabel3
        '
        Me.ColonLabel3.AutoSize = True
        Me.ColonLabel3.Location = New System.Drawing.Point(35, 152)
        Me.ColonLabel3.Name = "Label12"
        Me.ColonLabel3.Size = New System.Drawing.Size(16, 13)
        Me.ColonLabel3.TabIndex = 17
        Me.ColonLabel3.Text = "※"
        '
        'DetailLabel1
        '
        Me.DetailLabel1.AutoSize = True
        Me.DetailLabel1.Location = New System.Drawing.Point(57, 152)
        Me.DetailLabel1.Name = "Label13"
        Me.DetailLabel1.Size = New System.Drawing.Size(210, 13)
        Me.DetailLabel1.TabIndex = 18
        Me.DetailLabel1.Text = "음표 수식은 제타 전용 수식들이 사용됩니다. "
        '
        'DetailLabel2
        '
        Me.DetailLabel2.AutoSize = True
        Me.DetailLabel2.Location = New System.Drawing.Point(57, 175)
        Me.DetailLabel2.Name = "Label14"
        Me.DetailLabel2.Size = New System.Drawing.Size(353, 13)
        Me.DetailLabel2.TabIndex = 20
        Me.DetailLabel2.Text = "코드 수식인 경우 오선보 좌상단에는 코드 이름이 대신 그려지고 수식은 생략됩니다."
        '
        'ColonLabel4
        '
        Me.ColonLabel4.AutoSize = True
        Me.ColonLabel4.Location = New System.Drawing.Point(35, 175)
        Me.ColonLabel4.Name = "Label15"
        Me.ColonLabel4.Size = New System.Drawing.Size(16, 13)
        Me.ColonLabel4.TabIndex = 19
        Me.ColonLabel4.Text = "※"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(57, 188)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(205, 13)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "본 파일은 베타실험 목적으로 제작되었습니다."
        '
        'ExportProgressBar
        '
        Me.ExportProgressBar.Location = New System.Drawing.Point(16, 227)
        Me.ExportProgressBar.Name = "ProgressBar1"
        Me.ExportProgressBar.Size = New System.Drawing.Size(292, 23)
        Me.ExportProgressBar.TabIndex = 22
        Me.ExportProgressBar.Visible = False
        '
        'frmExportZeta
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(490, 263)
        Me.Controls.Add(Me.ExportProgressBar)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.DetailLabel2)
        Me.Controls.Add(Me.ColonLabel4)
        Me.Controls.Add(Me.DetailLabel1)
        Me.Controls.Add(Me.ColonLabel3)
        Me.Controls.Add(Me.FileSelectButton)
        Me.Controls.Add(Me.FileNameTextBox)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.ColonLabel2)
        Me.Controls.Add(Me.ColonLabel1)
        Me.Controls.Add(Me.NoteLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmExportZeta"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "노트 내보내기 ( 제타 전용 베타 전환 )"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents ColonLabel1 As System.Windows.Forms.Label
    Friend WithEvents ColonLabel2 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents FileNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FileSelectButton As System.Windows.Forms.Button
    Friend WithEvents ColonLabel3 As System.Windows.Forms.Label
    Friend WithEvents DetailLabel1 As System.Windows.Forms.Label
    Friend WithEvents DetailLabel2 As System.Windows.Forms.Label
    Friend WithEvents ColonLabel4 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ExportProgressBar As System.Windows.Forms.ProgressBar
End Class
