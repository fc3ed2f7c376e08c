Imports ServerIfCommon

Partial Public Class LicenseForm

    Private _session As LicenseSession

    Private Sub LicenseForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ControlAccessors.SetControlVisible3(NameLabel, True)
        ControlAccessors.SetFormIcon2(Me, ControlAccessors.GetCommonFormIcon())
        ' Get and return wait for a checked row.
        ControlAccessors.SetControlEnabled(LicenseGetButton, False)
        ControlAccessors.SetControlEnabled2(LicenseReturnButton, False)
        ' Only when the two compared strings agree are the get buttons hidden and the return tab removed.
        If ControlAccessors.CompareStrings(StringTable.LoadComparedText1(), StringTable.LoadComparedText2(), False) = 0 Then
            ControlAccessors.SetControlVisible22(GetAllCheckButton, False)
            ControlAccessors.SetControlVisible32(GetUnCheckButton, False)
            ControlAccessors.SetControlVisible4(LicenseGetButton, False)
            ControlAccessors.RemoveTabPageAt(ControlAccessors.GetTabControlTabPages(MainTabs), 1)
        End If
        ControlAccessors.SelectControl(GetNewInfoButton)
        ControlAccessors.SetControlLeft(NameLabel, ControlAccessors.GetControlWidth(MainTabs) - ControlAccessors.GetControlWidth2(NameLabel))
        ControlAccessors.SetSplitterDistance(MainGetSplit, 200)
        ControlAccessors.SetSplitterDistance2(MainReturnSplit, 200)
        ControlAccessors.SetSplitterDistance3(GetAppInfoSplit, CInt(ControlAccessors.ConvertToDouble(StringTable.LoadInfoSplitDistance())))
        ControlAccessors.SetSplitterDistance4(ReturnAppInfoSplit, 250)
        ConfigureGridColumns(GetAppGrid)
        ConfigureGridColumns(AppDetailsGrid)
        ConfigureGridColumns(ReturnAppGrid)
        ' The licence lists: the get tab's in details with grid lines; both with the same three columns.
        Helpers.SetListFullRowSelect(GetLicenseInfoList, True)
        Helpers.SetListGridLines(GetLicenseInfoList, True)
        Helpers.SetListSorting(GetLicenseInfoList, SortOrder.None)
        Helpers.SetListView2(GetLicenseInfoList, View.Details)
        _columnHeaderA = New ColumnHeader()
        _columnHeaderB = New ColumnHeader()
        _columnHeaderC = New ColumnHeader()
        Helpers.SetColumnHeaderText1(_columnHeaderA, "ColumnHeaderA")
        Helpers.SetColumnHeaderWidth1(_columnHeaderA, 80)
        Helpers.SetColumnHeaderText22(_columnHeaderB, "ColumnHeaderB")
        Helpers.SetColumnHeaderWidth2(_columnHeaderB, 80)
        Dim width As Double = Helpers.ParseDouble(StringTable.LoadListColumnWidth())
        Helpers.SetColumnHeaderText32(_columnHeaderC, "ColumnHeaderC")
        Helpers.SetColumnHeaderWidth3(_columnHeaderC, CInt(width))
        Helpers.AddListColumns1(Helpers.GetListColumns1(GetLicenseInfoList), New ColumnHeader() {_columnHeaderA, _columnHeaderB, _columnHeaderC})
        ' A column header belongs to one list only, so the return list takes copies of the three.
        Helpers.AddListColumns2(Helpers.GetListColumns2(ReturnLicenseList), New ColumnHeader() {CType(_columnHeaderA.Clone(), ColumnHeader), CType(_columnHeaderB.Clone(), ColumnHeader), CType(_columnHeaderC.Clone(), ColumnHeader)})
        _session = New LicenseSession()
        _loginRequest = New BDLoginRequest()
        _loginRequest.UserID = Environment.UserName
        _licenseInfos = New List(Of BDLicenseInfo)
        _isLoaded = True
    End Sub

    ' New information: the server's licence list (BDLicenseInfo).
    Private Sub GetNewInfoButton_Click(sender As Object, e As EventArgs) Handles GetNewInfoButton.Click, ReturnNewInfoButton.Click
        AskServer(True)
    End Sub

    ' Licence get and return: a BDLicenseRequest for the checked rows.
    Private Sub LicenseButton_Click(sender As Object, e As EventArgs) Handles LicenseGetButton.Click, LicenseReturnButton.Click
        AskServer(False)
    End Sub

    Private Sub CheckButton_Click(sender As Object, e As EventArgs) Handles GetAllCheckButton.Click, GetUnCheckButton.Click, ReturnAllCheckButton.Click, ReturnUnCheckButton.Click
        Dim grid As DataGridView = If(sender Is GetAllCheckButton OrElse sender Is GetUnCheckButton, GetAppGrid, ReturnAppGrid)
        _isChecked = (sender Is GetAllCheckButton OrElse sender Is ReturnAllCheckButton)
        For Each row As DataGridViewRow In Helpers.GetGridRows1(grid)
            Helpers.GetCellAt1(Helpers.GetRowCells1(row), 0).Value = _isChecked
        Next
    End Sub

    ' Shows the last return code again.
    Private Sub ReturnCodeRedispButton_Click(sender As Object, e As EventArgs) Handles ReturnCodeRedispButton.Click
        ReturnStatusLabel.Text = _selectedCode
    End Sub

    Private Sub AskServer(ByVal licenseInfo As Boolean)
        If _isBusy Then Exit Sub
        _isBusy = True
        Dim cursor As Cursor = Helpers.GetCurrentCursor()
        Helpers.SetCurrentCursor(Helpers.GetWaitCursor())
        Helpers.ProcessEvents()
        Try
            Dim login As BDLoginResponse = SendLicenseRequest(licenseInfo)
            If login Is Nothing Then
                _selectedCode = j.ri.WaitDialogText
            Else
                _selectedCode = Helpers.GetServerMessage1(login)
            End If
            ReturnStatusLabel.Text = _selectedCode
            Helpers.ShowMessage2(_selectedCode, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Helpers.SetCurrentCursor(cursor)
            _isBusy = False
        End Try
    End Sub

    ' The login answer of the server, or Nothing when no server answers.
    Private Function SendLicenseRequest(ByVal licenseInfo As Boolean) As BDLoginResponse
        Dim request As New BDLicenseRequest()
        request.LoginRequest = _loginRequest
        Try
            If Not Helpers.Reconnect2(j.ri) Then Return Nothing
            Dim server As CommonLibrary.SCNetworkProtect.ServerIF = Helpers.GetWebReferences(j.ri)
            Dim text As String = Helpers.SerializeLicenseRequest(request)
            text = If(licenseInfo, server.BDLicenseInfo(text), Helpers.SendLicenseRequest(server, text))
            Dim response As BDLicenseResponse = Helpers.DeserializeLicenseResponse(text)
            If response Is Nothing Then Return Nothing
            Dim login As BDLoginResponse = Helpers.GetLoginResponse1(response)
            ' A database fault on the server's side: connect again for the next press.
            If Helpers.GetSqlServerConnectionError(login) Then Helpers.ToBool2(Helpers.LoginReconnect(j.ri))
            Return login
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
