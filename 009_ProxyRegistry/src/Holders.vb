Imports System.ComponentModel

''' <summary>
''' Registry value names of the proxy settings. Each member returns its own name, so every value
''' is stored under a name of its own.
''' </summary>
Friend Module Strings2
    Friend Function ip() As String
        Return "ip"
    End Function
    Friend Function iq() As String
        Return "iq"
    End Function
    Friend Function ir() As String
        Return "ir"
    End Function
    Friend Function it() As String
        Return "it"
    End Function
    Friend Function iu() As String
        Return "iu"
    End Function
    Friend Function iv() As String
        Return "iv"
    End Function
    Friend Function iw() As String
        Return "iw"
    End Function
    Friend Function ix() As String
        Return "ix"
    End Function
    Friend Function iy() As String
        Return "iy"
    End Function
    Friend Function iz() As String
        Return "iz"
    End Function
    Friend Function io() As String
        Return "io"
    End Function
    Friend Function im() As String
        Return "im"
    End Function
End Module

''' <summary>
''' The dialogs' icon, the library's version and the texts shown to the user.
''' </summary>
Friend Module AppResources
    Friend ReadOnly Property AppIcon() As Icon
        Get
            Return CType(New ComponentResourceManager(GetType(ProxySettingsForm)).GetObject("$this.Icon"), Icon)
        End Get
    End Property

    Friend Function LibVersion() As String
        Return Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
    End Function

    Friend ReadOnly velvimexDspProxyCancel As String = "velvimexDspProxyCancel"
    Friend ReadOnly velvimexDspProxyReStoreSucsess As String = "velvimexDspProxyReStoreSucsess"
    Friend ReadOnly velvimexDspError As String = "velvimexDspError"
End Module

''' <summary>
''' The HKCU key under which the proxy settings are kept.
''' </summary>
Friend Module Options
    Friend ReadOnly MyHizokuIni As String = "Software\ProxyRegistry"
End Module

''' <summary>
''' The placeholder in Form2's title and the text that replaces it.
''' </summary>
Friend Module TitleVersion
    Friend ReadOnly Placeholder As String = "{Version}"
    Friend ReadOnly Property Value() As String
        Get
            Return AppResources.LibVersion()
        End Get
    End Property
End Module
