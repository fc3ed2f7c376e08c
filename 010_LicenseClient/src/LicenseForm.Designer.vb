Partial Public Class LicenseForm

    Public Sub New()
        InitializeComponent()
    End Sub

    ' Two tabs, licence get and licence return. Each holds a split container: the buttons and the
    ' licence grid on the left, the licence list and an information pane on the right.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.MainTabs = New TabControl() : Me.GetTab = New TabPage() : Me.ReturnTab = New TabPage()
        Me.MainGetSplit = New SplitContainer() : Me.GetAppInfoSplit = New SplitContainer()
        Me.MainReturnSplit = New SplitContainer() : Me.ReturnAppInfoSplit = New SplitContainer()
        Me.GetNewInfoButton = New Button() : Me.GetAllCheckButton = New Button() : Me.GetUnCheckButton = New Button()
        Me.LicenseGetButton = New Button() : Me.AppSelectButton = New Button() : Me.AppClearButton = New Button()
        Me.ReturnNewInfoButton = New Button() : Me.ReturnAllCheckButton = New Button() : Me.ReturnUnCheckButton = New Button()
        Me.LicenseReturnButton = New Button() : Me.ReturnCodeRedispButton = New Button()
        Me.NameLabel = New Label() : Me.AppNameLabel = New Label() : Me.AppNoteLabel = New Label()
        Me.AppCountLabel = New Label() : Me.AppDateLabel = New Label() : Me.ReturnStatusLabel = New Label()
        Me.GetLicenseInfoLabel = New Label() : Me.GetInfoHeading = New Label()
        Me.ReturnLicenseLabel = New Label() : Me.ReturnInfoHeading = New Label()
        Me.GetAppGroup = New GroupBox() : Me.AppDetailsGroup = New GroupBox()
        Me.ReturnListGroup = New GroupBox() : Me.ReturnAppGroup = New GroupBox()
        Me.GetAppGrid = New DataGridView() : Me.AppDetailsGrid = New DataGridView() : Me.ReturnAppGrid = New DataGridView()
        Me.AppListView = New ListView() : Me.GetLicenseInfoList = New ListView() : Me.ReturnLicenseList = New ListView()
        Me.AppTextBox = New TextBox() : Me.GetInfoText = New TextBox() : Me.ReturnInfoText = New TextBox()
        Me.GetInfoHostPanel = New Panel() : Me.ReturnInfoHostPanel = New Panel()
        Me.GetInfoBrowser = New WebBrowser() : Me.ReturnInfoBrowser = New WebBrowser()
        Me._columnHeaderA = New ColumnHeader() : Me._columnHeaderB = New ColumnHeader() : Me._columnHeaderC = New ColumnHeader()
        Me.SuspendLayout()

        Dim index As Integer = 0
        For Each ctl As Control In New Control() {GetNewInfoButton, GetAllCheckButton, GetUnCheckButton, LicenseGetButton, AppSelectButton, AppClearButton,
                                                  ReturnNewInfoButton, ReturnAllCheckButton, ReturnUnCheckButton, LicenseReturnButton, ReturnCodeRedispButton,
                                                  NameLabel, AppNameLabel, AppNoteLabel, AppCountLabel, AppDateLabel, ReturnStatusLabel,
                                                  GetLicenseInfoLabel, GetInfoHeading, ReturnLicenseLabel, ReturnInfoHeading,
                                                  GetAppGroup, AppDetailsGroup, ReturnListGroup, ReturnAppGroup,
                                                  GetAppGrid, AppDetailsGrid, ReturnAppGrid, AppListView, GetLicenseInfoList, ReturnLicenseList,
                                                  AppTextBox, GetInfoText, ReturnInfoText, GetInfoHostPanel, ReturnInfoHostPanel,
                                                  GetInfoBrowser, ReturnInfoBrowser, MainTabs, GetTab, ReturnTab,
                                                  MainGetSplit, GetAppInfoSplit, MainReturnSplit, ReturnAppInfoSplit}
            ctl.TabIndex = index
            index += 1
        Next
        For Each field As Reflection.FieldInfo In GetType(LicenseForm).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Dim ctl As Control = TryCast(field.GetValue(Me), Control)
            If ctl IsNot Nothing AndAlso ctl.Name = "" Then ctl.Name = field.Name.TrimStart("_"c) : If TypeOf ctl Is ButtonBase OrElse TypeOf ctl Is Label OrElse TypeOf ctl Is GroupBox OrElse TypeOf ctl Is TabPage Then ctl.Text = ctl.Name
        Next

        ' Tab "get": buttons and the licence grid, the application details, the licence list and
        ' the information pane.
        Place(GetNewInfoButton, 8, 8, 120, 28) : Place(NameLabel, 136, 14, 300, 20)
        Place(GetAllCheckButton, 8, 44, 100, 26) : Place(GetUnCheckButton, 112, 44, 100, 26)
        Place(GetAppGroup, 8, 76, 460, 200, AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        Place(AppNameLabel, 8, 18, 440, 18) : Place(GetAppGrid, 8, 38, 444, 154, AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom)
        GetAppGroup.Controls.AddRange(New Control() {AppNameLabel, GetAppGrid})
        Place(AppDetailsGroup, 8, 282, 460, 200, AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        Place(AppDetailsGrid, 8, 18, 444, 100) : Place(AppListView, 8, 122, 200, 70) : Place(AppTextBox, 214, 122, 238, 20)
        Place(AppSelectButton, 214, 148, 80, 24) : Place(AppClearButton, 298, 148, 80, 24)
        Place(AppNoteLabel, 214, 176, 80, 18) : Place(AppCountLabel, 298, 176, 70, 18) : Place(AppDateLabel, 372, 176, 80, 18)
        AppDetailsGroup.Controls.AddRange(New Control() {AppDetailsGrid, AppListView, AppTextBox, AppSelectButton, AppClearButton, AppNoteLabel, AppCountLabel, AppDateLabel})
        Place(LicenseGetButton, 8, 490, 140, 30)
        MainGetSplit.Dock = DockStyle.Fill
        MainGetSplit.Panel1.Controls.AddRange(New Control() {GetNewInfoButton, NameLabel, GetAllCheckButton, GetUnCheckButton, GetAppGroup, AppDetailsGroup, LicenseGetButton})
        GetAppInfoSplit.Dock = DockStyle.Fill
        GetAppInfoSplit.Orientation = Orientation.Horizontal
        InfoPane(GetAppInfoSplit, GetLicenseInfoLabel, GetLicenseInfoList, GetInfoHostPanel, GetInfoHeading, GetInfoText, GetInfoBrowser)
        MainGetSplit.Panel2.Controls.Add(GetAppInfoSplit)
        GetTab.Controls.Add(MainGetSplit)

        ' Tab "return": the same layout for the licences held.
        Place(ReturnNewInfoButton, 8, 8, 120, 28)
        Place(ReturnAllCheckButton, 8, 44, 100, 26) : Place(ReturnUnCheckButton, 112, 44, 100, 26)
        Place(ReturnListGroup, 8, 76, 460, 300, AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        Place(ReturnAppGrid, 8, 18, 444, 274, AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom)
        ReturnListGroup.Controls.Add(ReturnAppGrid)
        Place(LicenseReturnButton, 8, 384, 140, 30)
        Place(ReturnAppGroup, 8, 420, 460, 60, AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
        Place(ReturnStatusLabel, 8, 24, 330, 20) : Place(ReturnCodeRedispButton, 344, 20, 108, 26)
        ReturnAppGroup.Controls.AddRange(New Control() {ReturnStatusLabel, ReturnCodeRedispButton})
        MainReturnSplit.Dock = DockStyle.Fill
        MainReturnSplit.Panel1.Controls.AddRange(New Control() {ReturnNewInfoButton, ReturnAllCheckButton, ReturnUnCheckButton, ReturnListGroup, LicenseReturnButton, ReturnAppGroup})
        ReturnAppInfoSplit.Dock = DockStyle.Fill
        ReturnAppInfoSplit.Orientation = Orientation.Horizontal
        InfoPane(ReturnAppInfoSplit, ReturnLicenseLabel, ReturnLicenseList, ReturnInfoHostPanel, ReturnInfoHeading, ReturnInfoText, ReturnInfoBrowser)
        MainReturnSplit.Panel2.Controls.Add(ReturnAppInfoSplit)
        ReturnTab.Controls.Add(MainReturnSplit)

        _columnHeaderA.Text = "A" : _columnHeaderB.Text = "B" : _columnHeaderC.Text = "C"
        AppListView.View = View.Details
        AppListView.Columns.AddRange(New ColumnHeader() {_columnHeaderA, _columnHeaderB, _columnHeaderC})

        MainTabs.Dock = DockStyle.Fill
        MainTabs.TabPages.AddRange(New TabPage() {GetTab, ReturnTab})
        Me.ClientSize = New Size(820, 580)
        Me.MinimumSize = New Size(640, 480)
        Me.Controls.Add(MainTabs)
        Me.Icon = CommonForm.CommonClass.SetFormIcon()
        Me.Name = "LicenseForm"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "LicenseForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Shared Sub Place(ByVal ctl As Control, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer,
                             Optional ByVal anchor As AnchorStyles = AnchorStyles.Top Or AnchorStyles.Left)
        ctl.SetBounds(x, y, width, height)
        ctl.Anchor = anchor
    End Sub

    Private Shared Sub InfoPane(ByVal split As SplitContainer, ByVal heading As Label, ByVal list As ListView, ByVal host As Panel,
                                ByVal infoHeading As Label, ByVal text As TextBox, ByVal browser As WebBrowser)
        heading.Dock = DockStyle.Top
        list.Dock = DockStyle.Fill
        list.View = View.Details
        list.FullRowSelect = True
        split.Panel1.Controls.AddRange(New Control() {list, heading})
        infoHeading.Dock = DockStyle.Top
        text.Dock = DockStyle.Fill
        text.Multiline = True
        text.ReadOnly = True
        text.BackColor = Color.AliceBlue
        browser.Dock = DockStyle.Fill
        browser.Visible = False
        browser.AllowWebBrowserDrop = False
        host.Dock = DockStyle.Fill
        host.Controls.AddRange(New Control() {text, browser, infoHeading})
        split.Panel2.Controls.Add(host)
    End Sub

End Class
