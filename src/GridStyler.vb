''' <summary>
''' Display settings for grids that the designer cannot set.
''' </summary>
Public Module GridStyler

    ''' <summary>
    ''' Switches double buffering of a grid on or off. DoubleBuffered is protected, so it is set
    ''' through reflection.
    ''' </summary>
    Public Sub SetDoubleBuffered(ByVal grid As DataGridView, ByVal isOn As Boolean)
        GetType(DataGridView).GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(grid, isOn, Nothing)
    End Sub

End Module
