' Opens the licence form of LicenseClient; App.config points it at the licence server.
Module Example
    Sub Main()
        Application.Run(New LicenseClient.LicenseForm())
    End Sub
End Module
