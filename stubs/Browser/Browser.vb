''' <summary>
''' Stand-in for the browser. Installed as an executable named xdg-open first on PATH, it is what
''' the Info dialog's links start on Linux; it opens nothing and adds the address it is given as a
''' line to addresses.txt beside itself.
''' </summary>
Module Browser

    Sub Main(ByVal args As String())
        IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "addresses.txt"), String.Join(" ", args) & vbLf)
    End Sub

End Module
