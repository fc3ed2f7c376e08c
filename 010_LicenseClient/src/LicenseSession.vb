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

End Class
