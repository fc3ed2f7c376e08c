''' <summary>
''' Lets the user view, check and save proxy settings through a ProxySettings object whose KeyPath
''' is set from Options.MyHizokuIni before loading. On load, MyDspSet reads the stored values into
''' MyOldSetting and copies them to the controls. Save validates, writes through SaveSettings, then
''' copies the saved values back into MyOldSetting. FormClosing compares the controls with
''' MyOldSetting to decide whether to ask before discarding edits. The CheckedChanged handlers keep
''' the address, port and credential fields enabled only when the options they depend on are
''' checked.
''' </summary>
Public Class ProxySettingsForm

    Private MyProxyINI As ProxySettings = New ProxySettings '実装
    Private MyOldSetting As ProxySettings.SettingsSnapshot = Nothing '古い設定値を保持

    '画面の初期化
    Private Sub ProxySetForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Me.Icon = AppResources.AppIcon

        Me.Text = Me.Text.Replace("{Version}", AppResources.LibVersion())

        Call MyDspSet() '表示

    End Sub

    '離れ際の処理
    Private Sub ProxySetForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' The prompt appears only when at least one of the six values differs from the last loaded
        ' or saved snapshot. For example, if the port goes from 8080 to 8081 and the user answers
        ' No, the form stays open. Answering Yes closes it without saving.
        If (MyOldSetting.IsEnabled <> Me.ChkProxyUse.Checked _
            Or MyOldSetting.Host <> Me.TxtAddress.Text _
            Or MyOldSetting.Port <> Me.TxtPort.Text _
            Or MyOldSetting.UserName <> Me.TxtUserName.Text _
            Or MyOldSetting.Password <> Me.TxtPassword.Text _
            Or MyOldSetting.UserAuth <> Me.ChkUserAuth.Checked) _
            AndAlso MessageBox.Show(AppResources.velvimexDspProxyCancel, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            e.Cancel = True
        End If

    End Sub

    '中止ボタン
    Private Sub BtnEnd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEnd.Click

        Me.Close()

    End Sub

    '保存ボタン
    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSave.Click

        ' A failed check returns before anything is written. The check also trims the text boxes,
        ' so the trimmed values are what get saved.
        If ProxyDspCheck() = False Then
            Exit Sub
        End If

        MyProxyINI.SaveSettings(Me.ChkProxyUse.Checked, Me.TxtAddress.Text, Me.TxtPort.Text, _
                                Me.TxtUserName.Text, Me.TxtPassword.Text, Me.ChkUserAuth.Checked, "", "", "", "")

        '正常保存返し  
        MessageBox.Show(AppResources.velvimexDspProxyReStoreSucsess, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        'オリジナルエリア書き込み
        MyOldSetting.IsEnabled = Me.ChkProxyUse.Checked
        ' Making the snapshot match what was just saved means closing right after a save finds no
        ' differences and asks nothing.
        MyOldSetting.Host = Me.TxtAddress.Text
        MyOldSetting.Port = Me.TxtPort.Text
        MyOldSetting.UserName = Me.TxtUserName.Text
        MyOldSetting.Password = Me.TxtPassword.Text
        MyOldSetting.UserAuth = Me.ChkUserAuth.Checked

    End Sub

    '個別設定の概要の『チェック』が押された時の挙動
    Private Sub ChkProxyUse_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkProxyUse.CheckedChanged

        ProxySetAreaStateSet(Me.ChkProxyUse.Checked)

        ' Credential boxes are enabled only when both the proxy and authentication are checked.
        ' Turning the proxy off also locks the authentication checkbox.
        If Me.ChkProxyUse.Checked = True Then

            Me.ChkUserAuth.Enabled = True

            If Me.ChkUserAuth.Checked = True Then
                Me.TxtUserName.Enabled = True
                Me.TxtPassword.Enabled = True
            Else
                Me.TxtUserName.Enabled = False
                Me.TxtPassword.Enabled = False
            End If

        Else

            Me.TxtUserName.Enabled = False
            Me.TxtPassword.Enabled = False
            Me.ChkUserAuth.Enabled = False

        End If

    End Sub

    '認証使用のチェックボックス
    Private Sub ChkUserAuth_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkUserAuth.CheckedChanged

        ' This handler ignores the proxy checkbox. It still works because the authentication
        ' checkbox is disabled whenever the proxy is off.
        TxtUserName.Enabled = ChkUserAuth.Checked
        TxtPassword.Enabled = ChkUserAuth.Checked

    End Sub

    ' ポート
    Private Sub TxtPort_KeyPress_1(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtPort.KeyPress
        ' Only the digits 0–9 and backspace get through. For example, typing "a" is swallowed and
        ' typing "8" is accepted.
        If (e.KeyChar < "0"c Or "9"c < e.KeyChar) And e.KeyChar <> vbBack Then
            e.Handled = True
        End If

    End Sub

    '初期表示した時の事
    Private Sub MyDspSet()

        ' KeyPath must be set before LoadSettings so the values are read from that location.
        MyProxyINI.KeyPath = Options.MyHizokuIni '実装物の初期化

        Call MyProxyINI.LoadSettings(MyOldSetting.IsEnabled, MyOldSetting.Host, MyOldSetting.Port, _
                                     MyOldSetting.UserName, MyOldSetting.Password, MyOldSetting.UserAuth, _
                                     "", "", "", "", 0)
        Me.ChkProxyUse.Checked = MyOldSetting.IsEnabled                  ' 設定
        Me.TxtAddress.Text = MyOldSetting.Host                           ' サーバー
        Me.TxtPort.Text = MyOldSetting.Port                              ' ポート
        Me.TxtUserName.Text = MyOldSetting.UserName                      ' ユーザー名
        Me.TxtPassword.Text = MyOldSetting.Password                      ' パスワード
        Call ProxySetAreaStateSet(Me.ChkProxyUse.Checked)
        ' Setting this fires ChkUserAuth_CheckedChanged, which enables the credential boxes
        ' without looking at the proxy checkbox. The block below runs afterwards to reapply the
        ' full rule.
        Me.ChkUserAuth.Checked = MyOldSetting.UserAuth                   ' 認証
        If Me.ChkProxyUse.Checked = True Then
            Me.ChkUserAuth.Enabled = True
            If Me.ChkUserAuth.Checked = True Then
                Me.TxtUserName.Enabled = True
                Me.TxtPassword.Enabled = True
            Else
                Me.TxtUserName.Enabled = False
                Me.TxtPassword.Enabled = False
            End If
        Else
            Me.TxtUserName.Enabled = False
            Me.TxtPassword.Enabled = False
            Me.ChkUserAuth.Enabled = False
        End If

    End Sub

    Private Sub ProxySetAreaStateSet(ByVal mcnHantei As Boolean)
        Me.TxtAddress.Enabled = mcnHantei
        Me.TxtPort.Enabled = mcnHantei
    End Sub

    '保存ボタンを押した時に該当しない場合エラーを出力
    Private Function ProxyDspCheck() As Boolean

        ' With the proxy off, nothing is trimmed or checked, so blank or partial fields are saved
        ' as they are.
        If Me.ChkProxyUse.Checked = False Then Return True

        Me.TxtAddress.Text = Trim(Me.TxtAddress.Text)
        Me.TxtPort.Text = Trim(Me.TxtPort.Text)
        Me.TxtUserName.Text = Trim(Me.TxtUserName.Text)
        Me.TxtPassword.Text = Trim(Me.TxtPassword.Text)

        Dim MyError As String = ""

        ' Only the first missing field is reported, in the order address, port, then user name.
        ' The user name is required only when authentication is checked. If both address and port
        ' are blank, only the address label appears in the message.
        If Me.TxtAddress.Text = "" Then
            MyError = Me.LblAddress.Text
        ElseIf Me.TxtPort.Text = "" Then
            MyError = Me.LblPort.Text
        ElseIf Me.ChkUserAuth.Checked AndAlso Me.TxtUserName.Text = "" Then
            MyError = Me.LblUserName.Text
        Else
            Return True
        End If
        MyError = MyError & AppResources.velvimexDspError
        MessageBox.Show(MyError, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return False

    End Function

End Class
