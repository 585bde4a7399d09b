''' <summary>
''' Declares frmHelp with an empty body, adding no members or event handlers.
''' </summary>
Public Class frmHelp

End Class
