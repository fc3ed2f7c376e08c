''' <summary>
''' The session's data store. LicenseSession creates it; nothing reads from it yet.
''' </summary>
Friend Class I
End Class

''' <summary>
''' The form's and the records' strings. Texts shown to the user return their own names; the
''' formats, the separators and the fillers return what the code that uses them needs.
''' </summary>
Friend Module StringTable
    Friend Function EmbeddedString009() As String
        Return "EmbeddedString009"
    End Function
    Friend Function EmbeddedString027() As String
        Return "EmbeddedString027"
    End Function
    Friend Function EmbeddedString028() As String
        Return "EmbeddedString028"
    End Function
    Friend Function EmbeddedString041() As String
        Return "EmbeddedString041"
    End Function
    Friend Function EmbeddedString043() As String
        Return "EmbeddedString043"
    End Function
    Friend Function EmbeddedString044() As String
        Return "EmbeddedString044"
    End Function
    Friend Function EmbeddedString045() As String
        Return "EmbeddedString045"
    End Function
    Friend Function EmbeddedString046() As String
        Return "EmbeddedString046"
    End Function
    Friend Function EmbeddedString047() As String
        Return "EmbeddedString047"
    End Function
    Friend Function EmbeddedString048() As String
        Return "EmbeddedString048"
    End Function
    Friend Function EmbeddedString049() As String
        Return "EmbeddedString049"
    End Function
    Friend Function EmbeddedString114() As String
        Return "EmbeddedString114"
    End Function
    Friend Function EmbeddedString178() As String
        Return "EmbeddedString178"
    End Function
    Friend Function EmbeddedString179() As String
        Return "EmbeddedString179"
    End Function
    Friend Function EmbeddedString180() As String
        Return "EmbeddedString180"
    End Function
    Friend Function EmbeddedString181() As String
        Return "EmbeddedString181"
    End Function
    Friend Function EmbeddedString183() As String
        Return "EmbeddedString183"
    End Function
    Friend Function EmbeddedString184() As String
        Return "EmbeddedString184"
    End Function
    Friend Function EmbeddedString185() As String
        Return "EmbeddedString185"
    End Function
    Friend Function EmbeddedString186() As String
        Return "EmbeddedString186"
    End Function
    Friend Function EmbeddedString315() As String
        Return "\"
    End Function
    Friend Function EmbeddedString357() As String
        Return ","
    End Function
    Friend Function EmbeddedString359() As String
        Return "{0},{1},{2}"
    End Function
    Friend Function EmbeddedString360() As String
        Return "EmbeddedString360"
    End Function
    Friend Function EmbeddedString361() As String
        Return "EmbeddedString361"
    End Function
    Friend Function EmbeddedString375() As String
        Return "EmbeddedString375"
    End Function
    Friend Function EmbeddedString376() As String
        Return "EmbeddedString376"
    End Function
    Friend Function EmbeddedString380() As String
        Return "\"
    End Function
    Friend Function EmbeddedString383() As String
        Return "EmbeddedString383"
    End Function
    Friend Function EmbeddedString400() As String
        Return "{0},{1}"
    End Function
    Friend Function EmbeddedString402() As String
        Return Space(12)
    End Function
    Friend Function EmbeddedString403() As String
        Return Space(20)
    End Function
    ' Licence get's message for a licence in use.
    Friend Function LicenseInUseText() As String
        Return "LicenseInUseText"
    End Function

    ' The strings that LicenseForm's Load reads. The two compared texts differ (their own names), so
    ' both tabs stay; the others are numbers in pixels.
    Friend Function LoadComparedText1() As String
        Return "LoadComparedText1"
    End Function
    Friend Function LoadComparedText2() As String
        Return "LoadComparedText2"
    End Function
    Friend Function LoadInfoSplitDistance() As String
        Return "250"
    End Function
    Friend Function LoadListColumnWidth() As String
        Return "80"
    End Function
End Module

''' <summary>
''' Where the licence server is (I and j: server URLs 1 and 2 of the application config's
''' appSettings ServerUrl1 and ServerUrl2), the build tag (the library's version), and the
''' reversible encoding that SecretEntry stores its values with: the bytes are mixed with the key
''' PasswordMode &amp; Password and written as Base64.
''' </summary>
Friend Class D
    Friend Shared ReadOnly Property I As String
        Get
            Return Configuration.ConfigurationManager.AppSettings("ServerUrl1")
        End Get
    End Property
    Friend Shared ReadOnly Property j As String
        Get
            Return Configuration.ConfigurationManager.AppSettings("ServerUrl2")
        End Get
    End Property
    Friend Shared ReadOnly Property BuildTag As String
        Get
            Return Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
        End Get
    End Property

    Friend Enum EncodingMode
        KeyMix = 0
    End Enum

    Friend Password As String = ""
    Friend PasswordMode As String = ""

    ' KeyMix is the only encoding there is, so the mode chooses nothing.
    Friend Sub New(ByVal mode As EncodingMode)
    End Sub

    Friend Function EncodeBytes(ByVal bytes As Byte()) As String
        Return Convert.ToBase64String(Mix(bytes))
    End Function
    Friend Function EncodeText(ByVal text As String) As String
        Return EncodeBytes(System.Text.Encoding.UTF8.GetBytes(If(text, "")))
    End Function
    Friend Function DecodeBytes(ByVal text As String) As Byte()
        Return Mix(Convert.FromBase64String(text))
    End Function
    Friend Function DecodeText(ByVal text As String) As String
        Return System.Text.Encoding.UTF8.GetString(DecodeBytes(text))
    End Function

    Private Function Mix(ByVal bytes As Byte()) As Byte()
        Dim key As Byte() = System.Text.Encoding.UTF8.GetBytes(PasswordMode & Password)
        Dim result As Byte() = CType(bytes.Clone(), Byte())
        If key.Length = 0 Then Return result
        For n As Integer = 0 To result.Length - 1
            result(n) = result(n) Xor key(n Mod key.Length)
        Next
        Return result
    End Function
End Class

Friend NotInheritable Class BytesTools
    ''' <summary>Copies source into target at offset and moves offset past it.</summary>
    Friend Shared Sub ArrayCopy(ByVal source As Byte(), ByVal target As Byte(), ByRef offset As Integer)
        Array.Copy(source, 0, target, offset, source.Length)
        offset += source.Length
    End Sub
End Class

Partial Friend Class RegistryRecord
    ' The constructor's set-up: no pending changes, empty user data, this machine and user.
    Private Sub ClearChanges()
        _changedFields = 0
    End Sub
    Private Sub ClearUserData()
        Reset()
    End Sub
    Private Sub SetHostAndUser()
        HostName = Environment.MachineName
        UserLabel = Environment.UserName
    End Sub
End Class

Namespace Global.CommonForm
    Friend NotInheritable Class CommonClass
        ''' <summary>The forms' icon (a blank placeholder).</summary>
        Friend Shared Function SetFormIcon() As Icon
            Return New Icon(GetType(CommonClass).Assembly.GetManifestResourceStream("LicenseClient.ico"))
        End Function
    End Class
End Namespace
