''' <summary>
'''  ライセンス情報クラス
''' </summary>
''' <remarks></remarks>
Friend Class LicenseData
    REM ======================================================================
    REM  メンバー変数、定数定義
    REM ======================================================================

    Friend [Date] As New PackedDate()
    Friend ApplicationId As UShort
    Friend Title As String
    Friend ApplicationVersion As Short
    Friend ModuleVersion As Short
    Friend Description As String
    Friend Payload As Byte()

    REM FT利用許諾形式
    Friend FormType As ServerIfCommon.Enums.LicenseFormEnum

    REM ライセンス取得種別
    Friend TransferType As ServerIfCommon.Enums.TransferEnum

    Friend OptionCount As Integer
    Friend IsEnabled As Boolean

    REM オプション情報リスト
    Friend Options As New List(Of ServerIfCommon.Option)

    Private sLicenceMasterDbSystemCode As String = ""
    Private sLicenceMasterFileName As String = ""

    ''' <summary>
    ''' The constructor only records the two master strings, and every other field keeps its default
    ''' until the caller assigns it.
    ''' </summary>
    Friend Sub New(ByVal LicenceMasterDbSystemCode As String, ByVal LicenceMasterFileName As String)

        REM マスタファイルのファイル名・パスをセットする
        sLicenceMasterDbSystemCode = LicenceMasterDbSystemCode
        sLicenceMasterFileName = LicenceMasterFileName

    End Sub

    ''' <summary>
    ''' Maps an index to one of four embedded texts: 0 to 3 each return their own string, and any
    ''' other index returns the initial empty text.
    ''' </summary>
    Public Shared Function GetResourceText(ByVal index As Integer) As String
        Dim text As String = ""
        Select Case index
            Case 0
                text = StringTable.EmbeddedString183()
            Case 1
                text = StringTable.EmbeddedString184()
            Case 2
                text = StringTable.EmbeddedString185()
            Case 3
                text = StringTable.EmbeddedString186()
        End Select
        Return text
    End Function

    ''' <summary>
    ''' Packs a date into one 16-bit value: the year as an offset from 2010 in the low 7 bits, the
    ''' month in bits 7 to 10, and the day in bits 11 to 15.
    ''' </summary>
    Friend Class PackedDate
        Private Const DEF_MIN_YEAR As UShort = 2010
        Private Const DEF_YEAR_MASK As UShort = 127
        Private Const DEF_MONTH_MASK As UShort = 1920
        Private Const DEF_DAY_MASK As UShort = 63488

        ''' <summary>
        ''' The field starts at zero, so a new instance reads as year 2010 with month 0 and day 0
        ''' until the setters run.
        ''' </summary>
        Private bitField As UShort

        Friend ReadOnly Property RawValue() As UShort
            Get
                Return Me.bitField
            End Get
        End Property

        Friend Sub New()

        End Sub

        ''' <summary>
        ''' Returns the constant 2 and does not depend on the packed value.
        ''' </summary>
        Friend ReadOnly Property FormatVersion() As Int32
            Get
                Return 2
            End Get
        End Property

        ''' <summary>
        ''' Accepts 2010 through 2137, the years whose offset fits in the 7-bit year field.
        ''' </summary>
        Private Function ValidationYear(ByVal aYear As UShort) As Boolean
            If aYear < DEF_MIN_YEAR Or aYear > DEF_MIN_YEAR + DEF_YEAR_MASK Then
                Return False
            End If
            Return True
        End Function

        Friend Property Year() As UShort
            Get
                ' For example, 2024-06-15 packs as 31502 (14 + 768 + 30720), and 31502 And 127
                ' gives 14, which reads back as 2024.
                Dim Temp As UShort = Me.bitField And DEF_YEAR_MASK
                Temp = Temp + DEF_MIN_YEAR
                Return Temp
            End Get
            Set(ByVal Value As UShort)

                ' The two range checks throw different messages for too early and too late, which
                ' keeps the offset within 0 to 127 before masking.
                If Value < DEF_MIN_YEAR Then
                    Throw New Exception(StringTable.EmbeddedString180())
                End If
                If Value > DEF_MIN_YEAR + DEF_YEAR_MASK Then
                    Throw New Exception(StringTable.EmbeddedString181())
                End If

                REM 年のみの値に変換する
                Dim Temp As UShort = Value - DEF_MIN_YEAR

                REM 年設定
                Me.bitField = (Me.bitField And Not DEF_YEAR_MASK) Or (Temp And DEF_YEAR_MASK)
            End Set
        End Property

        Private Function ValidationMonth(ByVal aMonth As Byte) As Boolean
            If aMonth < 1 Or aMonth > 12 Then
                Return False
            End If
            Return True
        End Function

        Friend Property Month() As Byte
            Get
                Dim Temp As UShort = Me.bitField And DEF_MONTH_MASK
                ' Shifting right by 7 moves the month bits down to a value between 0 and 15.
                Temp = Temp >> 7
                Return CByte(Temp)
            End Get
            Set(ByVal Value As Byte)
                ' Only 1 through 12 pass, although the 4-bit field could hold values up to 15.
                If ValidationMonth(Value) = False Then
                    Throw New Exception(StringTable.EmbeddedString179())
                End If
                ' For example, month 6 becomes 768 after the shift, and the masked OR leaves the
                ' year and day bits unchanged.
                Dim Temp As UShort = Value
                Temp = Temp << 7
                Me.bitField = (Me.bitField And Not DEF_MONTH_MASK) Or (Temp And DEF_MONTH_MASK)
            End Set
        End Property

        Private Function ValidationDay(ByVal aDay As Byte) As Boolean
            If aDay < 1 Or aDay > 31 Then
                Return False
            End If
            Return True
        End Function

        Friend Property Day() As Byte
            Get
                Dim Temp As UShort = Me.bitField And DEF_DAY_MASK
                ' Shifting right by 11 brings the top 5 bits down to a day between 0 and 31.
                Temp = Temp >> 11
                Return CByte(Temp)
            End Get
            Set(ByVal Value As Byte)
                If ValidationDay(Value) = False Then
                    Throw New Exception(StringTable.EmbeddedString178())
                End If
                Dim Temp As UShort = Value
                ' For example, day 15 shifted left by 11 becomes 30720.
                Temp = Temp << 11
                Me.bitField = (Me.bitField And Not DEF_DAY_MASK) Or (Temp And DEF_DAY_MASK)
            End Set
        End Property

        ''' <summary>
        ''' Timestamp is stored separately from the packed value, so setting it does not change
        ''' Year, Month or Day.
        ''' </summary>
        Friend Property Timestamp As DateTime

    End Class
End Class
