''' <summary>
''' Three buttons act as a single-choice selector, where the chosen button is GreenYellow with black
''' text and the other two are black with white text. A click on an unselected button recolours all
''' three, stores its position (0, 1 or 2) in _selectedIndex, then raises SelectionChanged with that
''' same number. Clicks are ignored while AppData.IsBusy is True. ResetSelection returns to position
''' 0 without notifying subscribers.
''' </summary>
Public NotInheritable Class SwatchPicker
    Sub New()


        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        Dim Butt1Info As New ToolTip()
        ' Each button gets its own ToolTip object to show its hint on hover.
        Dim Butt2Info As New ToolTip()
        Dim Butt3Info As New ToolTip()
        Butt1Info.SetToolTip(Button1, "View 1")
        Butt2Info.SetToolTip(Button2, "View 2")
        Butt3Info.SetToolTip(Button3, "View 3")
    End Sub
    Public Sub ResetSelection()
        ' The GreenYellow highlight doubles as the selection state. Exits if Button1 already has
        ' it or AppData.IsBusy is True. Unlike Button1_Click, this raises no SelectionChanged.
        If Button1.BackColor = Color.GreenYellow Or AppData.IsBusy = True Then Exit Sub
        Button1.BackColor = Color.GreenYellow
        Button1.ForeColor = Color.Black
        Button2.BackColor = Color.Black
        Button2.ForeColor = Color.White
        Button3.BackColor = Color.Black
        Button3.ForeColor = Color.White
        _selectedIndex = 0
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Or does not short-circuit, so AppData.IsBusy is read even when Button1 is already
        ' selected.
        If Button1.BackColor = Color.GreenYellow Or AppData.IsBusy = True Then Exit Sub
        Button1.BackColor = Color.GreenYellow
        Button1.ForeColor = Color.Black
        Button2.BackColor = Color.Black
        Button2.ForeColor = Color.White
        Button3.BackColor = Color.Black
        Button3.ForeColor = Color.White
        ' The index is stored before the event, so a handler reading _selectedIndex sees the new
        ' value.
        _selectedIndex = 0
        RaiseEvent SelectionChanged(Me, 0)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Button2.BackColor = Color.GreenYellow Or AppData.IsBusy = True Then Exit Sub
        Button2.BackColor = Color.GreenYellow
        Button2.ForeColor = Color.Black
        Button1.BackColor = Color.Black
        Button1.ForeColor = Color.White
        Button3.BackColor = Color.Black
        Button3.ForeColor = Color.White
        _selectedIndex = 1
        RaiseEvent SelectionChanged(Me, 1)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Button3.BackColor = Color.GreenYellow Or AppData.IsBusy = True Then Exit Sub
        Button3.BackColor = Color.GreenYellow
        Button3.ForeColor = Color.Black
        Button1.BackColor = Color.Black
        Button1.ForeColor = Color.White
        Button2.BackColor = Color.Black
        Button2.ForeColor = Color.White
        _selectedIndex = 2
        RaiseEvent SelectionChanged(Me, 2)
    End Sub
    ''' <summary>
    ''' The id handlers receive is 0, 1 or 2, matching Button1, Button2 or Button3.
    ''' </summary>
    Public Delegate Sub SelectionChangedHandler(ByVal sender As SwatchPicker, ByVal id As Integer)
    Public Event SelectionChanged As SelectionChangedHandler
    ''' <summary>
    ''' Adding the same handler twice makes it run twice per change.
    ''' </summary>
    Public Sub AddSelectionChanged(ByVal handler As SelectionChangedHandler)
        AddHandler SelectionChanged, handler
    End Sub
    ''' <summary>
    ''' Writing this field directly leaves the button colours unchanged.
    ''' </summary>
    Public _selectedIndex As Integer = 0
End Class
