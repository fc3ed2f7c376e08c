' Opens the two proxy-settings dialogs of ProxyRegistry, one after the other.
Module Example
    Sub Main()
        Application.Run(New ProxyRegistry.ProxySettingsForm())
        Application.Run(New ProxyRegistry.Form2())
    End Sub
End Module
