' Wraps the license client interface ClientDllIf so a caller can set credentials, application ID
' and version, and option IDs, then request or return a license and query owned and registered
' options. Each request method builds a new ClientDllIf, copies the stored fields onto it, calls
' RunOperation with a numeric operation code and ten empty strings, and returns the numeric
' result. Further results are read through unqualified names such as CGotData, dspUserName and the
' dsp option lists, which are not fields of this class. The properties and index getters therefore
' show whatever the latest operation left there. The setters must run before LicenseRequest,
' because it reads the stored fields at call time.
Imports ClientDll_GB.ClientDllIf
Imports App.Resources

Public Class ClientDllAccess
    Private m_UserID As String
    Private m_UserPW As String
    Private m_ApplicationID As UInt16
    Private m_ApplicationVersion As Int16
    Private m_NewPW As String
    Private m_UsingUserName As String
    Private m_SelectOptionCnt As Integer
    Private m_SelectOptionID() As Long
    ''' <summary>
    ''' One option entry. LicenseRequest copies its three fields onto the TmpOption properties
    ''' before each registration call, and SetOptionID fills only the ID, leaving the name empty and
    ''' the type 0.
    ''' </summary>
    Private Structure appOptionStructure
        Friend appOptionID As Long
        Friend appOptionName As String
        Friend appOptionType As Integer
    End Structure
    ''' <summary>
    ''' Holds at least one slot after New or ClsOptionID. Slot 0 is that initial element, and
    ''' SetOptionID appends each new ID after it.
    ''' </summary>
    Private m_UserOptionInfo() As appOptionStructure
    Private Structure scnpApplicationInfo
        '-- Application ID
        Friend ID As Long
        '-- Application名
        Friend Name As String
        '-- Application Version
        Friend Version As Integer
        '-- RevisionNo
        Friend Revision As Integer
        Friend OptionExist As Boolean
        '-- Option定義格納パス
        Friend OptionFilePath As String
        Friend ProductName As String
        Friend OriFileName As String
        '-- 自動起動フラグ
        Friend NotAutoStartFlg As Boolean
    End Structure
    '-- Applicationリストコレクション格納用
    Private m_appInfo As scnpApplicationInfo
    Private m_SetDay As Date
    Private m_ExpirationDay As Integer

    '-- Parameterプロパティ ------------------
    '-- License許諾(貸出)状態
    Public ReadOnly Property GotInformation() As Boolean
        Get
            Return CGotData
        End Get
    End Property
    '-- User名
    Public ReadOnly Property UserName() As String
        Get
            Return dspUserName
        End Get
    End Property
    '-- Maintenance登録期限
    Public ReadOnly Property MaintenanceDeadline() As Date
        Get
            Return dspMaintenanceDay
        End Get
    End Property
    '-- Retention期間
    Public ReadOnly Property RetentionPeriod() As Long
        Get
            ' Whole days from today to dspExpirationDay. For example, an expiry ten days ahead
            ' gives 10, and a date already passed gives a negative number.
            Return DateDiff(DateInterval.Day, Date.Today, dspExpirationDay)
        End Get
    End Property

    '-- Serverメッセージ
    Public ReadOnly Property Message() As String
        Get
            Return dspMessage
        End Get
    End Property

    Public ReadOnly Property ClientNickname() As String
        Get
            Return dspLicenseInfo.UsingUserName
        End Get
    End Property
    '-- Clientのライセンス情報
    Public ReadOnly Property LicenseForm() As String
        Get
            ' CStr turns whatever value dspLicenseForm holds into text for the caller.
            Return CStr(dspLicenseForm)
        End Get
    End Property

    '-- Method ------------------------------
    '-- UserID設定
    Public Sub SetUserID(ByVal aUserId As String)
        m_UserID = aUserId
    End Sub
    '-- Password設定
    Public Sub SetUserPW(ByVal aPassword As String)
        m_UserPW = aPassword
    End Sub
    '-- ApplicationID設定
    Public Sub SetApplicationID(ByVal aApplicationID As UInt16)
        m_ApplicationID = aApplicationID
    End Sub
    '-- ApplicationVersion設定
    Public Sub SetApplicationVer(ByVal aApplicationVersion As Int16)
        m_ApplicationVersion = aApplicationVersion
    End Sub
    '-- Password設定
    Public Sub SetUserNewPW(ByVal aNewPassword As String)
        m_NewPW = aNewPassword
    End Sub
    '-- Client名称設定
    Private Sub setUsingUserName(a As String)
        m_UsingUserName = a
    End Sub
    '-- Option-ID設定
    Public Sub SetOptionID(ByVal OptionID As Long)
        '-- ユニークなID
        For i = 1 To m_UserOptionInfo.Length - 1
            If m_UserOptionInfo(i).appOptionID = OptionID Then Exit Sub
        Next
        ' ReDim Preserve to the current Length grows the array by exactly one and keeps existing
        ' entries. With only slot 0 present, Length is 1, the array becomes two slots, and the new
        ' ID lands at index 1.
        ReDim Preserve m_UserOptionInfo((m_UserOptionInfo.Length))
        m_UserOptionInfo(m_UserOptionInfo.Length - 1).appOptionID = OptionID
        m_UserOptionInfo(m_UserOptionInfo.Length - 1).appOptionName = ""
        m_UserOptionInfo(m_UserOptionInfo.Length - 1).appOptionType = 0
    End Sub
    'Option情報の初期化
    Public Sub ClsOptionID()
        Dim ClntAccess As ClientDllIf
        ClntAccess = New ClientDllIf
        ' Shrinks the list back to the single initial slot, dropping all IDs added by SetOptionID.
        ' The interface is then asked to clear its own option data with operation 4.
        ReDim m_UserOptionInfo(0)
        ClntAccess.RunOperation(4, "", "", "", "", "", "", "", "", "", "")
    End Sub
    '-- 設定したOption情報をServerへ登録し、License許諾申請
    Public Function LicenseRequest() As Integer
        Dim result As Boolean = False
        Dim ClntAccess As ClientDllIf
        Dim rtn As Integer = 0
        ClntAccess = New ClientDllIf
        ClntAccess.UserID = m_UserID
        ClntAccess.Password = m_UserPW
        ClntAccess.ApplicationID = m_ApplicationID
        ClntAccess.ApplicationVersion = m_ApplicationVersion
        ' m_UsingUserName is assigned only through the private setUsingUserName, and the
        ' constructor leaves it unset.
        ClntAccess.UsingUserName = m_UsingUserName
        ClntAccess.NewPassword = m_NewPW
        ClntAccess.ApplicationName = ""
        ClntAccess.ApplicationRevision = 0
        ClntAccess.ApplicationInstallationDir = ""
        ClntAccess.OptionExist = False
        ClntAccess.SilentOption = True

        Dim optRtn As Boolean
        ' Every slot from 0 is sent through operation 3, slot 0 included. The first result that
        ' converts to False ends the request with 0, and operation 1 never runs.
        For i As Integer = 0 To m_UserOptionInfo.Length - 1
            ClntAccess.TmpOptionID = m_UserOptionInfo(i).appOptionID
            ClntAccess.TmpOptionName = m_UserOptionInfo(i).appOptionName
            ClntAccess.TmpOptionType = m_UserOptionInfo(i).appOptionType
            optRtn = CBool(ClntAccess.RunOperation(3, "", "", "", "", "", "", "", "", "", ""))
            If Not optRtn Then
                Return 0
            End If
        Next

        ' Operation 1 runs only after all options were accepted, and its result is converted to
        ' Integer and passed straight back.
        rtn = CInt(ClntAccess.RunOperation(1, "", "", "", "", "", "", "", "", "", ""))
        Return rtn
    End Function
    '-- License返却
    Public Function LicenseReturn() As Integer
        Dim ClntAccess As ClientDllIf
        Dim rtn As Integer

        ClntAccess = New ClientDllIf
        ClntAccess.UserID = m_UserID
        ClntAccess.Password = m_UserPW
        ClntAccess.ApplicationID = m_ApplicationID
        ClntAccess.ApplicationVersion = m_ApplicationVersion
        ClntAccess.UsingUserName = m_UsingUserName
        '-- 定義変更命令ParameterにはDummyで設定する
        ClntAccess.ApplicationName = ""
        ClntAccess.ApplicationRevision = 0
        ClntAccess.ApplicationInstallationDir = ""
        ClntAccess.OptionExist = False
        ClntAccess.SilentOption = True
        ' Operation 2 carries the same user and application fields as the request, but NewPassword
        ' is not set on this instance.
        rtn = CInt(ClntAccess.RunOperation(2, "", "", "", "", "", "", "", "", "", ""))
        Return rtn

    End Function
    '-- Client起動情報取得(Maintenance更新済であればLicense情報も取得)
    Private Function RequestClientInfo() As Integer
        Dim result As Boolean = False
        Dim ClntAccess As ClientDllIf
        Dim rtn As Integer = 0
        ClntAccess = New ClientDllIf
        ClntAccess.UserID = m_UserID
        ClntAccess.Password = m_UserPW
        ClntAccess.ApplicationID = m_ApplicationID
        ClntAccess.ApplicationVersion = m_ApplicationVersion
        ClntAccess.UsingUserName = m_UsingUserName
        ClntAccess.NewPassword = ""
        ClntAccess.ApplicationName = ""
        ClntAccess.ApplicationRevision = 0
        ClntAccess.ApplicationInstallationDir = ""
        ClntAccess.OptionExist = False
        ClntAccess.SilentOption = True

        '-- 情報取得命令ParameterにはDummyで設定する
        rtn = CInt(ClntAccess.RunOperation(5, "", "", "", "", "", "", "", "", "", ""))
        Return rtn
    End Function
    '-- 所有Option数を取得
    Public Function GetOwnedOptionCount() As Integer
        Dim num As Integer = 0
        num = dspAppOptionList.Count
        Return num
    End Function
    '-- 指定Indexの所有OptionIDを取得
    Public Function GetOwnedOptionID(ByVal aIndex As Integer) As Integer
        Dim num As Integer = 0
        Try
            ' The index is 1-based for callers, so aIndex 1 reads list item 0. Any exception, such
            ' as an index outside the list, yields -1 instead.
            num = dspAppOptionList.Item(aIndex - 1).OptionID
            '-- Default
        Catch ex As Exception
            num = -1
        End Try
        Return num
    End Function
    '-- 指定されたOptionIDに対するLicense許諾申請
    Public Function GetOneOptionLicense(ByVal OptionID As Integer) As Integer
        Dim ClntAccess As ClientDllIf
        Dim rtn As Integer = 0
        Dim rtn2 As Integer

        ClntAccess = New ClientDllIf
        ClntAccess.TmpOptionID = OptionID
        ' Only TmpOptionID is set on this new instance. Operation 7 runs first, and only a result
        ' of exactly 1 leads on to operation 6, whose result is returned. Any other value is
        ' returned as is.
        rtn = CInt(ClntAccess.RunOperation(7, "", "", "", "", "", "", "", "", "", ""))

        If rtn = 1 Then
            rtn2 = CInt(ClntAccess.RunOperation(6, "", "", "", "", "", "", "", "", "", ""))
        Else
            rtn2 = rtn
        End If
        Return rtn2

    End Function
    '-- 指定されたOptionIDに対するLicense返却
    Public Function ReleaceOneOptionLicense(ByVal OptionID As Integer) As Integer
        Dim ClntAccess As ClientDllIf
        Dim rtn As Integer = 0

        ClntAccess = New ClientDllIf
        ClntAccess.TmpOptionID = OptionID
        ' Sends operation 7 for the given ID and returns its result, with no further call.
        rtn = CInt(ClntAccess.RunOperation(7, "", "", "", "", "", "", "", "", "", ""))

        Return rtn

    End Function
    '-- ApplicationID / Versionに対するRegOption情報を取得
    Public Function GetRegOptionCount() As Integer
        Dim ClntAccess As ClientDllIf
        Dim rtn As Integer = 0
        Dim rtn2 As Integer = 0

        ClntAccess = New ClientDllIf
        ClntAccess.ApplicationID = m_ApplicationID
        ClntAccess.ApplicationVersion = m_ApplicationVersion
        rtn = CInt(ClntAccess.RunOperation(8, "", "", "", "", "", "", "", "", "", ""))
        ' A non-negative result leads to returning the count of dspExtendedAppOptionList. A
        ' negative result, such as -2, is returned unchanged, so callers can tell a failure from a
        ' count.
        If (rtn >= 0) Then
            rtn2 = 0
            rtn2 = dspExtendedAppOptionList.Count
            Return rtn2
        End If

        Return rtn

    End Function
    '-- 指定Indexの登録OptionIDを取得
    Public Function GetRegOptionID(ByVal aIndex As Integer) As Integer
        Dim num As Integer = 0
        Try
            ' Uses the same 1-based rule as GetOwnedOptionID, but over the registered list; any
            ' failure returns -1.
            num = dspExtendedAppOptionList.Item(aIndex - 1).OptionID
            '-- Default
        Catch ex As Exception
            num = -1
        End Try
        Return num
    End Function
    Public Sub New()
        '-- Clientの状態初期化
        Me.SetUserID("")
        Me.SetUserPW("")
        Me.SetApplicationID(0)
        Me.SetApplicationVer(0)
        Me.SetUserNewPW("")

        m_SelectOptionCnt = 0
        ReDim m_SelectOptionID(m_SelectOptionCnt)

        ' The one-slot array must exist before SetOptionID runs, since that method reads
        ' m_UserOptionInfo.Length and would fail on an unallocated array.
        ReDim m_UserOptionInfo(0)
    End Sub
End Class
