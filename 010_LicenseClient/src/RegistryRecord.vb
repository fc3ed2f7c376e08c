' Holds one product's user record and its license entries for the current user, and packs the user
' fields into a fixed-width byte block. Setters on each class OR a bit into that class's private
' _changedFields mask, where the bit index comes from the class's own field enum; the save methods
' check this mask and then clear it. Keys are opened, created and deleted only through the shared
' helpers OpenKey, CreateKey and DeleteKeyTree. These helpers default to the CurrentUser hive and
' swallow exceptions, so callers either get Nothing back or see nothing happen. Nested
' RegistryKeyEntry owns the ConfigItem and SecretEntry lists, and SecretEntry writes its state and
' text in Save and reads them back in TryLoad.
Imports System.Text
Imports CommonLibrary
Imports ServerIfCommon.Enums

Partial Friend Class RegistryRecord
    Friend Const IsDebugMode As Boolean = False

    Friend ProductCode As String = ""   'ユーザーライセンス情報
    Friend ProductVersion As String = ""
    Friend HostName As String = ""
    Friend UserLabel As String = ""

    Private _userName As String = "" 'ユーザーID
    Private _password As String = "" 'ユーザー名
    Private _salt As String = "" 'ユーザーコメント
    Private _payload As Byte() 'ユーザーアイコン
    Private _expiry As Int32 = 0 'ユーザーの有効期限
    Private _memo As String '使用者メモ
    Private _changedFields As Int32 = 0
    ''' <summary>
    ''' Bit value of field index 0, which is 2^0 = 1, the same bit MarkChanged sets for the first
    ''' field.
    ''' </summary>
    Private Const FirstFieldBit As Int32 = CInt(2 ^ 0)
#Region "クライアント情報"
    ''' <summary>
    ''' Cleared by Reset together with the user fields.
    ''' </summary>
    Friend Entries As New List(Of RegistryKeyEntry) '製品情報
#End Region

    Friend ReadOnly Property BuildTag() As String
        Get
            Return D.BuildTag
        End Get
    End Property


    ''' <summary>
    ''' Packs the current user name, password, salt and payload through Encode. Payload must be set
    ''' first, because Encode reads the payload's upper bound and a Nothing payload throws; Reset
    ''' sets it to Nothing.
    ''' </summary>
    Friend Function BuildPayload() As Byte()
        Return Encode(_userName, _password, _salt, _payload)
    End Function

    'ユーザー情報の暗号化インターフェース
    Friend Function Encode(ByVal idText As String, ByVal nameText As String, ByVal commentText As String, ByVal iconBytes As Byte()) As Byte()
        '書き込む文字列をつなげ、
        'バイナリで生成する

        '文字列を作成する
        'ユーザーIDを追加する
        Dim result As Byte()

        Dim idBytes As Byte() = Nothing
        Dim idPart As String = idText & StringTable.EmbeddedString402

        ' The fixed width here is 8 characters. Substring throws ArgumentOutOfRangeException if
        ' the text plus the appended string is shorter than 8. ASCII encoding gives one byte per
        ' character, so this part is always 8 bytes.
        idPart = idPart.Substring(0, 8)
        idBytes = Encoding.ASCII.GetBytes(idPart)

        'ユーザーコメントの書込み
        Dim commentBytes As Byte() = Nothing
        Dim commentPart As String = commentText & StringTable.EmbeddedString402

        ' The comment part is cut to exactly 12 characters, which is 12 ASCII bytes, under the
        ' same length rule as the id part.
        commentPart = commentPart.Substring(0, 12) 'IDは12
        commentBytes = Encoding.ASCII.GetBytes(commentPart)


        'ユーザー名を追加する
        Dim nameBytes As Byte() = Nothing
        Dim namePart As String = nameText & StringTable.EmbeddedString403
        ' The name part is cut to exactly 20 characters. It is padded with a different string
        ' table entry than the id and comment parts.
        namePart = namePart.Substring(0, 20) 'ユーザー名は20byteを超えない
        nameBytes = Encoding.ASCII.GetBytes(namePart)

        'DB上は最大20byte
        'ここでは22byteだが2項目入っているのでその書式の文字数の分を差し引く
        Dim totalLength As Integer = idBytes.Length + commentBytes.Length + iconBytes.GetUpperBound(0) + nameBytes.Length
        '+1はBERDリソースはヌル文字を最後に含めないと正しく表示されない
        result = New Byte(totalLength) {}

        ' The write order is id, name, comment, icon. This differs from the order the parts are
        ' built in above, so any reader of the block must use the order of these copy calls.
        Dim offset As Integer = 0
        BytesTools.ArrayCopy(idBytes, result, offset)
        BytesTools.ArrayCopy(nameBytes, result, offset)
        BytesTools.ArrayCopy(commentBytes, result, offset)
        BytesTools.ArrayCopy(iconBytes, result, offset)

        Return result
    End Function

    Friend Property UserName() As String
        Get
            Return _userName
        End Get
        Set(ByVal value As String)
            _userName = value
            ' Sets bit 2^0 in the record's change mask.
            MarkChanged(RecordField.UserName)
        End Set
    End Property
    Friend Property Password() As String
        Get
            Return _password
        End Get
        Set(ByVal value As String)
            _password = value
            MarkChanged(RecordField.Password)
        End Set
    End Property
    Friend Property Salt() As String
        Get
            Return _salt
        End Get
        Set(ByVal value As String)
            _salt = value
            MarkChanged(RecordField.Salt)
        End Set
    End Property
    Friend Property Payload() As Byte()
        Get
            Return _payload
        End Get
        Set(ByVal value As Byte())
            _payload = value
            MarkChanged(RecordField.Payload)
        End Set
    End Property
    Friend Property Memo() As String
        Get
            Return _memo
        End Get
        Set(ByVal value As String)
            _memo = value
        End Set
    End Property
    ''' <summary>
    ''' Converts the enum index to a bit with CInt(2 ^ field). For example, Salt (2) ORs in 4, and
    ''' setting it again leaves the mask unchanged.
    ''' </summary>
    Private Sub MarkChanged(ByVal field As RecordField)
        _changedFields = _changedFields Or CInt(2 ^ field)
    End Sub
    ''' <summary>
    ''' Product code and version are assigned before ClearUserData and SetHostAndUser run, so those
    ''' calls see the new values.
    ''' </summary>
    Friend Sub New(ByVal productCodeText As String, ByVal productVersionText As String)
        ClearChanges()
        '初期化
        ProductCode = productCodeText
        ProductVersion = productVersionText

        Me.ClearUserData()
        Me.SetHostAndUser()
    End Sub
#Region "レジストリに書き込む"

#Region "ユーザー情報"
    ''' <summary>
    ''' Recursively copies the key at keyPath, with all its values and subkeys, from LocalMachine
    ''' into the same path under CurrentUser. succeeded is only ever set to False here, so the
    ''' caller must set it to True beforehand. A failure in any subkey clears it, but sibling
    ''' subkeys are still copied.
    ''' </summary>
    Private Sub CopyToCurrentUser(ByRef succeeded As Boolean, ByVal keyPath As String)

        Try
            Using source As Microsoft.Win32.RegistryKey = OpenKey(keyPath, False, HiveKind.LocalMachine) 'NPTユーザー.GUID
                ' A missing source key returns Nothing from OpenKey, which counts as a failure
                ' rather than an empty copy.
                If source Is Nothing Then
                    succeeded = False
                    Return
                End If

                ' CreateKey returns Nothing on failure. The following SetValue then throws, and
                ' the Catch below turns that into succeeded = False.
                Using target As Microsoft.Win32.RegistryKey = CreateKey(keyPath)
                    '―読み込む
                    Dim valueNames As String()

                    valueNames = source.GetValueNames()
                    Dim value As Object
                    Dim valueIndex As Int32
                    ' An empty value list has upper bound -1, so the loop body does not run.
                    For valueIndex = 0 To valueNames.GetUpperBound(0)
                        value = source.GetValue(valueNames(valueIndex))
                        target.SetValue(valueNames(valueIndex), value)
                    Next

                    Dim subKeyNames As String()
                    subKeyNames = source.GetSubKeyNames()
                    Dim subKeyIndex As Int32
                    For subKeyIndex = 0 To subKeyNames.GetUpperBound(0)
                        ' Each child path is built by joining the parent path and the child name
                        ' with the same separator used by RegistryKeyEntry's two-part constructor.
                        CopyToCurrentUser(succeeded, keyPath & StringTable.EmbeddedString315 & subKeyNames(subKeyIndex))
                    Next
                End Using
            End Using

        Catch ex As Exception
            succeeded = False
        End Try

    End Sub

    ''' <summary>
    ''' Creates the key, or opens it if it already exists. Returns Nothing for an unknown hive or on
    ''' any exception, so callers that use the result directly depend on creation succeeding.
    ''' </summary>
    Private Shared Function CreateKey(ByVal keyPath As String, Optional ByVal hive As HiveKind = HiveKind.CurrentUser) As Microsoft.Win32.RegistryKey
        Dim key As Microsoft.Win32.RegistryKey = Nothing
        Try
            Select Case hive
                Case HiveKind.CurrentUser
                    'ローカルユーザー
                    key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(keyPath)
                Case HiveKind.LocalMachine
                    'コンピュータ(管理者)権限
                    key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(keyPath)
                Case Else
                    'エラー処理
            End Select

        Catch ex As Exception

        End Try

        Return key
    End Function

    ''' <summary>
    ''' Deletes keyPath and everything below it. The .NET DeleteSubKeyTree throws when the key is
    ''' missing, and that exception is swallowed here along with any other error.
    ''' </summary>
    Private Shared Sub DeleteKeyTree(ByVal keyPath As String, Optional ByVal hive As HiveKind = HiveKind.CurrentUser)
        Try

            Select Case hive
                Case HiveKind.CurrentUser
                    'ローカルユーザー
                    Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(keyPath)
                Case HiveKind.LocalMachine
                    'コンピュータ(管理者)権限
                    Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(keyPath)
                Case Else
                    'エラー処理
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the key does not exist, when the hive is not handled, or when opening
    ''' throws. With writable False the key is opened for reading only.
    ''' </summary>
    Private Shared Function OpenKey(ByVal keyPath As String, ByVal writable As Boolean, Optional ByVal hive As HiveKind = HiveKind.CurrentUser) As Microsoft.Win32.RegistryKey
        Dim key As Microsoft.Win32.RegistryKey = Nothing
        Try

            Select Case hive
                Case HiveKind.CurrentUser
                    'ローカルユーザー
                    key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(keyPath, writable)
                Case HiveKind.LocalMachine
                    'コンピュータ(管理者)権限
                    key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(keyPath, writable)
                Case Else
                    'エラー処理
            End Select

        Catch ex As Exception

        End Try

        Return key
    End Function

#End Region

#Region "挟み込み"

    '---削除&登録の操作---
    Friend Sub SetVersionText(ByVal kind As Int32, ByVal majorValue As Int32, ByVal minorValue As Int32)
        Dim text As String
        ' The text is formatted from the major and minor values. GetVersionParts later splits
        ' VersionText on commas to get them back.
        text = String.Format(StringTable.EmbeddedString400, majorValue, minorValue)
        ' Only kind 0 is stored. Any other kind is accepted and ignored.
        Select Case kind
            Case 0
                VersionText = text
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' Reads major and minor values from VersionText, then raises each one to at least its given
    ''' minimum. For example, text "3,1" with minimums 2 and 5 gives 3 and 5. Empty or missing text
    ''' gives the minimums, and a non-numeric part makes CInt throw.
    ''' </summary>
    Friend Sub GetVersionParts(ByVal kind As Int32, ByVal minMajor As Int32, ByVal minMinor As Int32, ByRef majorValue As Int32, ByRef minorValue As Int32)

        '最大値を設定し、戻り値を設定
        majorValue = 0
        minorValue = 0

        Dim text As String = ""

        Select Case kind
            Case 0
                If VersionText Is Nothing Then Exit Select
                text = VersionText.ToString()

            Case Else

        End Select

        If text IsNot Nothing AndAlso text.Length > 0 Then
            Dim parts As String() = text.Split(","c)

            ' A single value with no comma is ignored, so both values stay 0 before the minimums
            ' are applied.
            If parts.Length >= 2 Then
                majorValue = CInt(parts(0))
                minorValue = CInt(parts(1))
            End If
        End If

        If majorValue < minMajor Then majorValue = minMajor
        If minorValue < minMinor Then minorValue = minMinor

    End Sub
    Friend Sub SetSearchPaths(ByVal kind As Int32, ByVal paths() As String)
        ' The paths are joined with a string table separator, while TryGetIds splits SearchPaths
        ' on commas when reading.
        Dim text As String = Join(paths, StringTable.EmbeddedString357)
        Select Case kind
            Case 0
                SearchPaths = text
            Case Else

        End Select
    End Sub
    ''' <summary>
    ''' Parses the comma-separated SearchPaths into integers for kind 0. For example, "4,7" gives
    ''' ids {4, 7} and returns True. If the text is Nothing or empty, it returns False and leaves
    ''' ids unchanged. A part that is not numeric makes CInt throw.
    ''' </summary>
    Friend Function TryGetIds(ByVal kind As Int32, ByRef ids() As Int32) As Boolean

        Dim text As String = ""
        Dim found As Boolean = False

        Select Case kind
            Case 0
                If SearchPaths Is Nothing Then Exit Select
                text = SearchPaths.ToString()

            Case Else

        End Select

        If text Is Nothing OrElse text.Length <= 0 Then Return found
        Dim parts As String() = text.Split(","c)

        If parts.Length <= 0 Then Return found


        ' ids is reallocated, so any array the caller passed in is replaced and not filled in
        ' place.
        ReDim ids(parts.Length - 1)
        Dim index As Int32

        For index = 0 To parts.Length - 1
            ids(index) = CInt(parts(index))
        Next
        found = True

        Return found
    End Function
    ''' <summary>
    ''' 指定されたキーを削除する
    ''' </summary>
    ''' <param name="keyPath"></param>
    ''' <remarks></remarks>
    Friend Sub DeleteSubKey(ByVal keyPath As String)
        Try
            ' This always deletes in the CurrentUser hive, because the default hive is used.
            ' DeleteKeyTree already swallows errors.
            DeleteKeyTree(keyPath)
        Catch ex As Exception

        End Try
    End Sub
    '---全ユーザー情報---
    Friend Sub Reset()
        Me._userName = ""
        Me._salt = ""
        Me._payload = Nothing

        Me.Entries.Clear()
    End Sub
#End Region
#End Region

#Region "********メンバープロパティ********"

#Region "组み込み"
    Friend Property IsEnabled() As Boolean

    Friend Property IsReadOnly() As Boolean

    Friend Property Title() As String

    Friend Property VersionText() As String

    Friend Property SearchPaths() As String

    Friend Property Major() As Int32
    Friend Property Minor() As Int32
#End Region
#End Region

#Region "********メンバークラス********"
    ''' <summary>
    ''' One license key path with its flags, the ConfigItem list and a change mask for the flags.
    ''' </summary>
    Friend Class RegistryKeyEntry
        Private _path As String '<16> 製品情報のキー
        Private _flags As UInt16
        Private _changedFields As Int32 = 0
        Private _caption As String = ""
        Private _detail As String = ""

        Friend Items As List(Of ConfigItem)
        Friend Property Path() As String
            Get
                Return _path
            End Get
            Set(ByVal value As String)
                _path = value
            End Set
        End Property
        ''' <summary>
        ''' Appends suffix to Path with a separator from the string table. This is a different
        ''' separator entry from the one the constructor uses between key and subkey.
        ''' </summary>
        Friend Function BuildPath(ByVal suffix As String) As String
            Return Path & StringTable.EmbeddedString380 & suffix
        End Function
        Private Sub MarkChanged(ByVal field As EntryField)
            _changedFields = _changedFields Or CInt(2 ^ field)
        End Sub
        Friend Property Flags() As UInt16
            Get
                Return _flags
            End Get
            Set(ByVal value As UInt16)
                _flags = value
                MarkChanged(EntryField.Flags)
            End Set
        End Property
        Friend Sub New(ByVal keyPath As String, ByVal caption As String, ByVal detail As String)
            Items = New List(Of ConfigItem)

            ''登録する
            Path = keyPath
            _caption = caption
            _detail = detail
        End Sub
        ''' <summary>
        ''' The stored path is keyPath, then the same separator CopyToCurrentUser uses between
        ''' levels, then subKey.
        ''' </summary>
        Friend Sub New(ByVal keyPath As String, ByVal subKey As String, ByVal caption As String, ByVal detail As String)
            Items = New List(Of ConfigItem)

            ''登録する
            Path = keyPath + StringTable.EmbeddedString315 + subKey
            _caption = caption
            _detail = detail
        End Sub
        ''' <summary>
        ''' Opens the entry's path read-only under CurrentUser. If the key is missing, Nothing is
        ''' returned, which converts to False.
        ''' </summary>
        Friend Function TryLoad() As Boolean
            Using key As Microsoft.Win32.RegistryKey = OpenKey(_path, False)
                If key Is Nothing Then Return Nothing

                ' The path is split on backslashes so the last key name can be checked.
                Dim parts As String() = _path.Split("\"c)

                '最終項目を取得
                'ライセンス本体有効期限	.AAAA.Admin
                'ライセンス本体製品キー	.AAAA.Admin.AccessControl
                If IsNumeric(parts(parts.Length - 1)) Then
                    Dim lastPart As String = parts(parts.Length - 1)
                    Dim numbers As String() = lastPart.Split("."c)
                    _flags = CUShort(numbers(0))
                End If
            End Using

        End Function

        ''' <summary>
        ''' Writes the flags as a DWord only when a setter has marked a change, then clears the
        ''' mask. If CreateKey returns Nothing, SetValue throws here and the exception is not
        ''' caught.
        ''' </summary>
        Private Sub SaveFlags()

            If _changedFields = 0 Then Return
            Using key As Microsoft.Win32.RegistryKey = CreateKey(_path, HiveKind.CurrentUser)
                key.SetValue(StringTable.EmbeddedString383, _flags, Microsoft.Win32.RegistryValueKind.DWord)
            End Using
            _changedFields = 0

        End Sub

        ''' <summary>
        ''' One product item. Most setters mark bits in its own change mask, but StartDate, EndDate,
        ''' Note, Tag, Limit and Title do not. Active and Comment read and write the registry
        ''' directly.
        ''' </summary>
        Friend Class ConfigItem
            Private _title As String '製品キー
            Private _major As Int16
            Private _minor As Int16
            Private _enabled As Boolean
            Private _count As Int32
            Private _created As Date
            Private _expires As Date
            Private _form As LicenseFormEnum
            Private _transferable As Boolean
            Private _transfer As TransferEnum
            Private _label As String
            Private _description As String
            Private _startDate As Date
            Private _endDate As Date
            Private _note As String
            Private _tag As String
            Private _limit As Int32

            Friend Secrets As List(Of SecretEntry)
            Private _command As Byte 'コマンド(0)
            Private _version As Int16 '<1>バージョン
            Private _changedFields As Int32
            Private _passwordKey As String 'パスワード(キー)
            Private _passwordRaw As String 'パスワード(生データ)

#Region "アプリケーション情報構造体"

            'プラグイン情報
            Friend Property Title() As String
                Get
                    Return _title
                End Get
                Set(ByVal value As String)
                    _title = value
                End Set
            End Property

#End Region

#Region "APプラグイン B H***"

#Region "オプション拡張"
            ''' <summary>
            ''' Uses the same bit scheme as the outer record. For example, Minor (10) sets bit 1024.
            ''' </summary>
            Private Sub MarkChanged(ByVal field As ItemField)
                _changedFields = _changedFields Or CInt(2 ^ field)
            End Sub
#End Region

            ''' <summary>
            ''' バージョン
            ''' </summary>
            ''' <value></value>
            ''' <remarks></remarks>
            Friend Property Major() As Int16
                Get
                    Return _major
                End Get
                Set(ByVal value As Int16)
                    _major = value
                    MarkChanged(ItemField.Major)
                End Set
            End Property

            Friend Property Minor() As Int16
                Get
                    Return _minor
                End Get
                Set(ByVal value As Int16)
                    _minor = value
                    MarkChanged(ItemField.Minor)
                End Set
            End Property

            Friend Property Description() As String
                Get
                    Return _description
                End Get
                Set(ByVal value As String)
                    _description = value
                    MarkChanged(ItemField.Description)
                End Set
            End Property

            Friend Property Enabled() As Boolean
                Get
                    Return _enabled
                End Get
                Set(ByVal value As Boolean)
                    _enabled = value
                    MarkChanged(ItemField.Enabled)
                End Set
            End Property

            Friend Property Label() As String
                Get
                    Return _label
                End Get
                Set(ByVal value As String)
                    _label = value
                    MarkChanged(ItemField.Label)
                End Set
            End Property

            Friend Property Count() As Int32
                Get
                    Return _count
                End Get
                Set(ByVal value As Int32)
                    _count = value
                    MarkChanged(ItemField.Count)
                End Set
            End Property

            Friend Property Created() As Date
                Get
                    Return _created
                End Get
                Set(ByVal value As Date)
                    _created = value
                    MarkChanged(ItemField.Created)
                End Set
            End Property

            Friend Property Expires() As Date
                Get
                    Return _expires
                End Get
                Set(ByVal value As Date)
                    _expires = value
                    MarkChanged(ItemField.Expires)
                End Set
            End Property

            Friend Property Form() As LicenseFormEnum
                Get
                    Return _form
                End Get
                Set(ByVal value As LicenseFormEnum)
                    _form = value
                    MarkChanged(ItemField.Form)
                End Set
            End Property
            Friend Property Transferable() As Boolean
                Get
                    Return _transferable
                End Get
                Set(ByVal value As Boolean)
                    _transferable = value
                    MarkChanged(ItemField.Transferable)
                End Set
            End Property
            Friend Property Transfer() As TransferEnum
                Get
                    Return _transfer
                End Get
                Set(ByVal value As TransferEnum)
                    _transfer = value
                    MarkChanged(ItemField.Transfer)
                End Set
            End Property
            Friend Property StartDate() As Date
                Get
                    Return _startDate
                End Get
                Set(ByVal value As Date)
                    _startDate = value
                End Set
            End Property
            Friend Property EndDate() As Date
                Get
                    Return _endDate
                End Get
                Set(ByVal value As Date)
                    _endDate = value
                End Set
            End Property
            Friend Property Note() As String
                Get
                    Return _note
                End Get
                Set(ByVal value As String)
                    _note = value
                End Set
            End Property

            Friend Property Tag() As String
                Get
                    Return _tag
                End Get
                Set(ByVal value As String)
                    _tag = value
                End Set
            End Property

            Friend Property Limit() As Int32
                Get
                    Return _limit
                End Get
                Set(ByVal value As Int32)
                    _limit = value
                End Set
            End Property

#End Region

#Region "IDフラグリスト・料金リスト"

            ''' <summary>
            ''' Uses the key named by _title under CurrentUser and creates it if it is missing, even
            ''' when only reading. If the value is missing, GetValue returns Nothing and CBool gives
            ''' False. A read error also gives False, but the Using block throws if CreateKey
            ''' returned Nothing.
            ''' </summary>
            Friend Property Active() As Boolean
                Get
                    Using key As Microsoft.Win32.RegistryKey = CreateKey(_title, HiveKind.CurrentUser)
                        Try
                            Return CBool(key.GetValue(StringTable.EmbeddedString376))
                        Catch ex As Exception
                            Return False
                        End Try
                    End Using
                End Get
                Set(ByVal value As Boolean)
                    Using key As Microsoft.Win32.RegistryKey = CreateKey(_title, HiveKind.CurrentUser)
                        ' CInt(True) is -1 in VB, so True is stored as the DWord -1 and False as
                        ' 0. Reading the value back with CBool gives True for any nonzero value.
                        key.SetValue(StringTable.EmbeddedString376, CInt(value), Microsoft.Win32.RegistryValueKind.DWord)
                    End Using
                End Set
            End Property


            Friend Property Comment() As String
                Get
                    Using key As Microsoft.Win32.RegistryKey = CreateKey(_title, HiveKind.CurrentUser)
                        Try
                            ' A missing value gives CStr(Nothing), which is Nothing. Other read
                            ' errors also return Nothing.
                            Return CStr(key.GetValue(StringTable.EmbeddedString375))
                        Catch ex As Exception
                            Return Nothing
                        End Try
                    End Using
                End Get
                Set(ByVal value As String)
                    Using key As Microsoft.Win32.RegistryKey = CreateKey(_title, HiveKind.CurrentUser)

                        ' RegistryKey.SetValue rejects a Nothing value with an
                        ' ArgumentNullException, so the value must be set before this call.
                        key.SetValue(StringTable.EmbeddedString375, value, Microsoft.Win32.RegistryValueKind.String)
                    End Using
                End Set
            End Property


#End Region

            ''' <summary>
            ''' The values are bit indices into the item's change mask, not stored data. A new
            ''' member needs an unused index no higher than 30, because CInt(2 ^ 31) overflows
            ''' Int32.
            ''' </summary>
            Friend Enum ItemField
                Major = 0
                Description = 1
                Enabled = 2
                Label = 3
                Count = 4
                Created = 5
                Expires = 6
                Form = 7
                Transferable = 8
                Transfer = 9
                Minor = 10
            End Enum
        End Class

        ''' <summary>
        ''' An encoded flag-and-enabled pair plus text, stored as two string values under _keyPath
        ''' in CurrentUser. Save and TryLoad both build their D instance with KeyMix mode and the
        ''' same password mode and password fields.
        ''' </summary>
        Friend Class SecretEntry
            Private _keyPath As String 'ユーザーID(16)
            Private _flag As Byte
#Region "タグ"
            Private _text As String 'パスワード(キー)
            Private _enabled As Boolean
#End Region

            Private _changedFields As Int32

            Private _passwordMode As String 'パスワードモード
            Private _passwordRaw As String 'パスワード(生データ)

#Region "ユーザーパスワード"
            Friend Property KeyPath() As String
                Get
                    Return _keyPath
                End Get
                Set(ByVal value As String)
                    _keyPath = value
                End Set
            End Property
            ''' <summary>
            ''' Produces two bytes: the flag, then the enabled state. CByte(True) is 255 in VB, and
            ''' FromBytes treats any nonzero byte as True.
            ''' </summary>
            Private Function ToBytes() As Byte()
                Dim bytes As Byte() = New Byte(1) {}

                bytes(0) = _flag
                bytes(1) = CByte(_enabled)

                Return bytes
            End Function
            ''' <summary>
            ''' Returns False if the input is Nothing or shorter than two bytes. With a one-byte
            ''' array, _flag is already overwritten before the failure.
            ''' </summary>
            Private Function FromBytes(ByVal bytes() As Byte) As Boolean

                Try
                    _flag = bytes(0)
                    _enabled = CBool(bytes(1))

                Catch ex As Exception
                    Return False

                End Try
                Return True
            End Function
            Private Sub MarkChanged(ByVal field As SecretField)
                _changedFields = _changedFields Or CInt(2 ^ field)
            End Sub
            Friend Property Flag() As Byte
                Get
                    Return _flag
                End Get
                Set(ByVal value As Byte)
                    _flag = value
                    MarkChanged(SecretField.Flag)
                End Set
            End Property

            Friend Property Text() As String
                Get
                    Return _text
                End Get
                Set(ByVal value As String)
                    _text = value
                    MarkChanged(SecretField.Text)
                End Set
            End Property

            Friend Property Enabled() As Boolean
                Get
                    Return _enabled
                End Get
                Set(ByVal value As Boolean)
                    _enabled = value
                    MarkChanged(SecretField.Enabled)
                End Set
            End Property
#End Region

            ''' <summary>
            ''' Opens the key read-only, and a missing key returns Nothing, which converts to False.
            ''' The state value must be decoded before the text value, and a failure in either one
            ''' returns False. That can leave the state loaded but the text unchanged.
            ''' </summary>
            Friend Function TryLoad() As Boolean

                Using key As Microsoft.Win32.RegistryKey = OpenKey(_keyPath, False)
                    If key Is Nothing Then Return Nothing

                    Dim storedText As String
                    Dim stateBytes As Byte()

                    Dim cipher As New D(D.EncodingMode.KeyMix)
                    cipher.PasswordMode = _passwordMode
                    cipher.Password = _passwordRaw

                    Try
                        storedText = CStr(key.GetValue(StringTable.EmbeddedString360))
                        stateBytes = cipher.DecodeBytes(storedText)
                    Catch
                        Return False

                    End Try
                    ' The Boolean result of FromBytes is not checked, so a short byte array leaves
                    ' the state partly loaded.
                    FromBytes(stateBytes)


                    Try
                        storedText = CStr(key.GetValue(StringTable.EmbeddedString361))
                        ' Text is set through its property, which marks the Text bit, so a later
                        ' Save writes both values again.
                        Text = cipher.DecodeText(storedText)
                    Catch
                        Return False

                    End Try


                End Using

            End Function
            ''' <summary>
            ''' The two tests use a non-short-circuit And on zero values. The save is skipped only
            ''' when no change bits are set and the flag is 0, so a nonzero flag is written even
            ''' without changes.
            ''' </summary>
            Friend Sub Save()

                If _changedFields = Nothing And _flag = Nothing Then Exit Sub

                Dim stateBytes As Byte() = ToBytes() 'キーを作成する
                Dim cipher As D = New D(D.EncodingMode.KeyMix)
                Dim encodedState As String
                cipher.PasswordMode = _passwordMode
                cipher.Password = _passwordRaw


                Dim encodedText As String
                ' Both values are encoded before the key is opened, so an encoding error leaves
                ' the registry untouched.
                encodedState = cipher.EncodeBytes(stateBytes)
                encodedText = cipher.EncodeText(Text)

                ' Both values are written under CurrentUser with String kind. If CreateKey returns
                ' Nothing, the SetValue calls throw and the change mask is not cleared.
                Using key As Microsoft.Win32.RegistryKey = CreateKey(_keyPath, HiveKind.CurrentUser)
                    key.SetValue(StringTable.EmbeddedString360, encodedState, Microsoft.Win32.RegistryValueKind.String)
                    key.SetValue(StringTable.EmbeddedString361, encodedText, Microsoft.Win32.RegistryValueKind.String)

                End Using

                _changedFields = Nothing

            End Sub

            Friend Function Summarize() As String
                ' The flag, text and enabled values are fed, in that order, into a format string
                ' from the string table.
                Dim summary As String = String.Format(StringTable.EmbeddedString359, _flag, _text, _enabled)
                Return summary
            End Function

            ''' <summary>
            ''' These are bit indices into the entry's change mask. For example, Enabled (2) sets
            ''' bit 4.
            ''' </summary>
            Friend Enum SecretField
                Flag = 0
                Text = 1
                Enabled = 2
            End Enum
        End Class

        Friend Enum EntryField
            Flags = 0
        End Enum
    End Class


#End Region

#Region "********メンバー列挙体********"
    ''' <summary>
    ''' These are bit indices for the outer record's change mask. Memo has no member, so changing it
    ''' is not tracked.
    ''' </summary>
    Private Enum RecordField
        UserName = 0
        Password = 1
        Salt = 2
        Payload = 3
    End Enum

    ''' <summary>
    ''' CreateKey, OpenKey and DeleteKeyTree default to CurrentUser. LocalMachine is passed
    ''' explicitly only as the read source in CopyToCurrentUser.
    ''' </summary>
    Private Enum HiveKind
        LocalMachine = 0
        CurrentUser = 1
    End Enum
#End Region

End Class
