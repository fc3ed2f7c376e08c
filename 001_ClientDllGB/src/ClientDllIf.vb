' Exposes a COM-visible front end over licensing state and operations held on B. Callers set
' application details through write-only properties, then work either through the individual
' license methods or through CallFunction, which routes a numeric mode to them and returns outputs
' through its ByRef parameters. State lives on B rather than in the instance, so every ClientDllIf
' object reads and overwrites the same values. Option entries reach B by two separate routes:
' CallFunction mode 6 appends to the B.lm array, while the Friend RunOperation mode 3 appends the
' staged TmpOption values to B.ln. ApplicationID must be set before mode 6, because it creates the
' B.lm array that AddOptionInfo extends.
Imports System.Windows.Forms
Imports App.Resources

''' <summary>
''' ClientDllMainクラス　オブジェクト
''' </summary>
''' <remarks></remarks>
<ComClass("D6E7CE59-400E-4899-AF99-B7D0DEB19CAA", "C7C1AA45-72DE-45b8-B76D-4F6CBD84F601", "42222CBC-9097-467f-AFDE-6807333DCEE4")> _
Public Class ClientDllIf

    ''' <summary>
    ''' Only TmpOptionID sets this; RunOperation reads it in modes 3, 6 and 7.
    ''' </summary>
    Private _tmpOptionID As Long
    ''' <summary>
    ''' These two are Friend, so other code in the assembly can set them directly as well as through
    ''' their properties; RunOperation mode 3 reads all three staged values together.
    ''' </summary>
    Friend _tmpOptionName As String
    Friend _tmpOptionType As Integer

#Region "プロパティ"

    ''' <summary>
    ''' アプリケーションID
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property ApplicationID() As Integer
        Set(ByVal value As Integer)
            ' CUShort throws OverflowException for values below 0 or above 65535. Replacing B.lm
            ' with a single default element also discards every option added earlier by
            ' AddOptionInfo.
            B.ku = CUShort(value)
            'これを行っておけば、必要なだけ配列が増大するはず
            B.lm = New B.OptionInfoStructure(0) {}
        End Set
    End Property

    ''' <summary>
    ''' アプリケーション名称
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property ApplicationName() As String
        Set(ByVal value As String)
            B.kv = value
        End Set
    End Property

    ''' <summary>
    ''' アプリケーションバージョン
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property ApplicationVersion() As Short
        Set(ByVal value As Short)
            B.kw = value
        End Set
    End Property

    ''' <summary>
    ''' アプリケーションリビジョン
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property ApplicationRevision() As Short
        Set(ByVal value As Short)
            B.kx = value
        End Set
    End Property

    ''' <summary>
    ''' DLLバージョン
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property DllVersion() As String
        Get
            Dim ma As Reflection.Assembly
            Dim an As Reflection.AssemblyName
            Dim ve As Version

            ma = Reflection.Assembly.GetExecutingAssembly()
            an = ma.GetName()
            ve = an.Version()

            Return ve.ToString()

        End Get
    End Property

    ''' <summary>
    ''' インストール先ディレクトリ
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property ApplicationInstallationDir() As String
        Set(ByVal value As String)
            B.ky = value
        End Set
    End Property

    ''' <summary>
    ''' オプションチェックの有無
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property OptionExist() As Boolean
        Set(ByVal value As Boolean)
            B.kz = value
        End Set
    End Property

    ''' <summary>
    ''' ユーザー名称
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property UserName() As String
        Get
            ' UserName, LicenseForm and ExpirationDate only read from B; nothing in this class
            ' writes B.lf, B.la or B.lb, so they show whatever other code has stored there.
            Return B.lf
        End Get
    End Property

    ''' <summary>
    ''' ライセンス形態
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property LicenseForm() As Byte
        Get
            Return B.la
        End Get
    End Property

    ''' <summary>
    ''' 有効期限
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property ExpirationDate() As Date
        Get
            Return B.lb
        End Get
    End Property

    ''' <summary>
    ''' サイレントオプション
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SilentOption() As Boolean
        Get
            Return B.lg
        End Get
        Set(ByVal value As Boolean)
            B.lg = value
        End Set
    End Property

#End Region

#Region "メソッド"

    ''' <summary>
    ''' ライセンス認証処理
    ''' </summary>
    ''' <returns>返り値 1:認証　1以外：エラー番号</returns>
    ''' <remarks></remarks>
    Public Function LicenseAttestation() As Integer

        'セッションクラスのインスタンスが存在しない場合は、
        '0を返す様にする
        If B.ls Is Nothing Then
            ' Through CallFunction mode 1 this 0 fails the equals-1 test, so the call reports
            ' False.
            Return 0
        End If

        Return B.ls.cd()

    End Function

    ''' <summary>
    ''' ライセンス再取得処理
    ''' </summary>
    ''' <returns>返り値 0:再取得成功 　0以外：エラー番号</returns>
    ''' <remarks></remarks>
    Public Function LicenseReget() As Integer

        ' Unlike LicenseAttestation, this and LicenseReturn do not check B.ls for Nothing; the
        ' resulting NullReferenceException propagates, and CallFunction turns it into a message
        ' box and False.
        Return CInt(B.ls.mf())

    End Function

    ''' <summary>
    ''' ライセンス返却
    ''' </summary>
    ''' <returns>返り値 0:返却成功 　0以外：エラー番号</returns>
    ''' <remarks></remarks>
    Public Function LicenseReturn() As Integer

        Return B.ls.cg()

    End Function

    ''' <summary>
    ''' 契約OP数取得処理
    ''' </summary>
    ''' <returns>返り値 契約OP数</returns>
    ''' <remarks></remarks>
    Public Function GetOptionNum() As Integer

        ' Returns 0 both when B.lv is Nothing and when it is empty, so callers cannot tell the two
        ' cases apart.
        If B.lv Is Nothing Then
            Return 0
        End If

        Return B.lv.Count

    End Function

    ''' <summary>
    ''' 契約OPID取得処理
    ''' </summary>
    ''' <param name="Index">契約OPインデックス</param>
    ''' <returns>契約OPID</returns>
    ''' <remarks></remarks>
    Public Function GetOptionId(ByVal Index As Integer) As Integer

        Try

            ' Any exception, including a Nothing B.lv or an Index outside 0 to Count - 1, yields
            ' -1, which callers have to treat as no option.
            Return B.lv.Item(Index).OptionID

        Catch ex As Exception

            Return -1

        End Try

    End Function

    ''' <summary>
    ''' エラー検証テスト
    ''' </summary>
    ''' <param name="pMode">種類　0：ゼロ除算　1：ゼロ除算例外による</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ErrorTest(ByVal pMode As Integer) As Boolean

        ' Only modes 0 and 1 do anything. The function never assigns its return value, so it
        ' returns False whenever no exception escapes, including for any other pMode.
        Select Case pMode
            Case 0
                Dim j As Integer = 0
                ' With /, VB divides as Double, so 0 / 0 gives NaN instead of raising
                ' DivideByZeroException; any exception here comes from CInt converting that NaN to
                ' Integer.
                Dim i As Integer = CInt(0 / j)

            Case 1
                Try
                    Dim j As Integer = 0
                    Dim i As Integer = CInt(0 / j)
                Catch ex As Exception
                    ' Shows the message before re-throwing, so through CallFunction mode 9 the
                    ' user sees two message boxes: this one and the one in CallFunction's Catch.
                    MessageBox.Show(ex.Message, ResourceStrings.ReadString7850Len18())
                    Throw ex
                End Try

        End Select

    End Function

    ''' <summary>
    ''' DLL共通呼び出し関数
    ''' </summary>
    ''' <param name="mode">関数番号</param>
    ''' <param name="str0">文字列0</param>
    ''' <param name="str1">文字列1</param>
    ''' <param name="str2">文字列2</param>
    ''' <param name="str3">文字列3</param>
    ''' <param name="str4">文字列4</param>
    ''' <param name="str5">文字列5</param>
    ''' <param name="str6">文字列6</param>
    ''' <param name="str7">文字列7</param>
    ''' <param name="str8">文字列8</param>
    ''' <param name="str9">文字列9</param>
    ''' <param name="bol0">true or false 0</param>
    ''' <param name="bol1">true or false 1</param>
    ''' <param name="bol2">true or false 2</param>
    ''' <param name="bol3">true or false 3</param>
    ''' <param name="bol4">true or false 4</param>
    ''' <param name="bol5">true or false 5</param>
    ''' <param name="bol6">true or false 6</param>
    ''' <param name="bol7">true or false 7</param>
    ''' <param name="bol8">true or false 8</param>
    ''' <param name="bol9">true or false 9</param>
    ''' <param name="dt0">日付0</param>
    ''' <param name="dt1">日付1</param>
    ''' <param name="dt2">日付2</param>
    ''' <param name="dt3">日付3</param>
    ''' <param name="dt4">日付4</param>
    ''' <param name="dt5">日付5</param>
    ''' <param name="dt6">日付6</param>
    ''' <param name="dt7">日付7</param>
    ''' <param name="dt8">日付8</param>
    ''' <param name="dt9">日付9</param>
    ''' <param name="int0">数字0</param>
    ''' <param name="int1">数字1</param>
    ''' <param name="int2">数字2</param>
    ''' <param name="int3">数字3</param>
    ''' <param name="int4">数字4</param>
    ''' <param name="int5">数字5</param>
    ''' <param name="int6">数字6</param>
    ''' <param name="int7">数字7</param>
    ''' <param name="int8">数字8</param>
    ''' <param name="int9">数字9</param>
    ''' <param name="dbl0">小数0</param>
    ''' <param name="dbl1">小数1</param>
    ''' <param name="dbl2">小数2</param>
    ''' <param name="dbl3">小数3</param>
    ''' <param name="dbl4">小数4</param>
    ''' <param name="dbl5">小数5</param>
    ''' <param name="dbl6">小数6</param>
    ''' <param name="dbl7">小数7</param>
    ''' <param name="dbl8">小数8</param>
    ''' <param name="dbl9">小数9</param>
    ''' <param name="msg">エラーメッセージ</param>
    ''' <returns>true or false</returns>
    ''' <remarks></remarks>
    Public Function CallFunction(ByVal mode As Integer, ByRef str0 As String, _
                        ByRef str1 As String, _
                        ByRef str2 As String, _
                        ByRef str3 As String, _
                        ByRef str4 As String, _
                        ByRef str5 As String, _
                        ByRef str6 As String, _
                        ByRef str7 As String, _
                        ByRef str8 As String, _
                        ByRef str9 As String, _
                        ByRef bol0 As Boolean, _
                        ByRef bol1 As Boolean, _
                        ByRef bol2 As Boolean, _
                        ByRef bol3 As Boolean, _
                        ByRef bol4 As Boolean, _
                        ByRef bol5 As Boolean, _
                        ByRef bol6 As Boolean, _
                        ByRef bol7 As Boolean, _
                        ByRef bol8 As Boolean, _
                        ByRef bol9 As Boolean, _
                        ByRef dt0 As Date, _
                        ByRef dt1 As Date, _
                        ByRef dt2 As Date, _
                        ByRef dt3 As Date, _
                        ByRef dt4 As Date, _
                        ByRef dt5 As Date, _
                        ByRef dt6 As Date, _
                        ByRef dt7 As Date, _
                        ByRef dt8 As Date, _
                        ByRef dt9 As Date, _
                        ByRef int0 As Integer, _
                        ByRef int1 As Integer, _
                        ByRef int2 As Integer, _
                        ByRef int3 As Integer, _
                        ByRef int4 As Integer, _
                        ByRef int5 As Integer, _
                        ByRef int6 As Integer, _
                        ByRef int7 As Integer, _
                        ByRef int8 As Integer, _
                        ByRef int9 As Integer, _
                        ByRef dbl0 As Double, _
                        ByRef dbl1 As Double, _
                        ByRef dbl2 As Double, _
                        ByRef dbl3 As Double, _
                        ByRef dbl4 As Double, _
                        ByRef dbl5 As Double, _
                        ByRef dbl6 As Double, _
                        ByRef dbl7 As Double, _
                        ByRef dbl8 As Double, _
                        ByRef dbl9 As Double, _
                        ByRef msg As String) As Boolean

        ' result starts True, so modes 4, 5, 6, 10, 11 and 12 report True whenever they finish
        ' without an exception; their real outputs go back through int0, int1 or int2.
        Dim result As Boolean = True

        Try
            ' B.ll is set True on every call before dispatch; only mode 1 then replaces it with
            ' bol0, so every other mode leaves it True.
            B.ll = True
            Select Case mode
                Case 1

                    '機能1：ライセンス認証処理
                    B.lk = str0
                    ' Mode 1 copies str0, str1 and bol0 into B before attesting, so the caller has
                    ' to fill them; int0 receives the raw attestation code, and only 1 gives True.
                    B.a = str1
                    B.ll = bol0

                    int0 = Me.LicenseAttestation

                    If int0 = 1 Then
                        result = True
                    Else
                        result = False
                    End If

                ' LicenseReget's Integer is converted to Boolean in the If, so any nonzero code
                ' makes result True and 0 makes it False.
                Case 2

                    '機能2：ライセンス再取得処理
                    If Me.LicenseReget() Then
                        result = True
                    Else
                        result = False
                    End If

                Case 3

                    '機能3：ライセンス返却
                    int0 = Me.LicenseReturn

                    ' Mode 3 returns True only for a positive code in int0; 0 and negative codes
                    ' give False.
                    If int0 > 0 Then
                        result = True
                    Else
                        result = False
                    End If

                Case 4

                    '機能4：契約OP数取得処理
                    int0 = Me.GetOptionNum

                ' Mode 5 reads the index from int0 and writes the ID, or -1, to int1.
                Case 5

                    '機能5：契約OP取得処理
                    int1 = Me.GetOptionId(int0)

                ' Mode 6 takes the id from int0, the name from str0 and the type from int1, and
                ' writes AddOptionInfo's status, which is 0 on success, to int2.
                Case 6

                    '機能6：オプション情報追加処理
                    int2 = Me.AddOptionInfo(int0, str0, int1)

                Case 9

                    '機能9：エラー検証テスト
                    result = Me.ErrorTest(int0)

                ' Modes 10 to 12 pass results from B.ls straight through; 11 and 12 take their
                ' argument from int0 and write to int1.
                Case 10

                    int0 = Me.ExecuteFunction10()

                Case 11

                    int1 = Me.ExecuteFunction11(int0)

                Case 12

                    int1 = Me.ExecuteFunction12(int0)

                ' Modes 7 and 8, like any other unlisted number, land here and report False
                ' without touching the ByRef values.
                Case Else
                    result = False
            End Select

        Catch ex As Exception
            ' Any exception from a mode is shown with no caption and turned into False; ByRef
            ' values written before the failure keep their new values.
            MessageBox.Show(ex.Message)
            result = False

        End Try

        Return result

    End Function

    Private Function ExecuteFunction10() As Short

        Return B.ls.mg()

    End Function

    Private Function AddOptionInfo(ByVal id As Integer, ByVal name As String, ByVal type As Integer) As Short

        ' If ApplicationID was never set, B.lm is Nothing and Length throws, which CallFunction
        ' reports as False.
        Dim count As Integer = B.lm.Length
        ReDim Preserve B.lm(count)
        ' Worked example: after ApplicationID, B.lm has 1 element; the first call sees count 1,
        ' grows the array to 2 and fills index 0; the next grows it to 3 and fills index 1. The
        ' filled entries are therefore always followed by one default element at the end.
        B.lm(count - 1).ID = id
        B.lm(count - 1).Name = name
        B.lm(count - 1).Type = type
        Return 0

    End Function

    Private Function ExecuteFunction11(ByVal value As Integer) As Short

        Return B.ls.cf(value)

    End Function

    Private Function ExecuteFunction12(ByVal value As Integer) As Short

        ' Calls the overload of cd that takes an argument, unlike LicenseAttestation, which calls
        ' the parameterless one.
        Return B.ls.cd(value)

    End Function

    ''' <summary>
    ''' Friend counterpart to CallFunction for code inside this assembly: it returns the Integer
    ''' result boxed as Object, gives 0 for an unknown mode or any exception, and 1 for the list
    ''' modes 3 and 4. Modes 3, 6 and 7 read the staged TmpOption values, so those need to be set
    ''' before the call.
    ''' </summary>
    Friend Function RunOperation(ByVal mode As Integer, _
                        Optional ByRef str0 As String = "", _
                        Optional ByRef str1 As String = "", _
                        Optional ByRef str2 As String = "", _
                        Optional ByRef str3 As String = "", _
                        Optional ByRef str4 As String = "", _
                        Optional ByRef str5 As String = "", _
                        Optional ByRef str6 As String = "", _
                        Optional ByRef str7 As String = "", _
                        Optional ByRef str8 As String = "", _
                        Optional ByRef str9 As String = "") As Object

        Dim result As Integer = 0

        Try
            Select Case mode
                Case 1
                    result = B.ls.ch()

                Case 2
                    result = B.ls.ci()

                Case 3
                    ' Copies the current staged values as one new entry into B.ln; setting them
                    ' again and repeating mode 3 adds another entry.
                    AddOptionList(CInt(_tmpOptionID), _tmpOptionName, _tmpOptionType)
                    result = 1

                Case 4
                    ' Mode 4 empties B.ln only; B.lm, filled by AddOptionInfo, is left untouched.
                    ClearOptionList()
                    result = 1

                Case 5
                    result = B.ls.cj()

                Case 6
                    ' CInt narrows the Long ID, so an ID outside the Integer range throws
                    ' OverflowException, which the Catch turns into 0.
                    result = B.ls.mi(CInt(_tmpOptionID))

                Case 7
                    result = B.ls.ce(CInt(_tmpOptionID))

                Case 8
                    result = B.ls.ck()

            End Select

        Catch ex As Exception
            result = 0

        End Try

        Return result

    End Function

#End Region

#Region "内部プロパティ"

    ''' <summary>
    ''' These Friend setters are not part of the COM interface; they store their values in B for
    ''' other code, and nothing in this class reads them back.
    ''' </summary>
    Friend WriteOnly Property UserID() As String
        Set(ByVal value As String)
            B.kr = value
        End Set
    End Property

    Friend WriteOnly Property Password() As String
        Set(ByVal value As String)
            B.kt = value
        End Set
    End Property

    Friend WriteOnly Property NewPassword() As String
        Set(ByVal value As String)
            B.A = value
        End Set
    End Property

    Friend WriteOnly Property UsingUserName() As String
        Set(ByVal value As String)
            B.lj = value
        End Set
    End Property

    ''' <summary>
    ''' The TmpOption setters only stage values on this instance; nothing reaches B until
    ''' RunOperation mode 3, 6 or 7 reads them.
    ''' </summary>
    Friend WriteOnly Property TmpOptionID() As Long
        Set(ByVal value As Long)
            _tmpOptionID = value
        End Set
    End Property

    Friend WriteOnly Property TmpOptionName() As String
        Set(ByVal value As String)
            _tmpOptionName = value
        End Set
    End Property

    Friend WriteOnly Property TmpOptionType() As Integer
        Set(ByVal value As Integer)
            _tmpOptionType = value
        End Set
    End Property

#End Region

#Region "内部メソッド"

    Private Sub AddOptionList(ByVal id As Integer, ByVal name As String, ByVal type As Integer)

        ' Builds a new OptionInfoStructure with the three-argument constructor and appends it to
        ' B.ln, with no index arithmetic, unlike AddOptionInfo's array.
        B.ln.Add(New B.OptionInfoStructure(id, name, type))

    End Sub

    Private Sub ClearOptionList()

        B.ln.Clear()

    End Sub

#End Region

End Class
