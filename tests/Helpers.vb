<Assembly: Apartment(Threading.ApartmentState.STA)>

''' <summary>
''' Answers the modal dialogs a test sets off: it records each one's caption and message, lets
''' OnDialog act on it (fill a field, press a button) and closes it with Answer.
''' </summary>
Public NotInheritable Class DialogWatcher
    Implements IDisposable

    Public ReadOnly Captions As New List(Of String)
    Public ReadOnly Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Public OnDialog As Action(Of Form)
    Private WithEvents _timer As New Timer With {.Interval = 50}

    Public Sub New()
        _timer.Start()
    End Sub

    Private Sub Answering(sender As Object, e As EventArgs) Handles _timer.Tick
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
            Dim text = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Captions.Add(dialog.Text)
            Messages.Add(If(text Is Nothing, String.Empty, CStr(text.GetValue(dialog))))
            If OnDialog IsNot Nothing Then OnDialog(dialog)
            If dialog.Visible Then dialog.DialogResult = Answer
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub
End Class

''' <summary>
''' Shows the main form the way the program starts it, and closes it after each test.
''' </summary>
Public MustInherit Class MainFormTest

    Protected Main As FrmMain

    <SetUp>
    Public Sub ShowMainForm()
        Main = Global.ONE.My.Forms.FrmMain
        Main.Show()
        Application.DoEvents()
    End Sub

    <TearDown>
    Public Sub CloseMainForm()
        AppData.IsOnline = False
        AppData.IsReady = False
        Main.Close()
        Main.Dispose()
        Application.DoEvents()
    End Sub

End Class
