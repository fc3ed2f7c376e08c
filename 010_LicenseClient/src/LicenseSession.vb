Imports ServerIfCommon

''' <summary>
''' Creating a session assigns a new connection object to j.ri with both server addresses, a
''' retry interval of 5 and the wait dialog text, replacing any object already held there.
''' </summary>
Friend Class LicenseSession

    REM ====================================================================== 
    REM  メンバー定数、変数、列挙体定義
    REM ====================================================================== 

    REM データ格納クラス
    Private loginRequest As ServerIfCommon.BDLoginRequest
    ''' <summary>
    ''' The constructor never assigns this field, so it stays Nothing until set elsewhere.
    ''' </summary>
    Private licenseFormData As LicenseForm
    ''' <summary>
    ''' Created in the constructor, so it is never Nothing right after construction.
    ''' </summary>
    Private dataStore As I

    REM ライセンス情報受け皿
    Private licenseInfoList As List(Of ServerIfCommon.BDLicenseInfo)

    REM 接続方法設定
    Private connectWithoutLogin As Boolean

    REM ----------------------------------------------------------------------
    REM 機能  : コンストラクタ
    REM 返り値: なし
    REM 引き数: なし
    REM 備考  : なし
    REM ----------------------------------------------------------------------
    Friend Sub New()

        REM データ格納クラス
        Me.dataStore = New I()

        REM ライセンス情報受け皿
        Me.licenseInfoList = New List(Of BDLicenseInfo)()

        REM 接続方法設定
        Me.connectWithoutLogin = False

        REM ClientServerConnectインスタンス作成
        j.ri = New CommonLibrary.ClientServerConnect()
        REM サーバーアドレス設定1
        j.ri.ServerUrl1 = d.I
        REM サーバーアドレス設定2
        j.ri.ServerUrl2 = d.j
        REM 再接続インターバル
        j.ri.ServerRetryinterval = 5
        REM ウェイトダイアログのテキスト設定
        j.ri.WaitDialogText = CType(StringTable.EmbeddedString114(), String)

    End Sub

    REM ----------------------------------------------------------------------
    REM 機能  : ライセンス情報取得 (BDLicenseInfo)
    REM 返り値: なし
    REM 引き数: form - ライセンスフォーム, grid - そのタブのグリッド
    REM 備考  : 拒否またはサーバー無応答のときはメッセージのみ
    REM ----------------------------------------------------------------------
    Friend Sub GetLicenseInfo(ByVal form As LicenseForm, ByVal grid As DataGridView)
        Me.licenseFormData = form
        Me.loginRequest = form._loginRequest
        Dim request As New BDLicenseRequest()
        request.LoginRequest = Me.loginRequest
        Dim response As BDLicenseResponse = Nothing
        Try
            If j.ri.Reconnection() Then response = BDLicenseResponse.XmlDeserialize(j.ri.WebReferences.BDLicenseInfo(request.XmlSerialize()))
        Catch ex As Exception
        End Try
        If response Is Nothing Then
            MessageBox.Show(j.ri.WaitDialogText, form.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf Not response.LoginResponse.Status Then
            MessageBox.Show(response.LoginResponse.ServerMsg, form.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ShowLicenseList(response.LicenseInfos, grid)
        End If
    End Sub

    REM ----------------------------------------------------------------------
    REM 機能  : ライセンス一覧表示
    REM 返り値: なし
    REM 引き数: infos - 回答のライセンス一覧, grid - 表示するグリッド
    REM 備考  : ライセンスごとに LicenseData 1件とグリッド1行。隠し列はライセンスの番号
    REM ----------------------------------------------------------------------
    Friend Sub ShowLicenseList(ByVal infos As List(Of BDLicenseInfo), ByVal grid As DataGridView)
        Me.licenseInfoList = infos
        Me.licenseFormData._licenseInfos = infos
        Me.licenseFormData._appInfos = New List(Of LicenseData)
        grid.Rows.Clear()
        For index As Integer = 0 To infos.Count - 1
            Dim info As BDLicenseInfo = infos(index)
            Dim data As New LicenseData("", "")
            data.ApplicationId = info.ApplicationID
            data.Title = info.ApplicationName
            data.ApplicationVersion = info.ApplicationVersion
            data.FormType = CType(info.LicenseForm, Enums.LicenseFormEnum)
            Me.licenseFormData.AddOptions(data, info.Options)
            Me.licenseFormData._appInfos.Add(data)
            grid.Rows.Add(False, info.ApplicationName, info.ApplicationID, info.ApplicationVersion, info.ApplicationRevision, info.LicenseID, info.UsingLicenseID, index)
        Next
    End Sub

End Class
