Public Class Form2

    Dim ClsFunc As New ProxySettings
    Dim Proxy_status As ProxySettings.SettingsSnapshot

    Public Sub New()
        InitializeComponent()
        AddHandler BtnSave.Click, AddressOf BtnSave_Click
        AddHandler ChkProxyUse.CheckedChanged, AddressOf ChkProxyUse_CheckedChanged
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = AppResources.AppIcon
        Me.Text = Me.Text.Replace(fonts.con_text, fonts.neu_text)


        LoadProxySettings()

    End Sub

    Private Sub from_closing(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEnd.Click, MyBase.FormClosing
        Me.Close()
    End Sub


    Private Sub daten_prüfung(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtPort.KeyPress, TxtPort2.KeyPress
        Dim c As Char = e.KeyChar

        ' Setting Handled drops every key except 0-9 and backspace; ConsoleKey.Backspace has value
        ' 8, the same code as the backspace character, so the comparison works.
        If ((c < "0"c Or c > "9"c) And (c <> ChrW(ConsoleKey.Backspace))) Then
            e.Handled = True
        End If
    End Sub
End Class
