Option Explicit On
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Stores one proxy setup as named values under KeyPath in the current user's registry hive, as
''' strings, DWord flags and encrypted byte arrays.
''' </summary>
Public Class ProxySettings
    Private _keyPath As String
    Private Const Expect100Continue As String = "Expect100Continue"

    ''' <summary>
    ''' The path is relative to HKEY_CURRENT_USER and must be set before any other member is called,
    ''' since every method opens or creates this subkey.
    ''' </summary>
    Public Property KeyPath() As String
        Get
            Return _keyPath
        End Get
        Set(ByVal value As String)
            _keyPath = value
        End Set
    End Property

    ''' <summary>
    ''' Writes every primary value on each call. The second set is written only when host2 is
    ''' non-empty; otherwise its values and the mode value are removed.
    ''' </summary>
    Public Sub SaveSettings(ByVal enabled As Boolean, ByVal host As String, ByVal port As String, ByVal userName As String, ByVal password As String, ByVal userAuth As Boolean _
                  , Optional ByVal host2 As String = "" _
                  , Optional ByVal port2 As String = "" _
                  , Optional ByVal userName2 As String = "" _
                  , Optional ByVal password2 As String = "")

        ' CreateSubKey opens the key for writing when it already exists, so repeated saves
        ' overwrite the values instead of failing.
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyPath)
        Try
            ' CInt(True) is -1 in Visual Basic, so an enabled flag is stored as DWord 0xFFFFFFFF.
            ' Readers convert it back with CBool, where any nonzero value is True.
            key.SetValue(Strings2.ip(), CInt(enabled), RegistryValueKind.DWord)
            key.SetValue(Strings2.iq(), host, RegistryValueKind.String)
            key.SetValue(Strings2.ir(), port, RegistryValueKind.String)
            key.SetValue(Strings2.it(), userName, RegistryValueKind.String)
            ' The password must not be Nothing, because Encoding.GetBytes in Protect throws on a
            ' null string.
            key.SetValue(Strings2.iu(), Protect(password), RegistryValueKind.Binary)
            key.SetValue(Strings2.iv(), CInt(userAuth), RegistryValueKind.DWord)

            If host2 = "" Then
                Try
                    ' The False argument makes each delete do nothing when the value is already
                    ' absent.
                    key.DeleteValue(Strings2.iw(), False)
                    key.DeleteValue(Strings2.ix(), False)
                    key.DeleteValue(Strings2.iy(), False)
                    key.DeleteValue(Strings2.iz(), False)
                    key.DeleteValue(Strings2.io(), False)
                Catch ex As Exception
                End Try
            Else
                key.SetValue(Strings2.iw(), host2, RegistryValueKind.String)
                key.SetValue(Strings2.ix(), Protect(port2), RegistryValueKind.Binary)
                key.SetValue(Strings2.iy(), userName2, RegistryValueKind.String)
                key.SetValue(Strings2.iz(), password2, RegistryValueKind.String)
            End If
        Finally
            If Not key Is Nothing Then key.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A value that was never written comes back as Nothing for strings, False for flags and 0 for
    ''' mode, because the Visual Basic conversions map Nothing that way.
    ''' </summary>
    Public Sub LoadSettings(ByRef enabled As Boolean, ByRef host As String, ByRef port As String, _
                  ByRef userName As String, ByRef password As String, ByRef userAuth As Boolean, _
                  Optional ByRef host2 As String = "", _
                  Optional ByRef port2 As String = "", _
                  Optional ByRef userName2 As String = "", _
                  Optional ByRef password2 As String = "", _
                  Optional ByRef mode As Integer = 0)

        Dim currentUser As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser
        ' When the subkey is missing it is created, so a first run returns defaults instead of
        ' failing on a null key.
        Dim key As RegistryKey = currentUser.OpenSubKey(KeyPath, True)

        If key Is Nothing Then
            key = currentUser.CreateSubKey(KeyPath)
        End If

        enabled = CBool(key.GetValue(Strings2.ip()))
        host = CStr(key.GetValue(Strings2.iq()))
        port = CStr(key.GetValue(Strings2.ir()))
        userName = CStr(key.GetValue(Strings2.it()))
        password = Unprotect(key.GetValue(Strings2.iu()))
        userAuth = CBool(key.GetValue(Strings2.iv()))
        host2 = CStr(key.GetValue(Strings2.iw()))
        port2 = Unprotect(key.GetValue(Strings2.ix()))
        userName2 = CStr(key.GetValue(Strings2.iy()))
        password2 = CStr(key.GetValue(Strings2.iz()))
        mode = CInt(key.GetValue(Strings2.io()))

        key.Close()


    End Sub

    ''' <summary>
    ''' Maps the requested mode to the stored value: 0 or 1 store 2, 2 stores 1, and any other
    ''' number stores 0, the default Integer left by the Nothing assignment.
    ''' </summary>
    Public Sub SetMode(ByVal mode As Integer)
        Dim value As Integer = Nothing
        Select Case mode
            Case 0, 1
                value = 2 ' Can't be 1,0
            Case 2
                value = 1
        End Select

        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyPath) ' Trots dubbele Add op SubKey blijft deze keurig gevuld bij elke add, ze blijft dus bestaan
        Try
            key.SetValue(Strings2.io(), value, RegistryValueKind.DWord)
        Finally
            If Not key Is Nothing Then key.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the toggle value is absent, and otherwise its stored flag. For example,
    ''' after SetToggle(False) the value is 0 and this returns False.
    ''' </summary>
    Public Function IsUnset() As Boolean
        Dim currentUser As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser
        Dim key As RegistryKey = currentUser.OpenSubKey(KeyPath, True)

        If key Is Nothing Then
            key = currentUser.CreateSubKey(KeyPath)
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
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyPath) ' Trots dubbele Add op SubKey blijft deze keurig gevuld bij elke add, ze blijft dus bestaan
        Try
            key.SetValue(Strings2.im(), CInt(toggle), RegistryValueKind.DWord)
        Finally
            If Not key Is Nothing Then key.Dispose()
        End Try
    End Sub

    ' The passwords are kept with the Windows data protection of the current user.
    Private Shared Function Protect(ByVal text As String) As Byte()
        ' With CurrentUser scope, only the same Windows account can decrypt the bytes. No extra
        ' entropy is supplied.
        Return ProtectedData.Protect(Encoding.UTF8.GetBytes(text), Nothing, DataProtectionScope.CurrentUser)
    End Function

    ''' <summary>
    ''' Any value that is not a byte array, including Nothing for a missing value, goes through CStr
    ''' instead of being decrypted.
    ''' </summary>
    Private Shared Function Unprotect(ByVal value As Object) As String
        ' A value saved as text before the passwords were encrypted is read as it is.
        If Not TypeOf value Is Byte() Then Return CStr(value)
        Return Encoding.UTF8.GetString(ProtectedData.Unprotect(CType(value, Byte()), Nothing, DataProtectionScope.CurrentUser))
    End Function

#Region "Structure Settings"
    ''' <summary>
    ''' Holds the same eleven fields that LoadSettings fills by reference. Friend makes them visible
    ''' only inside this assembly.
    ''' </summary>
    Public Structure SettingsSnapshot

        Friend IsEnabled As Boolean
        Friend Host As String
        Friend Port As String
        Friend UserName As String
        Friend Password As String
        Friend UserAuth As Boolean
        Friend Host2 As String
        Friend Port2 As String
        Friend UserName2 As String
        Friend Password2 As String
        Friend Mode As Integer
    End Structure

#End Region

End Class
