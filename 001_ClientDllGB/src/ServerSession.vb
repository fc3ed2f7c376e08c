Imports System.Configuration
Imports ServerIfCommon

''' <summary>
''' The session with the licence server. Every call logs in and then sends its request; the
''' answer comes back as the codes of ClientDllIf, from the server URLs of the application config (appSettings
''' ServerUrl1 and ServerUrl2): 1 success, -1 ID or password refused, the
''' server's negative code for a refused licence, -53 when no server answers.
''' </summary>
Friend Class ServerSession

    ' licence request
    Friend Function ch() As Integer
        Return LicenseCall("ADLicenseRequest")
    End Function

    ' licence return
    Friend Function ci() As Integer
        Return LicenseCall("ADLicenseReturn")
    End Function

    ' client information
    Friend Function cj() As Integer
        Return Login()
    End Function

    ' registered option information
    Friend Function ck() As Integer
        Return LicenseCall("ADLicenseReget")
    End Function

    ' licence attestation
    Friend Function cd() As Integer
        Return LicenseCall("ADLicenseRequest")
    End Function

    Friend Function cd(ByVal value As Integer) As Short
        Return CShort(LicenseCall("ADLicenseRequest"))
    End Function

    ' return of one option licence
    Friend Function ce(ByVal id As Integer) As Integer
        Return LicenseCall("ADLicenseReturn")
    End Function

    Friend Function cf(ByVal value As Integer) As Short
        Return CShort(LicenseCall("ADLicenseReturn"))
    End Function

    Friend Function cg() As Integer
        Return LicenseCall("ADLicenseReturn")
    End Function

    ' licence reget
    Friend Function mf() As Integer
        Return LicenseCall("ADLicenseReget")
    End Function

    Friend Function mg() As Short
        Return CShort(LicenseCall("ADLicenseReget"))
    End Function

    ' request of one option licence
    Friend Function mi(ByVal id As Integer) As Integer
        Return LicenseCall("ADLicenseRequest")
    End Function

    Private Function Connected() As Boolean
        If j.ri Is Nothing Then
            j.ri = New CommonLibrary.ClientServerConnect()
            j.ri.ServerUrl1 = ConfigurationManager.AppSettings("ServerUrl1")
            j.ri.ServerUrl2 = ConfigurationManager.AppSettings("ServerUrl2")
        End If
        Return j.ri.WebReferences IsNot Nothing OrElse j.ri.Reconnection()
    End Function

    Private Function Login() As Integer
        If Not Connected() Then Return -53
        Dim request As New BDLoginRequest()
        request.UserID = B.kr
        Dim response As BDLoginResponse = BDLoginResponse.XmlDeserialize(j.ri.WebReferences.ADLogin(request.XmlSerialize()))
        If response Is Nothing Then Return -53
        ClientDllIf.dspMessage = response.ServerMsg
        If Not response.Status Then Return -1
        Return 1
    End Function

    Private Function LicenseCall(ByVal name As String) As Integer
        Dim rtn As Integer = Login()
        If rtn <> 1 Then Return rtn
        Dim request As New BDLicenseRequest()
        request.LoginRequest.UserID = B.kr
        Dim text As String = CStr(CallByName(j.ri.WebReferences, name, CallType.Method, request.XmlSerialize()))
        Dim response As ReturnOneOptionLicenseResponse = ReturnOneOptionLicenseResponse.XmlDeserialize(text)
        If response Is Nothing Then Return 0
        ClientDllIf.dspMessage = response.ServerMsg
        If Not response.Status Then Return response.ReturnCode
        ClientDllIf.CGotData = True
        Return 1
    End Function

End Class
