''' <summary>
''' Edits two groups of proxy settings in a dialog. On load, the ProxySettings helper fills the
''' Proxy_status snapshot, which in turn fills the text boxes and the enable check box. Save checks
''' group 1 when proxies are enabled, then writes every field back through the same helper. UserAuth
''' is read but not shown and is passed back unchanged on save. The check box enables or disables
''' both group boxes together.
''' </summary>
Public Class Form2

    Dim ClsFunc As New ProxySettings
    ''' <summary>
    ''' Filled by LoadProxySettings; BtnSave_Click reuses its UserAuth value, so that value comes
    ''' from the most recent load.
    ''' </summary>
    Dim Proxy_status As ProxySettings.SettingsSnapshot

    Public Sub New()
        InitializeComponent()
        ' These two handlers are attached here, so their methods carry no Handles clause; adding
        ' one would make them run twice per event.
        AddHandler BtnSave.Click, AddressOf BtnSave_Click
        AddHandler ChkProxyUse.CheckedChanged, AddressOf ChkProxyUse_CheckedChanged
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = AppResources.AppIcon
        Me.Text = Me.Text.Replace(TitleVersion.Placeholder, TitleVersion.Value)


        LoadProxySettings()

    End Sub

    Private Sub from_closing(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEnd.Click, MyBase.FormClosing
        ' From FormClosing the form is already closing, and Close would raise FormClosing again.
        If Not TypeOf e Is FormClosingEventArgs Then Me.Close()
    End Sub


    Private Sub daten_prüfung(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtPort.KeyPress, TxtPort2.KeyPress
        Dim c As Char = e.KeyChar

        ' Setting Handled drops every key except 0-9 and backspace; ConsoleKey.Backspace has value
        ' 8, the same code as the backspace character, so the comparison works.
        If ((c < "0"c Or c > "9"c) And (c <> ChrW(ConsoleKey.Backspace))) Then
            e.Handled = True
        End If
    End Sub

    ' Group 1 is kept where ProxySettingsForm keeps its proxy (host, port, userName, password); group
    ' 2 in the optional host2, port2, userName2 and password2 values.
    Private Sub LoadProxySettings()
        ' KeyPath is set before LoadSettings so the read uses Options.MyHizokuIni.
        ClsFunc.KeyPath = Options.MyHizokuIni
        With Proxy_status
            ClsFunc.LoadSettings(.IsEnabled, .Host, .Port, .UserName, .Password, .UserAuth, _
                                 .Host2, .Port2, .UserName2, .Password2, .Mode)
            ChkProxyUse.Checked = .IsEnabled
            TxtAddress.Text = .Host
            TxtPort.Text = .Port
            TxtUserName.Text = .UserName
            TxtPassword.Text = .Password
            TxtAddress2.Text = .Host2
            TxtPort2.Text = .Port2
            TxtUserName2.Text = .UserName2
            TxtPassword2.Text = .Password2
        End With
        ' Called directly because assigning Checked the value it already holds raises no
        ' CheckedChanged, which would leave the group boxes out of step.
        ChkProxyUse_CheckedChanged(ChkProxyUse, EventArgs.Empty)
    End Sub

    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        If ChkProxyUse.Checked Then
            Dim MyError As String = ""
            ' Only group 1's address and port are required, and only while proxies are enabled.
            ' The label of the first empty field starts the message, so a blank address shows
            ' LblAddress's text before the error text.
            If Trim(TxtAddress.Text) = "" Then
                MyError = LblAddress.Text
            ElseIf Trim(TxtPort.Text) = "" Then
                MyError = LblPort.Text
            End If
            If MyError <> "" Then
                MessageBox.Show(MyError & AppResources.velvimexDspError, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        ' The text is saved as typed, untrimmed, and Mode is not passed.
        ClsFunc.SaveSettings(ChkProxyUse.Checked, TxtAddress.Text, TxtPort.Text, TxtUserName.Text, TxtPassword.Text, Proxy_status.UserAuth, _
                             TxtAddress2.Text, TxtPort2.Text, TxtUserName2.Text, TxtPassword2.Text)
        MessageBox.Show(AppResources.velvimexDspProxyReStoreSucsess, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Private Sub ChkProxyUse_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        GrpProxy1.Enabled = ChkProxyUse.Checked
        GrpProxy2.Enabled = ChkProxyUse.Checked
    End Sub
End Class
