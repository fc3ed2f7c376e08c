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

    ' New information: the licences of the user, one row each in the grid of the button's tab.
    Private Sub NewInfoButton_Click(sender As Object, e As EventArgs) Handles GetNewInfoButton.Click, ReturnNewInfoButton.Click
        _session.GetLicenseInfo(Me, If(sender Is GetNewInfoButton, GetAppGrid, ReturnAppGrid))
    End Sub

    ' The options of a licence into its LicenseData, each option ID once.
    Friend Sub AddOptions(ByVal data As LicenseData, ByVal options As List(Of [Option]))
        For Each item As [Option] In options
            Dim known As Boolean = False
            For Each have As [Option] In data.Options
                If Helpers.GetOptionId1(have) = Helpers.GetOptionId2(item) Then known = True
            Next
            If Not known Then data.Options.Add(item)
        Next
    End Sub

    ' Licence get: the checked licences that no one uses, in one request.
    Private Sub LicenseGetButton_Click(sender As Object, e As EventArgs) Handles LicenseGetButton.Click
        Dim request As New BDLicenseRequest With {.LoginRequest = _loginRequest}
        Dim apps As New List(Of LicenseData)
        For Each row As DataGridViewRow In Helpers.GetGridRows1(GetAppGrid)
            If Helpers.CompareObjectsEqual1(Helpers.GetCellValue1(Helpers.GetCellAt1(Helpers.GetRowCells1(row), 0)), True, False) Then
                Helpers.WriteLine1(Helpers.GetObjectValue1(Helpers.GetCellValue2(Helpers.GetCellByName1(Helpers.GetRowCells2(row), StringTable.EmbeddedString028()))))
                If Helpers.CompareObjectsNotEqual1(Helpers.GetCellValue3(Helpers.GetCellByName2(Helpers.GetRowCells3(row), StringTable.EmbeddedString049())), 0, False) Then
                    Helpers.ShowMessage1(StringTable.LicenseInUseText(), Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Continue For
                End If
                Dim info As BDLicenseInfo = _licenseInfos(Helpers.ToInt1(Helpers.GetCellValue4(Helpers.GetCellByName3(Helpers.GetRowCells4(row), StringTable.EmbeddedString009()))))
                For Each app As LicenseData In _appInfos
                    If app.ApplicationId = Helpers.GetApplicationId1(info) AndAlso app.ApplicationVersion = Helpers.GetApplicationVersion1(info) Then
                        request.LicenseInfos.Add(info)
                        apps.Add(app)
                        Exit For
                    End If
                Next
            End If
        Next
        ShowAnswer(request, apps)
    End Sub

    ' The check box's edit counts at once, not only when the cell is left.
    Private Sub AppGrid_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles GetAppGrid.CurrentCellDirtyStateChanged, ReturnAppGrid.CurrentCellDirtyStateChanged
        CType(sender, DataGridView).CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ' Get and return are enabled while a row of their grid is checked and the server answers.
    Private Sub AppGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles GetAppGrid.CellValueChanged, ReturnAppGrid.CellValueChanged
        Helpers.SetControlEnabled1(If(sender Is GetAppGrid, LicenseGetButton, LicenseReturnButton), IsRowChecked(CType(sender, DataGridView)) AndAlso Helpers.Reconnect1(j.ri))
    End Sub

    ' Check all and uncheck: the check box of every row of the button's tab's grid; the grid's
    ' CellValueChanged then enables or disables get and return.
    Private Sub CheckButton_Click(sender As Object, e As EventArgs) Handles GetAllCheckButton.Click, GetUnCheckButton.Click, ReturnAllCheckButton.Click, ReturnUnCheckButton.Click
        Dim grid As DataGridView = If(sender Is GetAllCheckButton OrElse sender Is GetUnCheckButton, GetAppGrid, ReturnAppGrid)
        For Each row As DataGridViewRow In grid.Rows
            row.Cells(0).Value = sender Is GetAllCheckButton OrElse sender Is ReturnAllCheckButton
        Next
    End Sub

    Private Function IsRowChecked(ByVal grid As DataGridView) As Boolean
        For Each row As DataGridViewRow In Helpers.GetGridRows2(grid)
            If Helpers.CompareObjectsEqual2(Helpers.GetCellValue5(Helpers.GetCellAt2(Helpers.GetRowCells5(row), 0)), True, False) Then Return True
        Next
        Return False
    End Function

    ' Licence return: the checked licences in use, each with the options of its LicenseData.
    Private Sub LicenseReturnButton_Click(sender As Object, e As EventArgs) Handles LicenseReturnButton.Click
        Dim request As New BDLicenseRequest With {.LoginRequest = _loginRequest}
        Dim apps As New List(Of LicenseData)
        For Each row As DataGridViewRow In Helpers.GetGridRows3(ReturnAppGrid)
            If Helpers.CompareObjectsEqual3(Helpers.GetCellValue6(Helpers.GetCellAt3(Helpers.GetRowCells6(row), 0)), True, False) Then
                Helpers.WriteLine2(Helpers.GetObjectValue2(Helpers.GetCellValue7(Helpers.GetCellByName4(Helpers.GetRowCells7(row), StringTable.EmbeddedString028()))))
                Dim info As BDLicenseInfo = _licenseInfos(Helpers.ToInt2(Helpers.GetCellValue8(Helpers.GetCellByName5(Helpers.GetRowCells8(row), StringTable.EmbeddedString009()))))
                If Helpers.CompareObjectsNotEqual2(Helpers.GetCellValue9(Helpers.GetCellByName6(Helpers.GetRowCells9(row), StringTable.EmbeddedString049())), 0, False) Then
                    Dim licence As New BDLicenseInfo With {.UserID = Helpers.GetUserId1(_loginRequest), .LicenseID = Helpers.GetLicenseId1(info), .ApplicationID = Helpers.GetApplicationId3(info), .ApplicationVersion = Helpers.GetApplicationVersion3(info), .ApplicationRevision = Helpers.GetApplicationRevision2(info), .UsingLicenseID = Helpers.GetUsingLicenseId1(info), .LicenseForm = Helpers.GetLicenseForm(info)}
                    Dim app As New LicenseData("", "") With {.ApplicationId = Helpers.GetApplicationId4(info), .ApplicationVersion = Helpers.GetApplicationVersion4(info)}
                    licence.ApplicationName = Helpers.GetApplicationName3(info)
                    For Each data As LicenseData In _appInfos
                        If data.ApplicationId = Helpers.GetApplicationId5(info) AndAlso data.ApplicationVersion = Helpers.GetApplicationVersion5(info) Then
                            For Each item As [Option] In data.Options
                                licence.Options.Add(New [Option] With {.OptionID = Helpers.GetOptionId4(item)})
                            Next
                            Exit For
                        End If
                    Next
                    request.LicenseInfos.Add(licence)
                    apps.Add(app)
                End If
            End If
        Next
        ShowAnswer(request, apps)
    End Sub

    Private Sub ShowAnswer(ByVal request As BDLicenseRequest, ByVal apps As List(Of LicenseData))
        Helpers.ShowMessage3(RequestLicense(request, apps), Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ' Sends the request (BDLicenseRequest) and gives the message of its answer: the user ID, the
    ' server's message, and for each application of the request (apps(i) is the application of
    ' licence i) its name, and the reason where the server refuses it.
    Private Function RequestLicense(ByVal request As BDLicenseRequest, ByVal apps As List(Of LicenseData)) As String
        Dim login As BDLoginRequest = Helpers.GetLoginRequest(request)
        Dim cursor As Cursor = Helpers.GetCurrentCursor()
        Helpers.SetCurrentCursor(Helpers.GetWaitCursor())
        Helpers.ProcessEvents()
        Dim response As BDLicenseResponse = Nothing
        Try
            Dim text As String = Helpers.SerializeLicenseRequest(request)
            If Helpers.Reconnect2(j.ri) Then response = Helpers.DeserializeLicenseResponse(Helpers.SendLicenseRequest(Helpers.GetWebReferences(j.ri), text))
        Catch ex As Exception
        Finally
            Helpers.SetCurrentCursor(cursor)
        End Try
        If response Is Nothing Then Return j.ri.WaitDialogText
        ' A database fault on the server's side: connect again for the next request.
        If Helpers.GetSqlServerConnectionError(Helpers.GetLoginResponse1(response)) Then Helpers.ToBool2(Helpers.LoginReconnect(j.ri))
        Dim length As Integer = Helpers.GetStringLength(Helpers.GetUserId3(login))
        Dim message As String = Helpers.TrimText(Helpers.Substring1(Helpers.GetUserId4(login), 0, length))
        Dim loggedIn As Boolean = Helpers.GetLoginStatus(Helpers.GetLoginResponse2(response))
        If Helpers.CompareStrings(Helpers.GetServerMessage1(Helpers.GetLoginResponse3(response)), "", False) <> 0 Then
            message = Helpers.ConcatStrings1(message, vbCrLf)
            message = Helpers.ConcatStrings2(message, Helpers.GetServerMessage2(Helpers.GetLoginResponse4(response)))
        End If
        If Not loggedIn Then Return message
        For index As Integer = 0 To apps.Count - 1
            Dim licence As BDLicenseInfo = request.LicenseInfos(index)
            For Each code As LicenseCode In response.LicenseCodes
                If Helpers.GetLicenseCodeApplicationId(code) = apps(index).ApplicationId AndAlso Helpers.GetLicenseCodeVersion(code) = apps(index).ApplicationVersion Then
                    If Helpers.GetLicenseCodeStatus(code) Then
                        message = Helpers.ConcatStrings4(Helpers.ConcatStrings3(message, vbCrLf), Helpers.GetApplicationName4(licence))
                    Else
                        message = Helpers.ConcatStrings7(Helpers.ConcatStrings6(message, vbCrLf), Helpers.GetApplicationName6(licence))
                        message = Helpers.ConcatThreeStrings(message, ": ", Helpers.GetLicenseCodeServerMessage(code))
                    End If
                End If
            Next
        Next
        Return message
    End Function

End Class
