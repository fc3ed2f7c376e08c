Imports ClientDll_GB
Imports Xunit

' 001: ClientDllAccess and ClientDllIf as SCPlicense calls them, with the refusing stand-in.
Public Class ClientDllTests

    Private Shared Function CallMode(mode As Integer, ByRef int0 As Integer, ByRef int1 As Integer) As Boolean
        Dim s As String = "", b As Boolean, d As Date, i As Integer, f As Double
        Return New ClientDllIf().CallFunction(mode, s, s, s, s, s, s, s, s, s, s, b, b, b, b, b, b, b, b, b, b,
                                              d, d, d, d, d, d, d, d, d, d, int0, int1, i, i, i, i, i, i, i, i,
                                              f, f, f, f, f, f, f, f, f, f, s)
    End Function

    <Fact>
    Public Sub LicenseRequestReturnsTheRefusal()
        Dim access As New ClientDllAccess()
        access.SetUserID("user")
        access.SetUserPW("pw")
        access.SetApplicationID(65001)
        access.SetApplicationVer(100)
        access.SetOptionID(20)
        access.SetOptionID(21)
        Assert.Equal(-1, access.LicenseRequest())
        Assert.Equal(-1, access.LicenseReturn())
        Assert.Equal(-1, access.GetOneOptionLicense(20))
        Assert.Equal(-1, access.GetRegOptionCount())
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
