Module basWindow
    Private Declare Function GetWindowText Lib "user32.dll" Alias "GetWindowTextA" (ByVal hWnd As IntPtr, ByVal lpString As String, ByVal nMaxCount As Integer) As Integer
    Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As String) As IntPtr
    Private Const WM_SETTINGCHANGE As Integer = &H1A

    Public Function getWindowTitle(hWnd As IntPtr) As String
        Dim sTmp As String = Space(256)
        Dim lngLen As Integer = GetWindowText(hWnd, sTmp, Len(sTmp))
        getWindowTitle = Left(sTmp, lngLen)
    End Function
    ' Tells the add-on window that HKCU\Environment has changed.
    Public Sub sendMessageToSCP(hWnd As IntPtr)
        SendMessage(hWnd, WM_SETTINGCHANGE, IntPtr.Zero, "Environment")
    End Sub
End Module
