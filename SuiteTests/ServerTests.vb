Imports System.Configuration
Imports System.Threading
Imports CommonLibrary
Imports CommonLibrary.SCNetworkProtect
Imports ServerIfCommon
Imports Xunit

' 006 and 002: the data contracts, and the web-service client against the refusing stand-in.
Public Class ServerTests
    Private ReadOnly url As String = ConfigurationManager.AppSettings("ServerUrl1")

    <Fact>
    Public Sub ContractsRoundTripAndRefuseMalformedXml()
        Dim login As New BDLoginResponse With {.Status = True, .ServerMsg = "m", .SQLServerConErr = True}
        Dim info As New BDLicenseInfo With {.ApplicationID = 65001, .ApplicationName = "n", .LicenseForm = 2, .UsingLicenseID = 7}
        Dim request As New BDLicenseRequest()
        request.LoginRequest.UserID = "u"
        Dim response As New BDLicenseResponse With {.LoginResponse = login}
        Dim code As New LicenseCode With {.ApplicationVersion = 3, .Status = True, .ServerMsg = "c"}
        Dim opt As New [Option] With {.OptionID = 20, .OptionType = 4}
        Dim ret As New ReturnOneOptionLicenseResponse With {.ReturnCode = -7}

        Assert.True(BDLoginResponse.XmlDeserialize(login.XmlSerialize()).SQLServerConErr)
        Assert.Equal(7, BDLicenseInfo.XmlDeserialize(info.XmlSerialize()).UsingLicenseID)
        Assert.Equal("u", BDLicenseRequest.XmlDeserialize(request.XmlSerialize()).LoginRequest.UserID)
        Assert.Equal("m", BDLicenseResponse.XmlDeserialize(response.XmlSerialize()).LoginResponse.ServerMsg)
        Assert.Equal(CShort(3), LicenseCode.XmlDeserialize(code.XmlSerialize()).ApplicationVersion)
        Assert.Equal(4, [Option].XmlDeserialize(opt.XmlSerialize()).OptionType)
        Assert.Equal(-7, ReturnOneOptionLicenseResponse.XmlDeserialize(ret.XmlSerialize()).ReturnCode)

        Assert.Null(BDLoginResponse.XmlDeserialize("<BDLoginResponse><Status>"))
        Assert.Null(BDLicenseResponse.XmlDeserialize(login.XmlSerialize()))
        Assert.Null(LicenseCode.XmlDeserialize(Nothing))
    End Sub

    <Fact>
    Public Sub SyncAndAsyncCallsAreRefused()
        Dim server As New ServerIF(url)
        Dim login As BDLoginResponse = BDLoginResponse.XmlDeserialize(server.ADLogin(New BDLoginRequest With {.UserID = "u"}.XmlSerialize()))
        Assert.False(login.Status)
        Assert.NotEqual("", login.ServerMsg)

        Dim done As New ManualResetEventSlim()
        Dim result As String = Nothing
        AddHandler server.BDLicenseInfoCompleted, Sub(sender, e)
                                                      result = e.Result
                                                      done.Set()
                                                  End Sub
        server.BDLicenseInfoAsync(New BDLicenseRequest().XmlSerialize())
        Assert.True(done.Wait(30000))
        Assert.False(BDLicenseResponse.XmlDeserialize(result).LoginResponse.Status)
    End Sub

    <Fact>
    Public Sub ReconnectionFallsBackToUrl2()
        Dim dead As New UriBuilder(url)
        dead.Port = 9
        Dim connect As New ClientServerConnect With {.ServerUrl1 = dead.Uri.ToString(), .ServerUrl2 = url, .ServerRetryinterval = 2}
        Assert.True(connect.Reconnection())
        Assert.Equal(url, connect.WebReferences.Url)
        connect.ServerUrl2 = dead.Uri.ToString()
        Assert.False(connect.Reconnection())
    End Sub
End Class
