''' <summary>
''' Stand-in for the licence server, which cannot be reached from here. It refuses every key, so
''' no licence ever passes and the program stays in trial mode.
''' </summary>
Public Module LicenseServer

    Public Function Validate(ByVal licenseKey As String) As Boolean
        Return False
    End Function

End Module
