Imports ClientDll_GB
Imports ServerIfCommon
Imports Xunit

' 001: ClientDllAccess and ClientDllIf as SCPlicense calls them, with the refusing stand-in or a
' server of the test's own.
Public Class ClientDllTests

    ' A server of the test's own, that the session is pointed at.
    Private Shared Function Serve(answer As Func(Of String, String)) As Listener
        Dim server As New Listener(answer)
        j.ri = New CommonLibrary.ClientServerConnect With {.ServerUrl1 = server.Url}
        Return server
    End Function

    ' The stand-in's refusal of a licence request.
    Private Shared Function Refusal(name As String) As String
        Return New BDLicenseResponse().XmlSerialize()
    End Function

    Private Shared Function Grant(ParamArray ids As Byte()) As String
        Dim info As New BDLicenseInfo With {.LicenseForm = 1, .ExpirationDate = Date.Today.AddDays(30)}
        info.Options.AddRange(ids.Select(Function(id) New [Option] With {.OptionID = id}))
        Dim response As New BDLicenseResponse With {.ReturnCode = 1}
        response.LoginResponse = New BDLoginResponse With {.Status = True, .ServerMsg = "granted", .UserName = "Tanaka"}
        response.LicenseInfos.Add(info)
        Return response.XmlSerialize()
    End Function

    Private Shared Function NewAccess() As ClientDllAccess
        Dim access As New ClientDllAccess()
        access.SetUserID("user")
        access.SetUserPW("alpha1")
        access.SetApplicationID(65002)
        access.SetApplicationVer(100)
        access.ClsOptionID()
        access.SetOptionID(20)
        access.SetOptionID(21)
        Return access
    End Function

    Private Shared Function CallMode(mode As Integer, ByRef int0 As Integer, ByRef int1 As Integer) As Boolean
        Dim s As String = "", b As Boolean, d As Date, i As Integer, f As Double
        Return New ClientDllIf().CallFunction(mode, s, s, s, s, s, s, s, s, s, s, b, b, b, b, b, b, b, b, b, b,
                                              d, d, d, d, d, d, d, d, d, d, int0, int1, i, i, i, i, i, i, i, i,
                                              f, f, f, f, f, f, f, f, f, f, s)
    End Function

    <Fact>
    Public Sub LicenseRequestReturnsTheRefusal()
        Dim access As ClientDllAccess = NewAccess()
        Assert.Equal(-1, access.LicenseRequest())
        Assert.Equal(-1, access.LicenseReturn())
        Assert.Equal(-1, access.GetOneOptionLicense(20))
        Assert.Equal(-1, access.GetRegOptionCount())
    End Sub

    <Fact>
    Public Sub LicenseRequestSendsPasswordApplicationAndOptions()
        Using server As Listener = Serve(AddressOf Refusal)
            Assert.Equal(-1, NewAccess().LicenseRequest())
            Dim request As BDLicenseRequest = BDLicenseRequest.XmlDeserialize(server.Requests.Single().Value)
            Assert.Equal("alpha1", request.LoginRequest.Password)
            Assert.Equal(65002, CInt(request.LicenseInfos(0).ApplicationID))
            Assert.Equal({0, 20, 21}, request.LicenseInfos(0).Options.Select(Function(o) CInt(o.OptionID)))
        End Using
    End Sub

    <Fact>
    Public Sub GrantFillsTheStateAndARefusalResetsIt()
        Using server As Listener = Serve(Function(name) If(name = "BDLicenseInfo", Grant(22), Grant(20, 21)))
            Try
                Dim access As ClientDllAccess = NewAccess()
                Assert.Equal(1, access.LicenseRequest())
                Assert.True(access.GotInformation)
                Assert.Equal(2, access.GetOwnedOptionCount())
                Assert.Equal(21, access.GetOwnedOptionID(2))
                Assert.Equal(1, access.GetRegOptionCount())
                Assert.Equal(22, access.GetRegOptionID(1))
                Assert.Equal("Tanaka", access.UserName)
                Assert.Equal("1", access.LicenseForm)
                Assert.Equal(30L, access.RetentionPeriod)
                server.Answer = AddressOf Refusal
                Assert.Equal(-1, access.LicenseRequest())
                Assert.False(access.GotInformation)
            Finally
                B.lv = New List(Of [Option])
                ClientDllIf.dspAppOptionList = B.lv
                ClientDllIf.dspExtendedAppOptionList = New List(Of [Option])
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub OptionListRules()
        Dim access As New ClientDllAccess()
        access.SetOptionID(5)
        access.SetOptionID(5)
        Assert.Equal(2, CType(GetField(access, "m_UserOptionInfo"), Array).Length)
        access.ClsOptionID()
        Assert.Equal(1, CType(GetField(access, "m_UserOptionInfo"), Array).Length)
        Assert.Equal(-1, access.GetOwnedOptionID(0))
        Assert.Equal(-1, access.GetOwnedOptionID(99))
    End Sub

    <Fact>
    Public Sub CallFunctionModes()
        Dim int0 As Integer = 99, int1 As Integer = 99
        Assert.False(CallMode(1, int0, int1))
        Assert.Equal(-1, int0)
        Assert.True(CallMode(4, int0, int1))
        Assert.Equal(0, int0)
        Assert.True(CallMode(5, int0, int1))
        Assert.Equal(-1, int1)
        Assert.False(CallMode(7, int0, int1))
        int0 = 2
        Assert.False(CallMode(9, int0, int1))
    End Sub

    <Fact>
    Public Sub RetentionPeriodCountsDaysToExpiration()
        ClientDllIf.dspExpirationDay = Date.Today.AddDays(10)
        Assert.Equal(10L, New ClientDllAccess().RetentionPeriod)
        ClientDllIf.dspExpirationDay = Date.Today.AddDays(-3)
        Assert.Equal(-3L, New ClientDllAccess().RetentionPeriod)
    End Sub
End Class
