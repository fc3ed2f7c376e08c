Imports ServerIfCommon

Partial Public Class ClientDllIf

    ''' <summary>
    ''' What the server's answers left for ClientDllAccess to show.
    ''' </summary>
    Friend Shared CGotData As Boolean
    Friend Shared dspUserName As String = ""
    Friend Shared dspMaintenanceDay As Date
    Friend Shared dspExpirationDay As Date
    Friend Shared dspMessage As String = ""
    Friend Shared dspLicenseInfo As New BDLicenseInfo()
    Friend Shared dspLicenseForm As Byte
    Friend Shared dspAppOptionList As New List(Of [Option])
    Friend Shared dspExtendedAppOptionList As New List(Of [Option])

End Class

Namespace Global.App.Resources
    Friend Module ResourceStrings
        Friend Function ReadString7850Len18() As String
            Return "ReadString7850Len18"
        End Function
    End Module
End Namespace
