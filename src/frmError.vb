''' <summary>
''' Controls are set in the designer. OK returns Cancel, and Escape also closes the dialog.
''' </summary>
Public Class frmError


End Class
