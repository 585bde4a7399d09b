''' <summary>
''' Hands the form's info label and object list box to other code.
''' </summary>
Public Class frmError

    Public Function GetLabelInfotext() As Label
        Return LabelInfotext
    End Function

    Public Function GetListBoxObjects() As ListBox
        Return ListBoxObjects
    End Function

End Class
