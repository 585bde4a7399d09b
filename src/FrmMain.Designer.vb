Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents dataGridViewRules As System.Windows.Forms.DataGridView
    Public WithEvents DataGridViewAttributes As System.Windows.Forms.DataGridView
End Class
