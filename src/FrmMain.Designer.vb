Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Private WithEvents _toolStripMenuItemGenerateTable As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents dataGridViewRules As System.Windows.Forms.DataGridView
    Public WithEvents DataGridViewAttributes As System.Windows.Forms.DataGridView
End Class
