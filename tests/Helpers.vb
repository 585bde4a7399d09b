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

    ''' <summary>
    ''' For OnDialog: types the path into Mono's file dialog and presses its Save or Open button;
    ''' other dialogs are left to Answer.
    ''' </summary>
    Public Shared Function TypesFileName(path As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim name = dialog.Controls.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                   If name Is Nothing Then Return
                   name.Text = path
                   dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
               End Sub
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub
End Class

''' <summary>
''' Shows the main form the way the program starts it, and closes it after each test.
''' </summary>
Public MustInherit Class MainFormTest

    Protected Main As FrmMain
    Private _uncaught As Exception

    Private Sub Uncaught(sender As Object, e As Threading.ThreadExceptionEventArgs)
        If _uncaught Is Nothing Then _uncaught = e.Exception
    End Sub

    <SetUp>
    Public Sub ShowMainForm()
        _uncaught = Nothing
        AddHandler Application.ThreadException, AddressOf Uncaught
        Main = Global.ONE.My.Forms.FrmMain
        Main.Show()
        ' Mono makes the form's BindingContext on first use, which ends the edit that asked for it
        ' (the first combo cell a user opens); made here, every combo edit of a test opens.
        Dim unused = Main.BindingContext
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Types into a grid cell as a user does: selects it, begins the edit, types and ends it.
    ''' </summary>
    Protected Sub TypeInCell(grid As DataGridView, column As Integer, row As Integer, text As String)
        grid.CurrentCell = grid(column, row)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        grid.NotifyCurrentCellDirty(True)
        grid.EndEdit()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Opens a combo cell and picks the item at index, as a user does.
    ''' </summary>
    Protected Sub PickInCell(grid As DataGridView, column As Integer, row As Integer, index As Integer)
        grid.CurrentCell = grid(column, row)
        grid.BeginEdit(True)
        CType(grid.EditingControl, ComboBox).SelectedIndex = index
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Adds an attribute with the given values through the attributes and values grids.
    ''' </summary>
    Protected Sub AddAttributeWithValues(ParamArray values As String())
        Main.RulesTabs.SelectTab(1)
        Main.toolStripButtonAddAttribute.PerformClick()
        For Each value As String In values
            TypeInCell(Main.GetRuleGrid, 0, Main.GetRuleGrid.Rows.Count - 1, value)
        Next
    End Sub

    <TearDown>
    Public Sub CloseMainForm()
        AppData.IsModified = False
        AppData.IsBusy = False
        Main.Close()
        Main.Dispose()
        Application.DoEvents()
        RemoveHandler Application.ThreadException, AddressOf Uncaught
        If _uncaught IsNot Nothing Then Assert.Fail("Uncaught in an event: " & _uncaught.ToString())
    End Sub

End Class
