Option Explicit On
Option Strict On

Imports Microsoft.Win32
Imports System.Threading
Imports System.IO
Imports System.Text
Imports System.Globalization

Public Class frmMain
	Private Const MB_TOPMOST As MsgBoxStyle = CType(&H40000, MsgBoxStyle)
	'------ SCP
	Private Structure objLicense
		Dim Name As String
		''' <summary>
		''' Passed to SetApplicationID before each license server call, so one client object can
		''' serve all three licenses.
		''' </summary>
		Dim lngAppID As UShort
		''' <summary>
		''' Name of the value this license's key is written to under the per-user Environment
		''' registry key.
		''' </summary>
		Dim strEnvKey As String
		''' <summary>
		''' True when the held rank came from registered options (GetRegOptionCount &gt; 0) rather
		''' than from the owned-option search in getLicense.
		''' </summary>
		Dim blnRegLicense As Boolean
		''' <summary>
		''' Rank requested through the handle file, kept only when in 20..99; 0 means no request.
		''' </summary>
		Dim lngRequest As Integer
		''' <summary>
		''' Rank currently held, 0 when none; it decides the label lines, whether closing only
		''' minimizes, and which keys the timer rewrites.
		''' </summary>
		Dim lngOptionRank As Integer
		''' <summary>
		''' Set at the end of each successful getLicense and shown in the label.
		''' </summary>
		Dim dayLogon As DateTime
	End Structure
	''' <summary>
	''' Slot 0 is SCP, 1 is SCP-R and 2 is SCP-D, as filled in at Load; every loop in the class
	''' walks indexes 0 To 2, and lstWindowHandle uses the same indexes.
	''' </summary>
	Private lstLicense(2) As objLicense

	''' <summary>
	''' "*" means not yet loaded: getUserInfo reads the saved registry values only while either
	''' field still holds it.
	''' </summary>
	Private strID As String = "*"
	Private strPW As String = "*"
	''' <summary>
	''' One client shared by all three licenses, so user, password, application ID, version and
	''' option list are set again before every request or return.
	''' </summary>
	Private SCNP As New ClientDll_GB.ClientDllAccess
	Private dayLogon As DateTime
	''' <summary>
	''' Per license, the windows that asked for it, stored as decimal handle strings used as both
	''' item and key; a held license is released once its collection empties.
	''' </summary>
	Private lstWindowHandle(2) As Collection
	''' <summary>
	''' Handle from the last accepted request; while it is not empty, getWindowHandle returns -6 and
	''' startNext keeps waiting.
	''' </summary>
	Private strNewHandle As String = ""
	''' <summary>
	''' Set while releaseLicense runs so it is not reentered and startNext ignores calls; it stays
	''' set after the form is closed.
	''' </summary>
	Private blnReleasing As Boolean = False
	Private strAppPath As String
	Private blnResizing As Boolean = False
	''' <summary>
	''' Forces the next timer tick to rewrite the keys and notify every recorded window, even within
	''' the same minute.
	''' </summary>
	Private blnSendEvent As Boolean = False
	''' <summary>
	''' Form size taken on first show, grown or shrunk by the hold checkbox and reapplied by
	''' showWindow.
	''' </summary>
	Private objSize As Size

	''' <summary>
	''' While any rank is held, closing only minimizes to the tray and keeps the timer running;
	''' otherwise the timer stops and the form is disposed.
	''' </summary>
	Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim blnOption As Boolean = False
		For n As Integer = 0 To 2
			If (lstLicense(n).lngOptionRank > 0) Then
				blnOption = True
			Else
				' Ten zeros is also what makeLicenseKey returns for rank 0, so a license not held
				' never keeps a stale key.
				writeEnvironmentValue(n, "0000000000")
			End If
		Next

		If (blnOption = True) Then
			timLoop.Enabled = True
			Me.WindowState = FormWindowState.Minimized
			e.Cancel = True
			Exit Sub
		Else
			timLoop.Enabled = False
			Thread.Sleep(100)
			objTascIcon.Visible = False
			MyBase.Dispose()
		End If
	End Sub

	Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' getWindowHandle reads hwnd.txt and the hold checkbox writes hold.txt in this folder.
		strAppPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\ArchiCAD\SCP"
		If Not Directory.Exists(strAppPath) Then
			Directory.CreateDirectory(strAppPath)
			downFolderAcLevel(strAppPath)
		End If

		With lstLicense(0)
			.Name = "SCP"
			.lngAppID = 65001
			.strEnvKey = "SCPlicense"
			.blnRegLicense = False
			.lngOptionRank = 0
			.lngRequest = 0
		End With
		' Each collection starts empty; entries come from getLicense and the request paths in
		' frmMain_Shown and startNext.
		lstWindowHandle(0) = New Collection : lstWindowHandle(0).Clear()
		With lstLicense(1)
			.Name = "SCP-R"
			.lngAppID = 65002
			.strEnvKey = "SCPlicenseR"
			.blnRegLicense = False
			.lngOptionRank = 0
			.lngRequest = 0
		End With
		lstWindowHandle(1) = New Collection : lstWindowHandle(1).Clear()
		With lstLicense(2)
			.Name = "SCP-D"
			.lngAppID = 65003
			.strEnvKey = "SCPlicenseD"
			.blnRegLicense = False
			.lngOptionRank = 0
			.lngRequest = 0
		End With
		lstWindowHandle(2) = New Collection : lstWindowHandle(2).Clear()
	End Sub

	Private Sub frmMain_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
		' The static flag makes the startup work run on the first Shown event only.
		Static f As Boolean = True
		If (f = False) Then Exit Sub
		f = False

		objSize = Me.Size

		' Nothing is requested unless a process with this name is running; the timer applies the
		' same test later to release everything.
		If (Process.GetProcessesByName("Archicad").Length = 0) Then
			lblMessage.Text = "Not Found ArchiCAD"
			MsgBox("ARCHICADが起動していません。", MB_TOPMOST Or MsgBoxStyle.Critical, "Error")
			Me.Close()
			Exit Sub
		End If

		' At startup strNewHandle is empty, so -6 cannot occur; any other negative code, such as
		' -5 for a missing file, ends the program with the code shown.
		Dim lngMode As Integer = getWindowHandle()
		If (lngMode < 0) Then
			lblMessage.Text = "System Error(" & (-lngMode).ToString & ")"
			MsgBox("エラーが発生しました。" & vbCrLf & "ライセンス取得処理を中断しました。", MB_TOPMOST Or MsgBoxStyle.Critical, "Error")
			Me.Close()
			Exit Sub
		End If
		If (strNewHandle = "") Then
			lblMessage.Text = "Not Found SCP Requestor"
			MsgBox("SCPの呼び出し元のARCHICADが見つかりません。", MB_TOPMOST Or MsgBoxStyle.Critical, "Error")
			Me.Close()
			Exit Sub
		End If

		Me.WindowState = FormWindowState.Minimized

		' lngMode is preset to -4 so that cancelling the logon dialog leaves the loop with a
		' negative value; each pass asks for credentials and requests every license whose
		' requested rank is above the held one.
		Do
			lngMode = -4

			If (getUserInfo(strID, strPW) = False) Then Exit Do
			lngMode = 0
			For n As Integer = 0 To 2
				If (lstLicense(n).lngRequest > 0) And lstLicense(n).lngOptionRank < lstLicense(n).lngRequest Then
					Dim lngError As Integer = getLicense(n)
					Select Case lngError
						Case -1
							MsgBox("オプションが不足しています(" & lstLicense(n).Name & lstLicense(n).lngRequest.ToString & ")", MsgBoxStyle.Critical, "オプション不足")
							lngMode = -4
						Case 0
							If (lstWindowHandle(n).Contains(strNewHandle) = False) Then
								lstWindowHandle(n).Add(strNewHandle, strNewHandle)
							End If
						Case Else
							lngMode = -4
					End Select
				End If
			Next
			' Any failure returns all three licenses on the server before asking again, so a
			' partly successful pass leaves nothing held for the retry.
			If (lngMode <> 0) Then releaseLicense2()

		Loop While (lngMode <> 0)

		dayLogon = Now()
		' Cleared so getWindowHandle accepts the next request file.
		strNewHandle = ""

		If (lngMode < 0) Then
			MsgBox("ログインを中止しました。" & Chr(13) & Chr(10) & "※ARCHICADのメニューからSCPを終了してください。", MB_TOPMOST Or MsgBoxStyle.Critical, "Error")
			' All ranks are now 0, so releaseLicense closes the form itself.
			releaseLicense(New Boolean() {True, True, True})
			Exit Sub
		End If

		makeLabel()
		' Credentials are stored only after every requested license was obtained.
		saveUserInfo(strID, strPW)
		checkLicenseHold()

		blnSendEvent = True
		timLoop.Enabled = True
	End Sub

	''' <summary>
	''' Builds one label line per held license: the logon time in FormatDateJP mode 2 ("MM/dd
	''' HH:mm"), the name padded to five characters ("SCP" becomes "SCP  "), the rank and "(R)" for
	''' registered licenses.
	''' </summary>
	Private Sub makeLabel()
		lblMessage.Text = ""
		For n As Integer = 0 To 2
			With lstLicense(n)
				If (.lngOptionRank > 0) Then
					Dim w As String = ""
					If (.blnRegLicense = True) Then
						w = "(R)"
					End If
					Dim strName As String = Mid(.Name & "    ", 1, 5)
					lblMessage.Text = lblMessage.Text & "[" & FormatDateJP(.dayLogon, True, 2) & "] " & strName & " License " & .lngOptionRank.ToString & w & vbCrLf
				End If
			End With
		Next
		If (lblMessage.Text <> "") Then
			' Drops the final vbCrLf, which is two characters.
			lblMessage.Text = Mid(lblMessage.Text, 1, lblMessage.Text.Length - 2)
		End If
	End Sub

	''' <summary>
	''' Polls up to 600 times at 100 ms, about a minute, for a new request; only -6, a request still
	''' pending, is retried, and any other negative code, including -5 for a missing file, stops
	''' with an error at once.
	''' </summary>
	Public Sub startNext()
		If (blnReleasing = True) Then Exit Sub

		Dim n As Integer = 0
		Do
			n += 1
			If (n > 600) Then
				' Message boxes here run on a pool thread, so the wait ends without blocking on
				' the user.
				Task.Run(Sub()
							 MsgBox("エラーが発生しました。" + vbCrLf + "ライセンス取得処理を中断しました。(timeout)", MsgBoxStyle.Critical, "Error")
						 End Sub)
				Exit Sub
			End If

			Thread.Sleep(100) : Application.DoEvents()
			Dim lngMode As Integer = getWindowHandle()
			If (lngMode = -6) Then Continue Do

			If (lngMode < 0) Then
				lblMessage.Text = "System Error(" & (-lngMode).ToString & ")"
				Task.Run(Sub()
							 MsgBox("エラーが発生しました。" + vbCrLf + "ライセンス取得処理を中断しました。(" & (-lngMode).ToString & ")", MsgBoxStyle.Critical, "Error")
						 End Sub)
				Exit Sub
			End If

			' The license work is posted with BeginInvoke and the method returns right away;
			' strNewHandle stays set until that work clears it.
			If (strNewHandle <> "") Then
				If (Me.Visible = True) Then
					Me.WindowState = FormWindowState.Minimized
				End If
				' The request is taken on the form's own thread, as the timer and the label are.
				Me.BeginInvoke(New MethodInvoker(Sub()
							 Dim lngIndex As Integer = 0
							 ' The condition lngIndex = 1 runs the body for index 0 and then index
							 ' 1 only; Exit Do skips index 1 when SCP is held at or above its
							 ' request, e.g. held 25 and requested 20.
							 Do
								 Select Case lstLicense(lngIndex).lngOptionRank
									 Case Is > 0
										 If (lstLicense(lngIndex).lngRequest > lstLicense(lngIndex).lngOptionRank) Then
											 lngMode = getLicense(lngIndex)
											 Select Case lngMode
												 Case -1
													 MsgBox("オプションが不足しています(" & lstLicense(lngIndex).Name & lstLicense(lngIndex).lngRequest.ToString & ")", MsgBoxStyle.Critical, "オプション不足")
												 Case 0
													 If (lstWindowHandle(lngIndex).Contains(strNewHandle) = False) Then
														 lstWindowHandle(lngIndex).Add(strNewHandle, strNewHandle)
													 End If
												 Case Else
											 End Select
										 Else
											 Exit Do
										 End If
									 Case Else
										 ' With nothing held for this license, the window is only
										 ' recorded against it; no license is requested here.
										 If (lstLicense(lngIndex).lngRequest > 0) And (lstLicense(lngIndex).lngOptionRank < lstLicense(lngIndex).lngRequest) Then
											 If (lstWindowHandle(lngIndex).Contains(strNewHandle) = False) Then lstWindowHandle(lngIndex).Add(strNewHandle, strNewHandle)
										 End If
								 End Select
								 lngIndex += 1
							 Loop While (lngIndex = 1)
							 ' SCP-D is requested here only when SCP or SCP-R is already held.
							 If ((lstLicense(0).lngOptionRank > 0) Or (lstLicense(1).lngOptionRank > 0)) And (lstLicense(2).lngRequest > 0) Then
								 lngMode = getLicense(2)
								 Select Case lngMode
									 Case -1
										 MsgBox("オプションが不足しています(" & lstLicense(2).Name & lstLicense(2).lngRequest.ToString & ")", MsgBoxStyle.Critical, "オプション不足")
									 Case 0
										 If (lstWindowHandle(2).Contains(strNewHandle) = False) Then
											 lstWindowHandle(2).Add(strNewHandle, strNewHandle)
										 End If
									 Case Else
								 End Select
							 End If
							 ' Covers the case where only SCP-D is held and the new window asks
							 ' for SCP alone; the next block does the same for SCP-R alone.
							 If (lstLicense(0).lngOptionRank = 0) And (lstLicense(0).lngRequest > 0) And
								 (lstLicense(1).lngOptionRank = 0 And lstLicense(1).lngRequest = 0) And
								 (lstLicense(2).lngOptionRank > 0) Then
								 lngMode = getLicense(0)
								 Select Case lngMode
									 Case -1
										 MsgBox("オプションが不足しています(" & lstLicense(0).Name & lstLicense(0).lngRequest.ToString & ")", MsgBoxStyle.Critical, "オプション不足")
									 Case 0
										 If (lstWindowHandle(0).Contains(strNewHandle) = False) Then
											 lstWindowHandle(0).Add(strNewHandle, strNewHandle)
										 End If
									 Case Else
								 End Select
							 End If
							 If (lstLicense(0).lngOptionRank = 0) And (lstLicense(0).lngRequest = 0) And
								 (lstLicense(1).lngOptionRank = 0 And lstLicense(1).lngRequest > 0) And
								 (lstLicense(2).lngOptionRank > 0) Then
								 lngMode = getLicense(1)
								 Select Case lngMode
									 Case -1
										 MsgBox("オプションが不足しています(" & lstLicense(1).Name & lstLicense(1).lngRequest.ToString & ")", MsgBoxStyle.Critical, "オプション不足")
									 Case 0
										 If (lstWindowHandle(1).Contains(strNewHandle) = False) Then
											 lstWindowHandle(1).Add(strNewHandle, strNewHandle)
										 End If
									 Case Else
								 End Select
							 End If
							 ' When both SCP and SCP-R are asked for while only SCP-D is held, the
							 ' logon dialog opens with the credentials locked so the user picks
							 ' which to take; an unpicked one has its request set to 0 before the
							 ' requests below.
							 If (lstLicense(0).lngOptionRank = 0) And (lstLicense(0).lngRequest > 0) And
								 (lstLicense(1).lngOptionRank = 0 And lstLicense(1).lngRequest > 0) And
								 (lstLicense(2).lngOptionRank > 0) Then
								 Dim frmL As New frmLogon
								 frmL.pnlRequest.Visible = True
								 frmL.txtID.Text = strID
								 frmL.txtID.Enabled = False
								 frmL.txtPW.Text = strPW
								 frmL.txtPW.Enabled = False
								 frmL.pnlMenu.Top = frmL.pnlRequest.Bottom
								 frmL.Height += frmL.pnlRequest.Height
								 frmL.ShowDialog()
								 If (frmL.lstRequest(0) = False) Then lstLicense(0).lngRequest = 0
								 If (frmL.lstRequest(1) = False) Then lstLicense(1).lngRequest = 0
								 frmL.Dispose()
								 For lngIndex = 0 To 1
									 If (lstLicense(lngIndex).lngRequest > 0) Then
										 lngMode = getLicense(lngIndex)
										 Select Case lngMode
											 Case -1
												 MsgBox("オプションが不足しています(" & lstLicense(lngIndex).Name & lstLicense(lngIndex).lngRequest.ToString & ")", MsgBoxStyle.Critical, "オプション不足")
											 Case 0
												 If (lstWindowHandle(lngIndex).Contains(strNewHandle) = False) Then
													 lstWindowHandle(lngIndex).Add(strNewHandle, strNewHandle)
												 End If
											 Case Else
										 End Select
									 End If
								 Next
							 End If
							 strNewHandle = ""
							 makeLabel()
							 ' Makes the next tick write the keys and notify every recorded
							 ' window.
							 blnSendEvent = True
						 End Sub))
				Exit Sub
			End If
		Loop
	End Sub

	''' <summary>
	''' Reads hwnd.txt as comma-separated fields: a hex window handle, then up to three ranks for
	''' SCP, SCP-R and SCP-D in that order; e.g. "1A2B,25,,30" gives handle 6699, SCP 25, SCP-D 30,
	''' and the empty field is skipped.
	''' </summary>
	Private Function getWindowHandle() As Integer
		'戻り値
		'0  : 読み込み完了
		'-2 : 読み込み失敗(0)
		'-3 : 読み込み失敗(文字数)
		'-4 : 読み込み失敗(値が不整合だったなど)
		'-5 : ファイル未存在
		'-6 : 既存のデータが残っている
		If (strNewHandle <> "") Then Return -6

		Dim strFile As String = strAppPath & "\hwnd.txt"
		If File.Exists(strFile) = False Then
			Return -5
		End If

		Dim strData() As String = Split(File.ReadAllText(strFile), ",")
		' The file is deleted right after reading, so a rejected file is used up as well.
		File.Delete(strFile)
		Dim lngDataCount As Integer = strData.Length
		If (lngDataCount < 2) Then Return -4
		If (lngDataCount > 4) Then Return -4

		Dim strHandle As String = strData(0)
		If (IsNumeric("&H" & strHandle) = False) Then Return -3
		strHandle = CLng("&H" & strHandle).ToString
		' The handle is kept as a decimal string and accepted only if getWindowTitle returns "SCP"
		' for it.
		If (getWindowTitle(New IntPtr(CLng(strHandle))) <> "SCP") Then Return -3
		' Old requests are cleared before parsing, so they stay 0 even when -2 is returned.
		lstLicense(0).lngRequest = 0 : lstLicense(1).lngRequest = 0 : lstLicense(2).lngRequest = 0
		Dim blnRequest As Boolean = False
		Dim lngRequest As Integer
		For n As Integer = 0 To lngDataCount - 2
			If (IsNumeric(strData(n + 1))) Then
				lngRequest = CInt(strData(n + 1))
				' Ranks outside 20..99 are ignored; if no field is accepted, -2 is returned.
				If ((lngRequest >= 20) And (lngRequest <= 99)) Then
					lstLicense(n).lngRequest = lngRequest
					blnRequest = True
				End If
			End If
		Next
		If (blnRequest = False) Then Return -2

		strNewHandle = strHandle

		Return 0
	End Function

	''' <summary>
	''' Drops handles whose window title is no longer "SCP" and flags a license for release when it
	''' is held and no handle is left for it.
	''' </summary>
	Private Function checkWindowHandle() As Boolean()
		Dim lstDelete(2) As Boolean
		For n As Integer = 0 To 2
			For Each strHandle As String In lstWindowHandle(n)
				If (getWindowTitle(CType(CLng(strHandle), IntPtr)) <> "SCP") Then
					lstWindowHandle(n).Remove(strHandle)
				End If
			Next
			If (lstLicense(n).lngOptionRank > 0) And (lstWindowHandle(n).Count = 0) Then
				lstDelete(n) = True
			End If
		Next
		Return lstDelete
	End Function

	''' <summary>
	''' Each tick, in order: release everything if the watched process is gone, release licenses
	''' left without windows, then, once a minute or when blnSendEvent is set, rewrite the keys and
	''' notify the windows.
	''' </summary>
	Private Sub timLoop_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timLoop.Tick
		If (Process.GetProcessesByName("Archicad").Length = 0) Then
			releaseLicense(New Boolean() {True, True, True})
			Exit Sub
		End If

		Dim lstDelete() As Boolean = checkWindowHandle()
		If (lstDelete(0) = True) Or (lstDelete(1) = True) Or (lstDelete(2) = True) Then
			releaseLicense(lstDelete)
			Exit Sub
		End If

		Static strMinute As String = ""
		' The first 12 characters of "yyyyMMddHHmmss" are yyyyMMddHHmm, so the value changes once
		' a minute.
		Dim strNewMinute As String = Mid(FormatDateJP(Now(), False), 1, 12)
		If (strMinute = strNewMinute) And (blnSendEvent = False) Then Exit Sub
		strMinute = strNewMinute

		For n As Integer = 0 To 2
			If (lstLicense(n).lngOptionRank > 0) Then
				Dim strKey As String = makeLicenseKey(n)
				writeEnvironmentValue(n, strKey)
			End If
		Next

		If (blnSendEvent = True) Then
			blnSendEvent = False
			' lstIP makes sure a window recorded for several licenses gets only one message.
			Dim lstIP As New Collection
			For n As Integer = 0 To 2
				For Each strHandle As String In lstWindowHandle(n)
					If (lstIP.Contains(strHandle) = False) Then
						lstIP.Add(strHandle, strHandle)
						sendMessageToSCP(New IntPtr(CLng(strHandle)))
						Thread.Sleep(1) : Application.DoEvents()
					End If
				Next
			Next
		End If

	End Sub

	Private Sub writeEnvironmentValue(n As Integer, strKey As String)
		Dim reg As RegistryKey
		reg = Registry.CurrentUser.CreateSubKey("Environment")
		reg.SetValue(lstLicense(n).strEnvKey, strKey, RegistryValueKind.String)
		reg.Close()
	End Sub

	''' <summary>
	''' Builds a ten-digit key: the digit sum of yyyyMMddHHmm plus 7 times the index, then the
	''' digits of MMddHHmm followed by the two-digit rank, each turned into 9 minus itself, then
	''' reordered by swaps.
	''' </summary>
	Private Function makeLicenseKey(n As Integer) As String
		Dim strKey As String
		If (lstLicense(n).lngOptionRank = 0) Then Return "0000000000"

		Dim day As DateTime = Now()
		strKey = FormatDateJP(day, False)
		Dim lngSum As Integer = 0
		For w As Integer = 1 To 12
			lngSum += CInt(Mid(strKey, w, 1))
		Next
		' e.g. for SCP-D (n = 2) the sum is raised by 14.
		lngSum += n * 7

		strKey = Mid(strKey, 5, 8)
		strKey &= Format(lstLicense(n).lngOptionRank, "00")
		Dim strBaseText(9) As String
		For w As Integer = 0 To 9
			' e.g. rank 5 gives "05", which becomes "94".
			strBaseText(w) = (9 - CInt(Mid(strKey, w + 1, 1))).ToString()
		Next w
		' The ten-character literal appended to the user name makes sure byBuf has at least the
		' ten bytes the loop reads.
		strKey = Environment.UserName & "kajimacojp"

		Dim byBuf As Byte() = Encoding.GetEncoding("UTF-8").GetBytes(strKey)
		For w As Integer = 0 To 9 Step 1
			' e.g. byte 65 with lngSum 40 gives 105 Mod 10 = 5, so position w swaps with position
			' 5.
			Dim y As Integer = ((byBuf(w) + lngSum) Mod 10)
			If (w <> y) Then
				Dim strTmp As String = strBaseText(w)
				strBaseText(w) = strBaseText(y) : strBaseText(y) = strTmp
			End If
		Next
		strKey = Join(strBaseText, "")
		Return strKey
	End Function

	''' <summary>
	''' Returns 0 on success or when the held rank already covers the request, -1 when no owned
	''' option at or above the request can be taken, -2 when there is no usable option, and -3 after
	''' showing a server error.
	''' </summary>
	Private Function getLicense(n As Integer) As Integer
		If (lstLicense(n).lngOptionRank >= lstLicense(n).lngRequest) Then
			' When already covered, the requesting window is still recorded and flagged for
			' notice, with no server call.
			If (strNewHandle <> "") Then
				If (lstWindowHandle(n).Contains(strNewHandle) = False) Then lstWindowHandle(n).Add(strNewHandle, strNewHandle)
			End If
			blnSendEvent = True
			Return 0
		End If
		Dim lngMode As Integer = 0
		Dim Message As String = ""
		SCNP.SetUserID(strID)
		SCNP.SetUserPW(strPW)
		SCNP.SetApplicationID(lstLicense(n).lngAppID)
		SCNP.SetApplicationVer(100)
		SCNP.ClsOptionID()
		lngMode = SCNP.LicenseRequest()
		If (lngMode <> 1) And (lstLicense(n).lngOptionRank = 0) Then
			'ライセンスが既に取得済みで新たに取得する場合は取得してから返却(ロック解除)する
			Thread.Sleep(100) : Application.DoEvents()
			SCNP.LicenseReturn()
			Thread.Sleep(100) : Application.DoEvents()
			lngMode = SCNP.LicenseRequest()
		End If
		Select Case lngMode
			Case 0      '異常終了
				Message = "異常終了"
			Case 3      '管理ツール実行中
				Message = "管理ツール実行中"
			Case 4      '使用者名未登録
				Message = "使用者名未登録"
			Case -1     'ID/Passが不正
				Message = "ID/Passが不正"
			Case -2     'ライセンス契約なし
				Message = "ライセンス契約なし(" & lstLicense(n).Name & ")"
			Case -3     'ライセンス空きなし
				Message = "ライセンス空きなし(" & lstLicense(n).Name & ")"
			Case -4     '保守開始前
				Message = "保守開始前"
			Case -6     'ライセンスが無効
				Message = "ライセンスが無効(" & lstLicense(n).Name & ")"
			Case -7     'オプションに空きなし
				Message = "オプションに空きなし"
			Case -8     'デモ版有効期限切れ
				Message = "デモ版有効期限切れ"
			Case -9     'ローカルPCの日時設定が不正
				Message = "ローカルPCの日時設定が不正"
			Case -52    'DLLバージョンエラー
				Message = "DLLバージョンエラー"
			Case -53    'ログインエラー
				Message = "ログインエラー"
			Case -54    '日付エラー
				Message = "日付エラー"
			Case 1      '成功
			Case Else
				Message = "不明なエラー(" & lngMode.ToString & ")"
		End Select

		' Any code other than 1 is shown with its number in the title and mapped to -3.
		If (lngMode <> 1) Then
			Message = Message
			MsgBox(Message, MB_TOPMOST Or MsgBoxStyle.Critical, "Error" & "[" & lngMode.ToString & "]")
			Return -3
		End If

		Dim lngOption As Integer = SCNP.GetRegOptionCount()
		' Option IDs index blnCheck directly; IDs outside 1..99 are ignored.
		Dim blnCheck(99) As Boolean
		Dim pos As Integer
		For pos = 0 To 99
			blnCheck(pos) = False
		Next pos
		Dim lngOptionID As Integer
		If (lngOption > 0) Then
			' The registered flag is set only when nothing is held, so a license already held from
			' owned options keeps searching in the else branch below.
			If (lstLicense(n).lngOptionRank = 0) Then lstLicense(n).blnRegLicense = True
			Dim blnOK As Boolean = False
			For pos = 1 To lngOption
				lngOptionID = SCNP.GetRegOptionID(pos)
				If (lngOptionID > 0 And lngOptionID < 100) Then
					blnCheck(lngOptionID) = True
					blnOK = True
				End If
			Next pos
			If (blnOK = False) Then
				MsgBox("保存しているライセンスに有効なオプションがありません。", MB_TOPMOST Or MsgBoxStyle.Critical, "Error")
				Return -2
			End If
		Else
			lstLicense(n).blnRegLicense = False
			lngOption = SCNP.GetOwnedOptionCount()
			If (lngOption < 1) Then
				MsgBox("このライセンスには有効なオプションがありません。", MB_TOPMOST Or MsgBoxStyle.Critical, "Error")
				Return -2
			End If
			Dim blnOK As Boolean = False
			For pos = 1 To lngOption
				lngOptionID = SCNP.GetOwnedOptionID(pos)
				If (lngOptionID > 0 And lngOptionID < 100) Then
					blnCheck(lngOptionID) = True
					blnOK = True
				End If
			Next pos
			If (lngOption < 1) Then
				MsgBox("このライセンスには有効なオプションがありません(2)。", MB_TOPMOST Or MsgBoxStyle.Critical, "Error")
				Return -2
			End If
		End If


		' Registered licenses take the highest registered option ID as their rank; the request is
		' not compared with it.
		Dim lngRank As Integer = 0
		If (lstLicense(n).blnRegLicense = True) Then
			For pos = 99 To 1 Step -1
				If (blnCheck(pos)) Then
					lngRank = pos
					Exit For
				End If
			Next
			lstLicense(n).lngOptionRank = lngRank
		Else
			lngRank = lstLicense(n).lngRequest
			' Searches upward from the request for an owned ID the server grants; e.g. request 25
			' with owned {22, 30, 40} tries 30, then 40 if 30 is refused, and reaching 100 returns
			' -1.
			Do
				If (blnCheck(lngRank) = False) Then
					lngRank += 1
					If (lngRank < 100) Then
						Continue Do
					End If
				End If
				If (lngRank = 100) Then Return -1
				If (SCNP.GetOneOptionLicense(lngRank) = 1) Then
					Exit Do
				End If
				lngRank += 1
				If (lngRank >= 100) Then
					Exit Do
				End If
			Loop
			If (lngRank = 100) Then Return -1

			' The earlier option is handed back only after the new one was granted, so the license
			' moves from the old rank to the new one.
			If ((lstLicense(n).lngOptionRank > 0) And (lngRank > 0)) Then
				SCNP.ReleaceOneOptionLicense(lstLicense(n).lngOptionRank)      '既に獲得しているライセンスがある場合、それを返却する
			End If

			If (lngRank > 0) Then lstLicense(n).lngOptionRank = lngRank

		End If

		lstLicense(n).dayLogon = Now()
		Return 0

	End Function

	''' <summary>
	''' Releases the flagged licenses; when the hold checkbox is ticked, the server return is
	''' skipped and only the local rank and handles are cleared.
	''' </summary>
	Private Sub releaseLicense(lstFlag() As Boolean)
		If (blnReleasing = True) Then Exit Sub
		blnReleasing = True

		timLoop.Enabled = False
		For n As Integer = 0 To 2
			If (lstFlag(n) = True) Then
				If (chkKeepLicense.Checked = False) Then
					SCNP.SetUserID(strID)
					SCNP.SetUserPW(strPW)
					SCNP.SetApplicationID(lstLicense(n).lngAppID)
					SCNP.SetApplicationVer(100)
					SCNP.ClsOptionID()
					SCNP.LicenseRequest()
					Thread.Sleep(100) : Application.DoEvents()
					SCNP.LicenseReturn()
				End If
				lstLicense(n).lngOptionRank = 0
				lstWindowHandle(n).Clear()
			End If
		Next
		makeLabel()

		' With no rank left the form closes and blnReleasing stays set, so later startNext calls
		' do nothing.
		If (lstLicense(0).lngOptionRank = 0) And (lstLicense(1).lngOptionRank = 0) And (lstLicense(2).lngOptionRank = 0) Then
			Me.Close()
			Exit Sub
		End If

		blnReleasing = False

		timLoop.Enabled = True
	End Sub

	''' <summary>
	''' Returns all three licenses on the server without flags and without clearing handle lists;
	''' used between login retries.
	''' </summary>
	Private Sub releaseLicense2()
		For n As Integer = 0 To 2
			SCNP.SetUserID(strID)
			SCNP.SetUserPW(strPW)
			SCNP.SetApplicationID(lstLicense(n).lngAppID)
			SCNP.SetApplicationVer(100)
			SCNP.ClsOptionID()
			SCNP.LicenseRequest()
			Thread.Sleep(100) : Application.DoEvents()
			SCNP.LicenseReturn()
			lstLicense(n).lngOptionRank = 0
		Next
	End Sub

	''' <summary>
	''' Returns False when the dialog leaves the ID or password empty, or when every request ends up
	''' 0, e.g. when both choices on the request panel are cleared.
	''' </summary>
	Private Function getUserInfo(ByRef strID As String, ByRef strPW As String) As Boolean
		If (strID = "*") Or (strPW = "*") Then
			readUserInfo(strID, strPW)
		End If
		Dim objfrmLogon As New frmLogon
		objfrmLogon.txtID.Text = Trim(strID)
		objfrmLogon.txtPW.Text = Trim(strPW)

		Dim blnRequest As Boolean = False
		' The request panel is shown only when both SCP and SCP-R were requested, so the user can
		' choose between them.
		If (lstLicense(0).lngRequest > 0) And (lstLicense(1).lngRequest > 0) Then blnRequest = True

		If (blnRequest = True) Then
			objfrmLogon.pnlRequest.Visible = True
			objfrmLogon.pnlMenu.Top = objfrmLogon.pnlRequest.Bottom
			objfrmLogon.Height += objfrmLogon.pnlRequest.Height
		End If

		objfrmLogon.ShowDialog()

		strID = objfrmLogon.txtID.Text
		strPW = objfrmLogon.txtPW.Text
		If (blnRequest) Then
			If (objfrmLogon.lstRequest(0) = False) Then lstLicense(0).lngRequest = 0
			If (objfrmLogon.lstRequest(1) = False) Then lstLicense(1).lngRequest = 0
		End If
		objfrmLogon.Dispose()

		If (strID = "") Or (strPW = "") Then
			Return False
		ElseIf (lstLicense(0).lngRequest = 0) And (lstLicense(1).lngRequest = 0) And (lstLicense(2).lngRequest = 0) Then
			Return False
		End If

		Return True

	End Function

	''' <summary>
	''' Undoes saveUserInfo: the ID is read as two-hex-digit character codes, and each password byte
	''' has the ID byte at index a Mod ID length subtracted; e.g. ID "A" (stored "41") and stored
	''' password "B9" give 0xB9 - 0x41 = 0x78, "x".
	''' </summary>
	Private Sub readUserInfo(ByRef strID As String, ByRef strPW As String)

		Dim AccessCAD_SCP As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\SCP")
		Dim registryID As String = AccessCAD_SCP.GetValue("ID", "", RegistryValueOptions.DoNotExpandEnvironmentNames).ToString()
		Dim registryPW As String = AccessCAD_SCP.GetValue("PW", "", RegistryValueOptions.DoNotExpandEnvironmentNames).ToString()
		AccessCAD_SCP.Close()

		strID = ""
		strPW = ""
		' If either value is missing, both stay empty and the dialog opens blank.
		If (registryID <> "") And (registryPW <> "") Then
			Dim lngMax As Integer = CInt(registryID.Length / 2) - 1
			Dim byRegistryID(lngMax) As Byte
			For a As Integer = 0 To lngMax
				byRegistryID(a) = CByte("&H" & Mid(registryID, a * 2 + 1, 2))
			Next
			strID = Encoding.ASCII.GetString(byRegistryID)
			Dim lngCount As Integer = lngMax + 1

			lngMax = CInt(registryPW.Length / 2) - 1
			Dim byRegistryPW(lngMax) As Byte
			For a As Integer = 0 To lngMax
				Dim lngSeek As Integer = a Mod lngCount
				byRegistryPW(a) = CByte("&H" & Mid(registryPW, a * 2 + 1, 2)) - byRegistryID(lngSeek)
			Next
			strPW = Encoding.ASCII.GetString(byRegistryPW)
		End If

	End Sub

	''' <summary>
	''' Stores the ID as two hex digits per character code and each password character code plus the
	''' ID byte at the same index Mod the ID length, both under HKCU\Software\SCP; readUserInfo
	''' reverses this.
	''' </summary>
	Private Function saveUserInfo(ByVal strID As String, ByVal strPW As String) As Boolean
		Dim lngChar As Integer
		Dim mki As Integer
		Dim lngNumID As Integer
		Dim lngMAXID1 As Integer
		Dim lngCountID As Integer
		Dim strEncryption As String
		strEncryption = ""
		Dim strEncryption2 As String
		strEncryption2 = ""

		lngMAXID1 = strID.Length - 1
		Dim byID(lngMAXID1) As Byte
		For lngNumID = 0 To lngMAXID1
			lngChar = Strings.Asc(Mid$(strID, lngNumID + 1, 1))
			byID(lngNumID) = CByte(lngChar)
			' Right with "00" keeps exactly two characters, e.g. code 9 becomes "09".
			strEncryption = strEncryption & Strings.Right("00" & Hex(lngChar), 2)
		Next
		lngCountID = lngMAXID1 + 1

		lngMAXID1 = strPW.Length - 1
		For lngNumID = 0 To lngMAXID1
			mki = lngNumID Mod lngCountID
			lngChar = Strings.Asc(Mid$(strPW, lngNumID + 1, 1)) + byID(mki)
			strEncryption2 = strEncryption2 & Strings.Right("00" & Hex(lngChar), 2)
		Next

		Dim AccessCAD_SCP As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\SCP")
		AccessCAD_SCP.SetValue("ID", strEncryption, RegistryValueKind.String)
		AccessCAD_SCP.SetValue("PW", strEncryption2, RegistryValueKind.String)
		AccessCAD_SCP.Close()

		Return True

	End Function


	Private Sub chkKeepLicense_CheckedChanged(sender As Object, e As EventArgs) Handles chkKeepLicense.CheckedChanged
		' The static copy keeps the first size seen, so toggling adds 112 to the same base height
		' each time instead of adding it again.
		Static objStaticSize As Size = objSize
		Dim strFile As String = strAppPath & "\hold.txt"
		If (chkKeepLicense.Checked = True) Then
			lblEXP.Text = "終了時にライセンスを返却しません。" & vbCrLf &
						  " [ " & FormatDateJP(dayLogon, True, -1) & " 24:00 ]" & vbCrLf &
						  "までネットワーク接続のない環境でも" & vbCrLf &
						  "ログイン可能です。"
			fraEXP.Visible = True
			objSize.Height = objStaticSize.Height + 112
			' The hold file holds today's date; checkLicenseHold honours it only on that same day.
			File.WriteAllText(strFile, Format(Now(), "yyyy/MM/dd"))
			downFileAcLevel(strFile)
		Else
			fraEXP.Visible = False
			objSize.Height = objStaticSize.Height
			If (File.Exists(strFile)) Then File.Delete(strFile)
		End If
		Me.Size = objSize
	End Sub

	''' <summary>
	''' A hold file from an earlier day is deleted; one from today ticks the checkbox, which raises
	''' CheckedChanged and writes the file again.
	''' </summary>
	Private Sub checkLicenseHold()
		Dim strFile As String = strAppPath & "\hold.txt"
		If (File.Exists(strFile)) Then
			If (File.ReadAllText(strFile) <> Format(Now(), "yyyy/MM/dd")) Then
				File.Delete(strFile)
				Exit Sub
			End If
			chkKeepLicense.Checked = True
		End If
	End Sub

	Private Sub frmMain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
		If (blnResizing = True) Then Exit Sub
		blnResizing = True
		' Minimizing hides the form and shows the tray icon instead.
		If Me.WindowState = FormWindowState.Minimized Then
			Me.Visible = False
			objTascIcon.Visible = True
		End If
		blnResizing = False
	End Sub

	Private Sub objTascIcon_MouseClick(sender As Object, e As MouseEventArgs) Handles objTascIcon.MouseClick
		' The flag stops the Resize events raised by showWindow from hiding the form again.
		blnResizing = True
		showWindow()
		blnResizing = False
	End Sub

	Private Sub showWindow()
		Me.Visible = True
		Me.WindowState = FormWindowState.Normal
		Me.Size = objSize
		' Centres the restored form on the primary screen.
		Me.Left = CInt((Screen.PrimaryScreen.Bounds.Width - Me.Size.Width) / 2)
		Me.Top = CInt((Screen.PrimaryScreen.Bounds.Height - (Me.Size.Height + 32)) / 2)
		Me.Activate()
		objTascIcon.Visible = False
	End Sub

	''' <summary>
	''' Uses invariant digits; without separators it gives "yyyyMMddHHmmss", as used for the key;
	''' mode 1 drops seconds, mode 2 gives "MM/dd HH:mm", and any other mode gives the date only.
	''' </summary>
	Public Function FormatDateJP(dayPoint As DateTime, Optional blnSepa As Boolean = True, Optional lngMode As Integer = 0) As String

		Dim strY As String = dayPoint.ToString("yyyy", DateTimeFormatInfo.InvariantInfo)
		Dim strM As String = dayPoint.ToString("MM", DateTimeFormatInfo.InvariantInfo)
		Dim strD As String = dayPoint.ToString("dd", DateTimeFormatInfo.InvariantInfo)

		Dim strH As String = dayPoint.ToString("HH", DateTimeFormatInfo.InvariantInfo)
		Dim strN As String = dayPoint.ToString("mm", DateTimeFormatInfo.InvariantInfo)
		Dim strS As String = dayPoint.ToString("ss", DateTimeFormatInfo.InvariantInfo)

		Dim strParam(2) As String
		If (blnSepa = True) Then
			strParam(0) = "/"
			strParam(1) = " "
			strParam(2) = ":"
		Else
			strParam(0) = ""
			strParam(1) = ""
			strParam(2) = ""
		End If

		Dim tmp As String = ""
		tmp = strY & strParam(0) & strM & strParam(0) & strD

		Select Case lngMode
			Case 0
				tmp &= strParam(1) & strH & strParam(2) & strN & strParam(2) & strS
			Case 1
				tmp &= strParam(1) & strH & strParam(2) & strN
			Case 2
				tmp = strM & strParam(0) & strD & strParam(1) & strH & strParam(2) & strN
		End Select

		Return tmp
	End Function

End Class
