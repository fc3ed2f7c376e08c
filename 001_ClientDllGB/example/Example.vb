' Calls the COM class ClientDllIf as an add-on does: the application, two options (mode 6), the
' licence attestation (mode 1), the owned option count (mode 4), the first option's ID (mode 5)
' and DllVersion. App.config points it at the licence server.
Module Example
    Private ReadOnly dll As New ClientDll_GB.ClientDllIf()

    Private Function CallMode(mode As Integer, str0 As String, ByRef int0 As Integer, ByRef int1 As Integer) As Boolean
        Dim s As String = "", b As Boolean, d As Date, i As Integer, f As Double
        Return dll.CallFunction(mode, str0, s, s, s, s, s, s, s, s, s, b, b, b, b, b, b, b, b, b, b,
                                d, d, d, d, d, d, d, d, d, d, int0, int1, i, i, i, i, i, i, i, i,
                                f, f, f, f, f, f, f, f, f, f, s)
    End Function

    Sub Main()
        Dim int0, int1 As Integer
        Console.WriteLine("DllVersion: " & dll.DllVersion)
        dll.ApplicationID = 65001
        dll.ApplicationName = "SCP"
        dll.ApplicationVersion = 100
        int0 = 20 : int1 = 0 : CallMode(6, "option 20", int0, int1)
        int0 = 21 : int1 = 0 : CallMode(6, "option 21", int0, int1)
        Console.WriteLine("mode 1 (attestation): " & CallMode(1, "", int0, int1) & ", code " & int0)
        Console.WriteLine("mode 4 (owned options): " & CallMode(4, "", int0, int1) & ", count " & int0)
        int0 = 0
        Console.WriteLine("mode 5 (option 0): " & CallMode(5, "", int0, int1) & ", ID " & int1)
    End Sub
End Module
