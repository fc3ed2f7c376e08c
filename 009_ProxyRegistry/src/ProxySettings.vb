Option Explicit On
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Text

Public Class ProxySettings
    Private cj As String
    Private Const ck As String = "Expect100Continue"

    Public Property KeyPath() As String
        Get
            Return cj
        End Get
        Set(ByVal value As String)
            cj = value
        End Set
    End Property

    Public Sub SaveSettings(ByVal enabled As Boolean, ByVal host As String, ByVal scheme As String, ByVal excludedHosts As String, ByVal autoConfigUrl As String, ByVal autoDetect As Boolean _
                  , Optional ByVal username As String = "" _
                  , Optional ByVal password As String = "" _
                  , Optional ByVal domain As String = "" _
                  , Optional ByVal description As String = "")

        Dim o As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyPath)
        Try
            o.SetValue(Strings2.ip(), CInt(enabled), RegistryValueKind.DWord)
            o.SetValue(Strings2.iq(), CStr(host), RegistryValueKind.String)
            o.SetValue(Strings2.ir(), CStr(scheme), RegistryValueKind.String)
            o.SetValue(Strings2.it(), CStr(excludedHosts), RegistryValueKind.String)
            ' ProxySettingsForm and Form2 pass their password box here, so it is kept encrypted for the user.
            o.SetValue(Strings2.iu(), Protect(autoConfigUrl), RegistryValueKind.Binary)
            o.SetValue(Strings2.iv(), CInt(autoDetect), RegistryValueKind.DWord)

            If username = "" Then
                Try
                    o.DeleteValue(Strings2.iw(), False)
                    o.DeleteValue(Strings2.ix(), False)
                    o.DeleteValue(Strings2.iy(), False)
                    o.DeleteValue(Strings2.iz(), False)
                    o.DeleteValue(Strings2.io(), False)
                Catch ex As Exception
                End Try
            Else
                o.SetValue(Strings2.iw(), CStr(username), RegistryValueKind.String)
                o.SetValue(Strings2.ix(), Protect(password), RegistryValueKind.Binary)
                o.SetValue(Strings2.iy(), CStr(domain), RegistryValueKind.String)
                o.SetValue(Strings2.iz(), CStr(description), RegistryValueKind.String)
            End If
        Finally
            If Not o Is Nothing Then o.Dispose()
        End Try
    End Sub

    Public Sub LoadSettings(ByRef enabled As Boolean, ByRef host As String, ByRef scheme As String, _
                  ByRef excludedHosts As String, ByRef autoConfigUrl As String, ByRef autoDetect As Boolean, _
                  Optional ByRef username As String = "", _
                  Optional ByRef password As String = "", _
                  Optional ByRef domain As String = "", _
                  Optional ByRef description As String = "", _
                  Optional ByRef mode As Integer = 0)

        Dim subkey As String
        Dim subkeyNames As String()

        Dim o As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser
        Dim key As RegistryKey = o.OpenSubKey(KeyPath, True)

        If key Is Nothing Then
            key = o.CreateSubKey(KeyPath)
        End If

        enabled = CBool(key.GetValue(Strings2.ip()))
        host = CStr(key.GetValue(Strings2.iq()))
        scheme = CStr(key.GetValue(Strings2.ir()))
        excludedHosts = CStr(key.GetValue(Strings2.it()))
        autoConfigUrl = Unprotect(key.GetValue(Strings2.iu()))
        autoDetect = CBool(key.GetValue(Strings2.iv()))
        username = CStr(key.GetValue(Strings2.iw()))
        password = Unprotect(key.GetValue(Strings2.ix()))
        domain = CStr(key.GetValue(Strings2.iy()))
        description = CStr(key.GetValue(Strings2.iz()))
        mode = CInt(key.GetValue(Strings2.io()))

        subkeyNames = key.GetSubKeyNames()
        For Each subkey In subkeyNames
        Next subkey
        key.Close()


    End Sub

    Public Sub SetMode(ByVal mode As Integer)
        Dim value As Integer = Nothing
        Select Case mode
            Case 0, 1
                value = 2 ' Can't be 1,0
            Case 2
                value = 1
        End Select

        Dim o As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyPath) ' Trots dubbele Add op SubKey blijft deze keurig gevuld bij elke add, ze blijft dus bestaan
        Try
            o.SetValue(Strings2.io(), value, RegistryValueKind.DWord)
        Finally
            If Not o Is Nothing Then o.Dispose()
        End Try
    End Sub

    Public Function IsUnset() As Boolean
        Dim o As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser
        Dim key As RegistryKey = o.OpenSubKey(KeyPath, True)

        If key Is Nothing Then
            key = o.CreateSubKey(KeyPath)
        End If

        IsUnset = False
        If key.GetValue(Strings2.im()) Is Nothing Then
            IsUnset = True
        Else
            IsUnset = CBool(key.GetValue(Strings2.im()))
        End If
        key.Close()


    End Function

    Public Sub SetToggle(ByVal toggle As Boolean)
        Dim o As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyPath) ' Trots dubbele Add op SubKey blijft deze keurig gevuld bij elke add, ze blijft dus bestaan
        Try
            o.SetValue(Strings2.im(), CInt(toggle), RegistryValueKind.DWord)
        Finally
            If Not o Is Nothing Then o.Dispose()
        End Try
    End Sub

    ' The passwords are kept with the Windows data protection of the current user.
    Private Shared Function Protect(ByVal text As String) As Byte()
        Return ProtectedData.Protect(Encoding.UTF8.GetBytes(text), Nothing, DataProtectionScope.CurrentUser)
    End Function

    Private Shared Function Unprotect(ByVal value As Object) As String
        ' A value saved as text before the passwords were encrypted is read as it is.
        If Not TypeOf value Is Byte() Then Return CStr(value)
        Return Encoding.UTF8.GetString(ProtectedData.Unprotect(CType(value, Byte()), Nothing, DataProtectionScope.CurrentUser))
    End Function

#Region "Structure Settings"
    Public Structure SettingsSnapshot

        Friend IsEnabled As Boolean
        Friend Host As String
        Friend Scheme As String
        Friend ExcludedHosts As String
        Friend AutoConfigUrl As String
        Friend AutoDetect As Boolean
        Friend Username As String
        Friend Password As String
        Friend Domain As String
        Friend Description As String
        Friend Mode As Integer
    End Structure

#End Region

End Class
