Imports System.Configuration
Imports ServerIfCommon

''' <summary>
''' The session with the licence server, at the server URLs of the application config (appSettings
''' ServerUrl1 and ServerUrl2). Every call sends one request with what ClientDllIf has set (user,
''' passwords, application, the options it collected or the one option it is given) and reads the
''' answer into ClientDllIf's state. It returns the codes of ClientDllIf: 1 success, -1 ID or
''' password refused, the server's code for a refused licence, -53 when no server answers or the
''' server cannot reach its database, 0 for an answer that cannot be read.
''' </summary>
Friend Class ServerSession

    ' licence request
    Friend Function ch() As Integer
        Return Licence("ADLicenseRequest", Collected(), False)
    End Function

    ' licence return
    Friend Function ci() As Integer
        Return Returned(Collected())
    End Function

    ' client information
    Friend Function cj() As Integer
        If Not Connected() Then Return -53
        Dim response As BDLoginResponse = BDLoginResponse.XmlDeserialize(j.ri.WebReferences.ADLogin(LoginRequest().XmlSerialize()))
        If response Is Nothing Then Return 0
        Return ReadLogin(response)
    End Function

    ' registered option information
    Friend Function ck() As Integer
        Return Licence("BDLicenseInfo", Collected(), True)
    End Function

    ' licence attestation
    Friend Function cd() As Integer
        Return Licence("ADLicenseRequest", Collected(), False)
    End Function

    Friend Function cd(ByVal value As Integer) As Short
        Return CShort(Licence("ADLicenseRequest", One(value), False))
    End Function

    ' return of one option licence
    Friend Function ce(ByVal id As Integer) As Integer
        Return Returned(One(id))
    End Function

    Friend Function cf(ByVal value As Integer) As Short
        Return CShort(Returned(One(value)))
    End Function

    Friend Function cg() As Integer
        Return Returned(Collected())
    End Function

    ' licence reget: 0 for success, as ClientDllIf.LicenseReget says
    Friend Function mf() As Integer
        Dim rtn As Integer = Licence("ADLicenseReget", Collected(), False)
        Return If(rtn = 1, 0, rtn)
    End Function

    Friend Function mg() As Short
        Return CShort(mf())
    End Function

    ' request of one option licence
    Friend Function mi(ByVal id As Integer) As Integer
        Return Licence("ADLicenseRequest", One(id), False)
    End Function

    ''' <summary>
    ''' Reads a licence answer: message and code always; on a grant the user name, maintenance day,
    ''' licence form, expiration day and the options (the registered ones when registered is True,
    ''' else the owned ones). GotInformation follows the answer.
    ''' </summary>
    Private Function Read(ByVal response As BDLicenseResponse, ByVal registered As Boolean) As Integer
        Dim rtn As Integer = ReadLogin(response.LoginResponse)
        If rtn = 1 Then rtn = response.ReturnCode
        ClientDllIf.CGotData = (rtn = 1)
        If rtn <> 1 OrElse response.LicenseInfos.Count = 0 Then Return rtn
        Dim info As BDLicenseInfo = response.LicenseInfos(0)
        ClientDllIf.dspLicenseInfo = info
        B.la = info.LicenseForm
        ClientDllIf.dspLicenseForm = info.LicenseForm
        B.lb = info.ExpirationDate
        ClientDllIf.dspExpirationDay = info.ExpirationDate
        If registered Then
            ClientDllIf.dspExtendedAppOptionList = info.Options
        Else
            B.lv = info.Options
            ClientDllIf.dspAppOptionList = info.Options
        End If
        Return 1
    End Function

    Private Function ReadLogin(ByVal response As BDLoginResponse) As Integer
        ClientDllIf.dspMessage = response.ServerMsg
        If response.SQLServerConErr Then Return -53
        If Not response.Status Then Return -1
        B.lf = response.UserName
        ClientDllIf.dspUserName = response.UserName
        ClientDllIf.dspMaintenanceDay = response.MaintenanceDate
        Return 1
    End Function

    Private Function Connected() As Boolean
        If j.ri Is Nothing Then
            j.ri = New CommonLibrary.ClientServerConnect()
            j.ri.ServerUrl1 = ConfigurationManager.AppSettings("ServerUrl1")
            j.ri.ServerUrl2 = ConfigurationManager.AppSettings("ServerUrl2")
        End If
        Return j.ri.WebReferences IsNot Nothing OrElse j.ri.Reconnection()
    End Function

    Private Function LoginRequest() As BDLoginRequest
        Dim request As New BDLoginRequest()
        request.UserID = B.kr
        request.Password = B.kt
        request.NewPassword = B.A
        Return request
    End Function

    ' The options of ClientDllAccess (B.ln) and of CallFunction mode 6 (B.lm, whose last slot stays empty).
    Private Function Collected() As List(Of [Option])
        Dim list As New List(Of [Option])
        For Each item As B.OptionInfoStructure In B.ln
            list.Add(New [Option] With {.OptionID = CByte(item.ID), .OptionType = item.Type})
        Next
        For i As Integer = 0 To B.lm.Length - 2
            list.Add(New [Option] With {.OptionID = CByte(B.lm(i).ID), .OptionType = B.lm(i).Type})
        Next
        Return list
    End Function

    Private Function One(ByVal id As Integer) As List(Of [Option])
        Return New List(Of [Option]) From {New [Option] With {.OptionID = CByte(id)}}
    End Function

    ' Sends the request of the named ServerIF call: the login, the application and the options.
    Private Function Send(ByVal name As String, ByVal options As List(Of [Option])) As String
        Dim request As New BDLicenseRequest()
        request.LoginRequest = LoginRequest()
        Dim info As New BDLicenseInfo()
        info.ApplicationID = B.ku
        info.ApplicationName = B.kv
        info.ApplicationVersion = B.kw
        info.ApplicationRevision = B.kx
        info.InstallationDir = B.ky
        info.OptionExist = B.kz
        info.UsingUserName = B.lj
        info.Options = options
        request.LicenseInfos.Add(info)
        Return CStr(CallByName(j.ri.WebReferences, name, CallType.Method, request.XmlSerialize()))
    End Function

    Private Function Licence(ByVal name As String, ByVal options As List(Of [Option]), ByVal registered As Boolean) As Integer
        If Not Connected() Then Return -53
        Dim response As BDLicenseResponse = BDLicenseResponse.XmlDeserialize(Send(name, options))
        If response Is Nothing Then Return 0
        Return Read(response, registered)
    End Function

    ' A return's answer is ReturnOneOptionLicenseResponse.
    Private Function Returned(ByVal options As List(Of [Option])) As Integer
        If Not Connected() Then Return -53
        Dim response As ReturnOneOptionLicenseResponse = ReturnOneOptionLicenseResponse.XmlDeserialize(Send("ADLicenseReturn", options))
        If response Is Nothing Then Return 0
        ClientDllIf.dspMessage = response.ServerMsg
        If Not response.Status Then Return response.ReturnCode
        Return 1
    End Function

End Class
