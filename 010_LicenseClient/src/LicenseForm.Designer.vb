Partial Public Class LicenseForm

    Public Sub New()
        InitializeComponent()
    End Sub

    ' NameLabel above two tabs, licence get and licence return. Each tab holds its two buttons, a
    ' split container (the licence grid above; the licence list and the information pane below) and
    ' a group (the application details; the return code).
    ' The blocks from GetInfoHostPanel on, and the close, go through DesignerHelper, then
    ' ControlAccessors; the eleven controls before them are set directly, in the same way.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim headerStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim cellStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
        Me.MainTabs = New TabControl()
        Me.GetTab = New TabPage()
        Me.MainGetSplit = New SplitContainer()
        Me.GetAppGroup = New GroupBox()
        Me.GetAppGrid = New DataGridView()
        Me.GetUnCheckButton = New Button()
        Me.GetAllCheckButton = New Button()
        Me.AppDetailsGroup = New GroupBox()
        Me.GetAppInfoSplit = New SplitContainer()
        Me.GetLicenseInfoList = New ListView()
        Me.GetLicenseInfoLabel = New Label()
        Me.GetInfoHostPanel = New Panel()
        Me.GetInfoBrowser = New WebBrowser()
        Me.GetInfoText = New TextBox()
        Me.GetInfoHeading = New Label()
        Me.AppNameLabel = New Label()
        Me.GetNewInfoButton = New Button()
        Me.LicenseGetButton = New Button()
        Me.ReturnTab = New TabPage()
        Me.MainReturnSplit = New SplitContainer()
        Me.ReturnListGroup = New GroupBox()
        Me.ReturnAppGrid = New DataGridView()
        Me.ReturnUnCheckButton = New Button()
        Me.ReturnAllCheckButton = New Button()
        Me.ReturnAppGroup = New GroupBox()
        Me.ReturnAppInfoSplit = New SplitContainer()
        Me.ReturnLicenseList = New ListView()
        Me.ReturnLicenseLabel = New Label()
        Me.ReturnInfoHostPanel = New Panel()
        Me.ReturnInfoBrowser = New WebBrowser()
        Me.ReturnInfoText = New TextBox()
        Me.ReturnInfoHeading = New Label()
        Me.NameLabel = New Label()
        Me.LicenseReturnButton = New Button()
        Me.ReturnNewInfoButton = New Button()
        Me.ReturnCodeRedispButton = New Button()
        Me.ReturnStatusLabel = New Label()
        Me.AppDetailsGrid = New DataGridView()
        Me.AppSelectButton = New Button()
        Me.AppClearButton = New Button()
        Me.AppListView = New ListView()
        Me.AppTextBox = New TextBox()
        Me.AppNoteLabel = New Label()
        Me.AppCountLabel = New Label()
        Me.AppDateLabel = New Label()
        Me.MainTabs.SuspendLayout()
        Me.GetTab.SuspendLayout()
        Me.MainGetSplit.Panel1.SuspendLayout()
        Me.MainGetSplit.Panel2.SuspendLayout()
        Me.MainGetSplit.SuspendLayout()
        Me.GetAppGroup.SuspendLayout()
        CType(Me.GetAppGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AppDetailsGroup.SuspendLayout()
        Me.GetAppInfoSplit.Panel1.SuspendLayout()
        Me.GetAppInfoSplit.Panel2.SuspendLayout()
        Me.GetAppInfoSplit.SuspendLayout()
        Me.GetInfoHostPanel.SuspendLayout()
        Me.ReturnTab.SuspendLayout()
        Me.MainReturnSplit.Panel1.SuspendLayout()
        Me.MainReturnSplit.Panel2.SuspendLayout()
        Me.MainReturnSplit.SuspendLayout()
        Me.ReturnListGroup.SuspendLayout()
        CType(Me.ReturnAppGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ReturnAppGroup.SuspendLayout()
        Me.ReturnAppInfoSplit.Panel1.SuspendLayout()
        Me.ReturnAppInfoSplit.Panel2.SuspendLayout()
        Me.ReturnAppInfoSplit.SuspendLayout()
        Me.ReturnInfoHostPanel.SuspendLayout()
        CType(Me.AppDetailsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainTabs
        '
        Me.MainTabs.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles)
        Me.MainTabs.Controls.Add(Me.GetTab)
        Me.MainTabs.Controls.Add(Me.ReturnTab)
        Me.MainTabs.Location = New Point(8, 28)
        Me.MainTabs.Name = "MainTabs"
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.Size = New Size(784, 604)
        Me.MainTabs.TabIndex = 1
        '
        'GetTab
        '
        Me.GetTab.Controls.Add(Me.MainGetSplit)
        Me.GetTab.Controls.Add(Me.AppDetailsGroup)
        Me.GetTab.Controls.Add(Me.LicenseGetButton)
        Me.GetTab.Controls.Add(Me.GetNewInfoButton)
        Me.GetTab.Location = New Point(4, 22)
        Me.GetTab.Name = "GetTab"
        Me.GetTab.Padding = New Padding(3)
        Me.GetTab.Size = New Size(776, 578)
        Me.GetTab.TabIndex = 0
        Me.GetTab.Text = "GetTab"
        Me.GetTab.UseVisualStyleBackColor = True
        '
        'MainGetSplit
        '
        Me.MainGetSplit.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles)
        Me.MainGetSplit.Location = New Point(6, 37)
        Me.MainGetSplit.Name = "MainGetSplit"
        Me.MainGetSplit.Orientation = Orientation.Horizontal
        Me.MainGetSplit.Panel1.Controls.Add(Me.GetAppGroup)
        Me.MainGetSplit.Panel1MinSize = 50
        Me.MainGetSplit.Panel2.Controls.Add(Me.GetAppInfoSplit)
        Me.MainGetSplit.Panel2MinSize = 50
        Me.MainGetSplit.Size = New Size(764, 365)
        Me.MainGetSplit.SplitterDistance = 200
        Me.MainGetSplit.TabIndex = 2
        '
        'GetAppGroup
        '
        Me.GetAppGroup.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles)
        Me.GetAppGroup.Controls.Add(Me.GetAppGrid)
        Me.GetAppGroup.Controls.Add(Me.GetAllCheckButton)
        Me.GetAppGroup.Controls.Add(Me.GetUnCheckButton)
        Me.GetAppGroup.Location = New Point(3, 3)
        Me.GetAppGroup.Name = "GetAppGroup"
        Me.GetAppGroup.Size = New Size(758, 194)
        Me.GetAppGroup.TabIndex = 0
        Me.GetAppGroup.TabStop = False
        Me.GetAppGroup.Text = "GetAppGroup"
        '
        'GetAppGrid
        '
        Me.GetAppGrid.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles)
        Me.GetAppGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GetAppGrid.Location = New Point(6, 18)
        Me.GetAppGrid.Name = "GetAppGrid"
        Me.GetAppGrid.RowTemplate.Height = 21
        Me.GetAppGrid.Size = New Size(746, 141)
        Me.GetAppGrid.StandardTab = True
        Me.GetAppGrid.TabIndex = 0
        '
        'GetUnCheckButton
        '
        Me.GetUnCheckButton.Anchor = CType(AnchorStyles.Bottom Or AnchorStyles.Left, AnchorStyles)
        Me.GetUnCheckButton.Location = New Point(152, 165)
        Me.GetUnCheckButton.Name = "GetUnCheckButton"
        Me.GetUnCheckButton.Size = New Size(140, 23)
        Me.GetUnCheckButton.TabIndex = 2
        Me.GetUnCheckButton.Text = "GetUnCheckButton"
        Me.GetUnCheckButton.UseVisualStyleBackColor = True
        '
        'GetAllCheckButton
        '
        Me.GetAllCheckButton.Anchor = CType(AnchorStyles.Bottom Or AnchorStyles.Left, AnchorStyles)
        Me.GetAllCheckButton.Location = New Point(6, 165)
        Me.GetAllCheckButton.Name = "GetAllCheckButton"
        Me.GetAllCheckButton.Size = New Size(140, 23)
        Me.GetAllCheckButton.TabIndex = 1
        Me.GetAllCheckButton.Text = "GetAllCheckButton"
        Me.GetAllCheckButton.UseVisualStyleBackColor = True
        '
        'AppDetailsGroup
        '
        Me.AppDetailsGroup.Anchor = CType(AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles)
        Me.AppDetailsGroup.Controls.Add(Me.AppNameLabel)
        Me.AppDetailsGroup.Controls.Add(Me.AppDetailsGrid)
        Me.AppDetailsGroup.Controls.Add(Me.AppListView)
        Me.AppDetailsGroup.Controls.Add(Me.AppTextBox)
        Me.AppDetailsGroup.Controls.Add(Me.AppSelectButton)
        Me.AppDetailsGroup.Controls.Add(Me.AppClearButton)
        Me.AppDetailsGroup.Controls.Add(Me.AppNoteLabel)
        Me.AppDetailsGroup.Controls.Add(Me.AppCountLabel)
        Me.AppDetailsGroup.Controls.Add(Me.AppDateLabel)
        Me.AppDetailsGroup.Location = New Point(6, 408)
        Me.AppDetailsGroup.Name = "AppDetailsGroup"
        Me.AppDetailsGroup.Size = New Size(764, 164)
        Me.AppDetailsGroup.TabIndex = 3
        Me.AppDetailsGroup.TabStop = False
        Me.AppDetailsGroup.Text = "AppDetailsGroup"
        '
        'GetAppInfoSplit
        '
        Me.GetAppInfoSplit.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles)
        Me.GetAppInfoSplit.FixedPanel = FixedPanel.Panel1
        Me.GetAppInfoSplit.Location = New Point(3, 3)
        Me.GetAppInfoSplit.Name = "GetAppInfoSplit"
        Me.GetAppInfoSplit.Panel1.Controls.Add(Me.GetLicenseInfoList)
        Me.GetAppInfoSplit.Panel1.Controls.Add(Me.GetLicenseInfoLabel)
        Me.GetAppInfoSplit.Panel1MinSize = 50
        Me.GetAppInfoSplit.Panel2.Controls.Add(Me.GetInfoHostPanel)
        Me.GetAppInfoSplit.Panel2.Controls.Add(Me.GetInfoText)
        Me.GetAppInfoSplit.Panel2.Controls.Add(Me.GetInfoHeading)
        Me.GetAppInfoSplit.Panel2MinSize = 50
        Me.GetAppInfoSplit.Size = New Size(758, 155)
        Me.GetAppInfoSplit.SplitterDistance = 250
        Me.GetAppInfoSplit.TabIndex = 0
        '
        'GetLicenseInfoList
        '
        Me.GetLicenseInfoList.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles)
        Me.GetLicenseInfoList.Font = Me.Font
        Me.GetLicenseInfoList.Location = New Point(3, 20)
        Me.GetLicenseInfoList.Name = "GetLicenseInfoList"
        Me.GetLicenseInfoList.Size = New Size(244, 132)
        Me.GetLicenseInfoList.TabIndex = 1
        Me.GetLicenseInfoList.TabStop = False
        Me.GetLicenseInfoList.UseCompatibleStateImageBehavior = False
        Me.GetLicenseInfoList.View = View.Details
        '
        'GetLicenseInfoLabel
        '
        Me.GetLicenseInfoLabel.AutoSize = True
        Me.GetLicenseInfoLabel.Location = New Point(3, 3)
        Me.GetLicenseInfoLabel.Name = "GetLicenseInfoLabel"
        Me.GetLicenseInfoLabel.Size = New Size(120, 12)
        Me.GetLicenseInfoLabel.TabIndex = 0
        Me.GetLicenseInfoLabel.Text = "GetLicenseInfoLabel"
        '
        'GetInfoHostPanel
        '
        DesignerHelper.AddControlToCollection(DesignerHelper.GetControls(Me.GetInfoHostPanel), Me.GetInfoBrowser)
        DesignerHelper.SetControlLocation(Me.GetInfoHostPanel, New Point(3, 20))
        DesignerHelper.SetControlName(Me.GetInfoHostPanel, "GetInfoHostPanel")
        DesignerHelper.SetControlSize(Me.GetInfoHostPanel, New Size(498, 80))
        DesignerHelper.SetControlTabIndex(Me.GetInfoHostPanel, 2)
        '
        'GetInfoBrowser
        '
        DesignerHelper.SetWebBrowserAllowDrop(Me.GetInfoBrowser, False)
        DesignerHelper.SetControlDock(Me.GetInfoBrowser, DockStyle.Fill)
        DesignerHelper.SetControlLocation2(Me.GetInfoBrowser, New Point(0, 0))
        DesignerHelper.SetControlMinimumSize(Me.GetInfoBrowser, New Size(20, 20))
        DesignerHelper.SetControlName2(Me.GetInfoBrowser, "GetInfoBrowser")
        DesignerHelper.SetControlSize2(Me.GetInfoBrowser, New Size(498, 80))
        DesignerHelper.SetControlTabIndex2(Me.GetInfoBrowser, 0)
        '
        'GetInfoText
        '
        DesignerHelper.SetControlAnchor(Me.GetInfoText, CType(AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles))
        DesignerHelper.SetTextBoxBaseBackColor(Me.GetInfoText, DesignerHelper.GetAliceBlueColor())
        DesignerHelper.SetControlFont(Me.GetInfoText, Me.Font)
        DesignerHelper.SetControlLocation3(Me.GetInfoText, New Point(3, 106))
        DesignerHelper.SetTextBoxMultiline(Me.GetInfoText, True)
        DesignerHelper.SetControlName3(Me.GetInfoText, "GetInfoText")
        DesignerHelper.SetTextBoxBaseReadOnly(Me.GetInfoText, True)
        DesignerHelper.SetControlSize3(Me.GetInfoText, New Size(498, 46))
        DesignerHelper.SetControlTabIndex3(Me.GetInfoText, 3)
        DesignerHelper.SetControlTabStop(Me.GetInfoText, False)
        DesignerHelper.SetControlVisible(Me.GetInfoText, True)
        '
        'GetInfoHeading
        '
        DesignerHelper.SetControlAnchor2(Me.GetInfoHeading, CType(AnchorStyles.Top Or AnchorStyles.Left, AnchorStyles))
        DesignerHelper.SetLabelAutoSize(Me.GetInfoHeading, True)
        DesignerHelper.SetControlLocation4(Me.GetInfoHeading, New Point(3, 3))
        DesignerHelper.SetControlName4(Me.GetInfoHeading, "GetInfoHeading")
        DesignerHelper.SetControlSize4(Me.GetInfoHeading, New Size(100, 12))
        DesignerHelper.SetControlTabIndex4(Me.GetInfoHeading, 1)
        DesignerHelper.SetLabelText(Me.GetInfoHeading, "GetInfoHeading")
        '
        'AppNameLabel
        '
        DesignerHelper.SetLabelAutoSize2(Me.AppNameLabel, True)
        DesignerHelper.SetControlLocation5(Me.AppNameLabel, New Point(6, 18))
        DesignerHelper.SetControlName5(Me.AppNameLabel, "AppNameLabel")
        DesignerHelper.SetControlSize5(Me.AppNameLabel, New Size(0, 12))
        DesignerHelper.SetControlTabIndex5(Me.AppNameLabel, 0)
        '
        'GetNewInfoButton
        '
        DesignerHelper.SetControlLocation6(Me.GetNewInfoButton, New Point(6, 6))
        DesignerHelper.SetControlName6(Me.GetNewInfoButton, "GetNewInfoButton")
        DesignerHelper.SetControlSize6(Me.GetNewInfoButton, New Size(160, 25))
        DesignerHelper.SetControlTabIndex6(Me.GetNewInfoButton, 0)
        DesignerHelper.SetButtonText(Me.GetNewInfoButton, "GetNewInfoButton")
        DesignerHelper.SetButtonUseVisualStyleBackColor(Me.GetNewInfoButton, True)
        '
        'LicenseGetButton
        '
        DesignerHelper.SetControlAnchor3(Me.LicenseGetButton, CType(AnchorStyles.Top Or AnchorStyles.Left, AnchorStyles))
        DesignerHelper.SetControlLocation7(Me.LicenseGetButton, New Point(172, 6))
        DesignerHelper.SetControlName7(Me.LicenseGetButton, "LicenseGetButton")
        DesignerHelper.SetControlSize7(Me.LicenseGetButton, New Size(160, 25))
        DesignerHelper.SetControlTabIndex7(Me.LicenseGetButton, 1)
        DesignerHelper.SetButtonText2(Me.LicenseGetButton, "LicenseGetButton")
        DesignerHelper.SetButtonUseVisualStyleBackColor2(Me.LicenseGetButton, True)
        '
        'ReturnTab
        '
        DesignerHelper.AddControlToCollection2(DesignerHelper.GetControls2(Me.ReturnTab), Me.MainReturnSplit)
        DesignerHelper.AddControlToCollection3(DesignerHelper.GetControls3(Me.ReturnTab), Me.ReturnAppGroup)
        DesignerHelper.AddControlToCollection4(DesignerHelper.GetControls4(Me.ReturnTab), Me.LicenseReturnButton)
        DesignerHelper.AddControlToCollection5(DesignerHelper.GetControls5(Me.ReturnTab), Me.ReturnNewInfoButton)
        DesignerHelper.SetTabPageLocation(Me.ReturnTab, New Point(4, 22))
        DesignerHelper.SetControlName8(Me.ReturnTab, "ReturnTab")
        DesignerHelper.SetControlPadding(Me.ReturnTab, New Padding(3))
        DesignerHelper.SetControlSize8(Me.ReturnTab, New Size(776, 578))
        DesignerHelper.SetTabPageTabIndex(Me.ReturnTab, 1)
        DesignerHelper.SetTabPageText(Me.ReturnTab, "ReturnTab")
        DesignerHelper.SetTabPageUseVisualStyleBackColor(Me.ReturnTab, True)
        '
        'MainReturnSplit
        '
        DesignerHelper.SetControlAnchor4(Me.MainReturnSplit, CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles))
        DesignerHelper.SetControlLocation8(Me.MainReturnSplit, New Point(6, 37))
        DesignerHelper.SetControlName9(Me.MainReturnSplit, "MainReturnSplit")
        DesignerHelper.SetSplitContainerOrientation(Me.MainReturnSplit, Orientation.Horizontal)
        DesignerHelper.AddControlToCollection6(DesignerHelper.GetControls6(DesignerHelper.GetSplitContainerPanel1(Me.MainReturnSplit)), Me.ReturnListGroup)
        DesignerHelper.SetSplitContainerPanel1MinSize(Me.MainReturnSplit, 50)
        DesignerHelper.AddControlToCollection7(DesignerHelper.GetControls7(DesignerHelper.GetSplitContainerPanel2(Me.MainReturnSplit)), Me.ReturnAppInfoSplit)
        DesignerHelper.SetSplitContainerPanel2MinSize(Me.MainReturnSplit, 50)
        DesignerHelper.SetControlSize9(Me.MainReturnSplit, New Size(764, 465))
        DesignerHelper.SetSplitContainerSplitterDistance(Me.MainReturnSplit, 200)
        DesignerHelper.SetControlTabIndex8(Me.MainReturnSplit, 2)
        '
        'ReturnListGroup
        '
        DesignerHelper.SetControlAnchor5(Me.ReturnListGroup, CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles))
        DesignerHelper.AddControlToCollection8(DesignerHelper.GetControls8(Me.ReturnListGroup), Me.ReturnAppGrid)
        DesignerHelper.AddControlToCollection9(DesignerHelper.GetControls9(Me.ReturnListGroup), Me.ReturnUnCheckButton)
        DesignerHelper.AddControlToCollection10(DesignerHelper.GetControls10(Me.ReturnListGroup), Me.ReturnAllCheckButton)
        DesignerHelper.SetControlLocation9(Me.ReturnListGroup, New Point(3, 3))
        DesignerHelper.SetControlName10(Me.ReturnListGroup, "ReturnListGroup")
        DesignerHelper.SetControlSize10(Me.ReturnListGroup, New Size(758, 194))
        DesignerHelper.SetControlTabIndex9(Me.ReturnListGroup, 0)
        DesignerHelper.SetGroupBoxTabStop(Me.ReturnListGroup, False)
        DesignerHelper.SetGroupBoxText(Me.ReturnListGroup, "ReturnListGroup")
        '
        'ReturnAppGrid
        '
        DesignerHelper.SetControlAnchor6(Me.ReturnAppGrid, CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles))
        DesignerHelper.SetCellStyleAlignment(headerStyle, DataGridViewContentAlignment.MiddleLeft)
        DesignerHelper.SetCellStyleBackColor(headerStyle, DesignerHelper.GetSystemColorControl())
        DesignerHelper.SetCellStyleFont(headerStyle, Me.Font)
        DesignerHelper.SetCellStyleForeColor(headerStyle, DesignerHelper.GetSystemColorWindowText())
        DesignerHelper.SetCellStyleSelectionBackColor(headerStyle, DesignerHelper.GetSystemColorHighlight())
        DesignerHelper.SetCellStyleSelectionForeColor(headerStyle, DesignerHelper.GetSystemColorHighlightText())
        DesignerHelper.SetCellStyleWrapMode(headerStyle, DataGridViewTriState.True)
        DesignerHelper.SetGridColumnHeadersDefaultCellStyle(Me.ReturnAppGrid, headerStyle)
        DesignerHelper.SetGridColumnHeadersHeightSizeMode(Me.ReturnAppGrid, DataGridViewColumnHeadersHeightSizeMode.AutoSize)
        DesignerHelper.SetCellStyleAlignment2(cellStyle, DataGridViewContentAlignment.MiddleLeft)
        DesignerHelper.SetCellStyleBackColor2(cellStyle, DesignerHelper.GetSystemColorWindow())
        DesignerHelper.SetCellStyleFont2(cellStyle, Me.Font)
        DesignerHelper.SetCellStyleForeColor2(cellStyle, DesignerHelper.GetSystemColorControlText())
        DesignerHelper.SetCellStyleSelectionBackColor2(cellStyle, DesignerHelper.GetSystemColorHighlight2())
        DesignerHelper.SetCellStyleSelectionForeColor2(cellStyle, DesignerHelper.GetSystemColorHighlightText2())
        DesignerHelper.SetCellStyleWrapMode2(cellStyle, DataGridViewTriState.False)
        DesignerHelper.SetGridDefaultCellStyle(Me.ReturnAppGrid, cellStyle)
        DesignerHelper.SetControlLocation10(Me.ReturnAppGrid, New Point(6, 18))
        DesignerHelper.SetControlName11(Me.ReturnAppGrid, "ReturnAppGrid")
        DesignerHelper.SetGridRowTemplateHeight(DesignerHelper.GetGridRowTemplate(Me.ReturnAppGrid), 21)
        DesignerHelper.SetControlSize11(Me.ReturnAppGrid, New Size(746, 141))
        DesignerHelper.SetGridStandardTab(Me.ReturnAppGrid, True)
        DesignerHelper.SetControlTabIndex10(Me.ReturnAppGrid, 0)
        '
        'ReturnUnCheckButton
        '
        DesignerHelper.SetControlAnchor7(Me.ReturnUnCheckButton, CType(AnchorStyles.Bottom Or AnchorStyles.Left, AnchorStyles))
        DesignerHelper.SetControlLocation11(Me.ReturnUnCheckButton, New Point(152, 165))
        DesignerHelper.SetControlName12(Me.ReturnUnCheckButton, "ReturnUnCheckButton")
        DesignerHelper.SetControlSize12(Me.ReturnUnCheckButton, New Size(140, 23))
        DesignerHelper.SetControlTabIndex11(Me.ReturnUnCheckButton, 2)
        DesignerHelper.SetButtonText3(Me.ReturnUnCheckButton, "ReturnUnCheckButton")
        DesignerHelper.SetButtonUseVisualStyleBackColor3(Me.ReturnUnCheckButton, True)
        '
        'ReturnAllCheckButton
        '
        DesignerHelper.SetControlAnchor8(Me.ReturnAllCheckButton, CType(AnchorStyles.Bottom Or AnchorStyles.Left, AnchorStyles))
        DesignerHelper.SetControlLocation12(Me.ReturnAllCheckButton, New Point(6, 165))
        DesignerHelper.SetControlName13(Me.ReturnAllCheckButton, "ReturnAllCheckButton")
        DesignerHelper.SetControlSize13(Me.ReturnAllCheckButton, New Size(140, 23))
        DesignerHelper.SetControlTabIndex12(Me.ReturnAllCheckButton, 1)
        DesignerHelper.SetButtonText4(Me.ReturnAllCheckButton, "ReturnAllCheckButton")
        DesignerHelper.SetButtonUseVisualStyleBackColor4(Me.ReturnAllCheckButton, True)
        '
        'ReturnAppGroup
        '
        DesignerHelper.SetControlAnchor9(Me.ReturnAppGroup, CType(AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles))
        DesignerHelper.AddControlToCollection11(DesignerHelper.GetControls11(Me.ReturnAppGroup), Me.ReturnCodeRedispButton)
        DesignerHelper.AddControlToCollection12(DesignerHelper.GetControls12(Me.ReturnAppGroup), Me.ReturnStatusLabel)
        DesignerHelper.SetControlLocation13(Me.ReturnAppGroup, New Point(6, 508))
        DesignerHelper.SetControlName14(Me.ReturnAppGroup, "ReturnAppGroup")
        DesignerHelper.SetControlSize14(Me.ReturnAppGroup, New Size(764, 64))
        DesignerHelper.SetControlTabIndex13(Me.ReturnAppGroup, 3)
        DesignerHelper.SetGroupBoxTabStop2(Me.ReturnAppGroup, False)
        DesignerHelper.SetGroupBoxText2(Me.ReturnAppGroup, "ReturnAppGroup")
        '
        'ReturnAppInfoSplit
        '
        DesignerHelper.SetControlAnchor10(Me.ReturnAppInfoSplit, CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles))
        DesignerHelper.SetSplitContainerFixedPanel(Me.ReturnAppInfoSplit, FixedPanel.Panel1)
        DesignerHelper.SetControlLocation14(Me.ReturnAppInfoSplit, New Point(3, 3))
        DesignerHelper.SetControlName15(Me.ReturnAppInfoSplit, "ReturnAppInfoSplit")
        DesignerHelper.AddControlToCollection13(DesignerHelper.GetControls13(DesignerHelper.GetSplitContainerPanel1_2(Me.ReturnAppInfoSplit)), Me.ReturnLicenseList)
        DesignerHelper.AddControlToCollection14(DesignerHelper.GetControls14(DesignerHelper.GetSplitContainerPanel1_3(Me.ReturnAppInfoSplit)), Me.ReturnLicenseLabel)
        DesignerHelper.SetSplitContainerPanel1MinSize2(Me.ReturnAppInfoSplit, 50)
        DesignerHelper.AddControlToCollection15(DesignerHelper.GetControls15(DesignerHelper.GetSplitContainerPanel2_2(Me.ReturnAppInfoSplit)), Me.ReturnInfoHostPanel)
        DesignerHelper.AddControlToCollection16(DesignerHelper.GetControls16(DesignerHelper.GetSplitContainerPanel2_3(Me.ReturnAppInfoSplit)), Me.ReturnInfoText)
        DesignerHelper.AddControlToCollection17(DesignerHelper.GetControls17(DesignerHelper.GetSplitContainerPanel2_4(Me.ReturnAppInfoSplit)), Me.ReturnInfoHeading)
        DesignerHelper.SetSplitContainerPanel2MinSize2(Me.ReturnAppInfoSplit, 50)
        DesignerHelper.SetControlSize15(Me.ReturnAppInfoSplit, New Size(758, 255))
        DesignerHelper.SetSplitContainerSplitterDistance2(Me.ReturnAppInfoSplit, 250)
        DesignerHelper.SetControlTabIndex14(Me.ReturnAppInfoSplit, 0)
        '
        'ReturnLicenseList
        '
        DesignerHelper.SetControlAnchor11(Me.ReturnLicenseList, CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles))
        DesignerHelper.SetControlFont2(Me.ReturnLicenseList, Me.Font)
        DesignerHelper.SetControlLocation15(Me.ReturnLicenseList, New Point(3, 20))
        DesignerHelper.SetControlName16(Me.ReturnLicenseList, "ReturnLicenseList")
        DesignerHelper.SetControlSize16(Me.ReturnLicenseList, New Size(244, 232))
        DesignerHelper.SetControlTabIndex15(Me.ReturnLicenseList, 1)
        DesignerHelper.SetControlTabStop2(Me.ReturnLicenseList, False)
        DesignerHelper.SetListViewUseCompatibleStateImageBehavior(Me.ReturnLicenseList, False)
        DesignerHelper.SetListViewView(Me.ReturnLicenseList, View.Details)
        '
        'ReturnLicenseLabel
        '
        DesignerHelper.SetLabelAutoSize3(Me.ReturnLicenseLabel, True)
        DesignerHelper.SetControlLocation16(Me.ReturnLicenseLabel, New Point(3, 3))
        DesignerHelper.SetControlName17(Me.ReturnLicenseLabel, "ReturnLicenseLabel")
        DesignerHelper.SetControlSize17(Me.ReturnLicenseLabel, New Size(120, 12))
        DesignerHelper.SetControlTabIndex16(Me.ReturnLicenseLabel, 0)
        DesignerHelper.SetLabelText2(Me.ReturnLicenseLabel, "ReturnLicenseLabel")
        '
        'ReturnInfoHostPanel
        '
        DesignerHelper.SetControlAnchor12(Me.ReturnInfoHostPanel, CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles))
        DesignerHelper.SetPanelBorderStyle(Me.ReturnInfoHostPanel, BorderStyle.FixedSingle)
        DesignerHelper.AddControlToCollection18(DesignerHelper.GetControls18(Me.ReturnInfoHostPanel), Me.ReturnInfoBrowser)
        DesignerHelper.SetControlLocation17(Me.ReturnInfoHostPanel, New Point(3, 20))
        DesignerHelper.SetControlName18(Me.ReturnInfoHostPanel, "ReturnInfoHostPanel")
        DesignerHelper.SetControlSize18(Me.ReturnInfoHostPanel, New Size(498, 180))
        DesignerHelper.SetControlTabIndex17(Me.ReturnInfoHostPanel, 2)
        '
        'ReturnInfoBrowser
        '
        DesignerHelper.SetWebBrowserAllowDrop2(Me.ReturnInfoBrowser, False)
        DesignerHelper.SetControlDock2(Me.ReturnInfoBrowser, DockStyle.Fill)
        DesignerHelper.SetControlLocation18(Me.ReturnInfoBrowser, New Point(0, 0))
        DesignerHelper.SetControlMinimumSize2(Me.ReturnInfoBrowser, New Size(20, 20))
        DesignerHelper.SetControlName19(Me.ReturnInfoBrowser, "ReturnInfoBrowser")
        DesignerHelper.SetControlSize19(Me.ReturnInfoBrowser, New Size(496, 178))
        DesignerHelper.SetControlTabIndex18(Me.ReturnInfoBrowser, 0)
        '
        'ReturnInfoText
        '
        DesignerHelper.SetControlAnchor13(Me.ReturnInfoText, CType(AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles))
        DesignerHelper.SetTextBoxBaseBackColor2(Me.ReturnInfoText, DesignerHelper.GetAliceBlueColor2())
        DesignerHelper.SetControlFont3(Me.ReturnInfoText, Me.Font)
        DesignerHelper.SetControlLocation19(Me.ReturnInfoText, New Point(3, 206))
        DesignerHelper.SetTextBoxMultiline2(Me.ReturnInfoText, True)
        DesignerHelper.SetControlName20(Me.ReturnInfoText, "ReturnInfoText")
        DesignerHelper.SetTextBoxBaseReadOnly2(Me.ReturnInfoText, True)
        DesignerHelper.SetControlSize20(Me.ReturnInfoText, New Size(498, 46))
        DesignerHelper.SetControlTabIndex19(Me.ReturnInfoText, 3)
        DesignerHelper.SetControlTabStop3(Me.ReturnInfoText, False)
        DesignerHelper.SetControlVisible2(Me.ReturnInfoText, True)
        '
        'ReturnInfoHeading
        '
        DesignerHelper.SetControlAnchor14(Me.ReturnInfoHeading, CType(AnchorStyles.Top Or AnchorStyles.Left, AnchorStyles))
        DesignerHelper.SetLabelAutoSize4(Me.ReturnInfoHeading, True)
        DesignerHelper.SetControlLocation20(Me.ReturnInfoHeading, New Point(3, 3))
        DesignerHelper.SetControlName21(Me.ReturnInfoHeading, "ReturnInfoHeading")
        DesignerHelper.SetControlSize21(Me.ReturnInfoHeading, New Size(100, 12))
        DesignerHelper.SetControlTabIndex20(Me.ReturnInfoHeading, 1)
        DesignerHelper.SetLabelText3(Me.ReturnInfoHeading, "ReturnInfoHeading")
        '
        'NameLabel
        '
        DesignerHelper.SetLabelAutoSize5(Me.NameLabel, True)
        DesignerHelper.SetControlLocation21(Me.NameLabel, New Point(8, 9))
        DesignerHelper.SetControlName22(Me.NameLabel, "NameLabel")
        DesignerHelper.SetControlSize22(Me.NameLabel, New Size(0, 12))
        DesignerHelper.SetControlTabIndex21(Me.NameLabel, 0)
        '
        'LicenseReturnButton
        '
        DesignerHelper.SetControlLocation22(Me.LicenseReturnButton, New Point(172, 6))
        DesignerHelper.SetControlName23(Me.LicenseReturnButton, "LicenseReturnButton")
        DesignerHelper.SetControlSize23(Me.LicenseReturnButton, New Size(160, 25))
        DesignerHelper.SetControlTabIndex22(Me.LicenseReturnButton, 1)
        DesignerHelper.SetButtonText5(Me.LicenseReturnButton, "LicenseReturnButton")
        DesignerHelper.SetButtonUseVisualStyleBackColor5(Me.LicenseReturnButton, True)
        '
        'ReturnNewInfoButton
        '
        DesignerHelper.SetControlLocation23(Me.ReturnNewInfoButton, New Point(6, 6))
        DesignerHelper.SetControlName24(Me.ReturnNewInfoButton, "ReturnNewInfoButton")
        DesignerHelper.SetControlSize24(Me.ReturnNewInfoButton, New Size(160, 25))
        DesignerHelper.SetControlTabIndex23(Me.ReturnNewInfoButton, 0)
        DesignerHelper.SetButtonText6(Me.ReturnNewInfoButton, "ReturnNewInfoButton")
        DesignerHelper.SetButtonUseVisualStyleBackColor6(Me.ReturnNewInfoButton, True)
        '
        'ReturnCodeRedispButton
        '
        DesignerHelper.SetControlAnchor15(Me.ReturnCodeRedispButton, CType(AnchorStyles.Top Or AnchorStyles.Right, AnchorStyles))
        ControlAccessors.SetControlLocation24(Me.ReturnCodeRedispButton, New Point(578, 19))
        ControlAccessors.SetControlName25(Me.ReturnCodeRedispButton, "ReturnCodeRedispButton")
        ControlAccessors.SetControlSize25(Me.ReturnCodeRedispButton, New Size(180, 25))
        ControlAccessors.SetControlTabIndex24(Me.ReturnCodeRedispButton, 1)
        ControlAccessors.SetButtonText7(Me.ReturnCodeRedispButton, "ReturnCodeRedispButton")
        ControlAccessors.SetButtonVisualStyle(Me.ReturnCodeRedispButton, True)
        '
        'ReturnStatusLabel
        '
        ControlAccessors.SetControlAnchor16(Me.ReturnStatusLabel, CType(AnchorStyles.Top Or AnchorStyles.Left, AnchorStyles))
        ControlAccessors.SetLabelAutoSize6(Me.ReturnStatusLabel, True)
        ControlAccessors.SetLabelBorderStyle(Me.ReturnStatusLabel, BorderStyle.Fixed3D)
        ControlAccessors.SetControlLocation25(Me.ReturnStatusLabel, New Point(6, 24))
        ControlAccessors.SetControlName26(Me.ReturnStatusLabel, "ReturnStatusLabel")
        ControlAccessors.SetControlSize26(Me.ReturnStatusLabel, New Size(120, 14))
        ControlAccessors.SetControlTabIndex25(Me.ReturnStatusLabel, 0)
        ControlAccessors.SetLabelText4(Me.ReturnStatusLabel, "ReturnStatusLabel")
        ControlAccessors.SetLabelTextAlign(Me.ReturnStatusLabel, ContentAlignment.MiddleLeft)
        '
        'AppDetailsGrid
        '
        ControlAccessors.SetGridColumnHeadersHeightSizeMode2(Me.AppDetailsGrid, DataGridViewColumnHeadersHeightSizeMode.AutoSize)
        ControlAccessors.SetGridEditMode(Me.AppDetailsGrid, DataGridViewEditMode.EditOnEnter)
        ControlAccessors.SetControlLocation32(Me.AppDetailsGrid, New Point(6, 36))
        ControlAccessors.SetControlName32(Me.AppDetailsGrid, "AppDetailsGrid")
        ControlAccessors.SetGridRowHeight(ControlAccessors.GetGridRowTemplate2(Me.AppDetailsGrid), 21)
        ControlAccessors.SetControlSize32(Me.AppDetailsGrid, New Size(300, 120))
        ControlAccessors.SetControlTabIndex32(Me.AppDetailsGrid, 1)
        '
        'AppSelectButton
        '
        ControlAccessors.SetControlLocation42(Me.AppSelectButton, New Point(518, 106))
        ControlAccessors.SetControlName42(Me.AppSelectButton, "AppSelectButton")
        ControlAccessors.SetControlSize42(Me.AppSelectButton, New Size(117, 23))
        ControlAccessors.SetControlTabIndex42(Me.AppSelectButton, 4)
        ControlAccessors.SetButtonText22(Me.AppSelectButton, "AppSelectButton")
        ControlAccessors.SetButtonVisualStyle2(Me.AppSelectButton, True)
        '
        'AppClearButton
        '
        ControlAccessors.SetControlLocation52(Me.AppClearButton, New Point(641, 106))
        ControlAccessors.SetControlName52(Me.AppClearButton, "AppClearButton")
        ControlAccessors.SetControlSize52(Me.AppClearButton, New Size(117, 23))
        ControlAccessors.SetControlTabIndex52(Me.AppClearButton, 5)
        ControlAccessors.SetButtonText32(Me.AppClearButton, "AppClearButton")
        ControlAccessors.SetButtonVisualStyle3(Me.AppClearButton, True)
        '
        'AppListView
        '
        ControlAccessors.SetControlLocation62(Me.AppListView, New Point(312, 36))
        ControlAccessors.SetControlName62(Me.AppListView, "AppListView")
        ControlAccessors.SetControlSize62(Me.AppListView, New Size(200, 120))
        ControlAccessors.SetControlTabIndex62(Me.AppListView, 2)
        ControlAccessors.SetListCompatibleStateImageBehavior(Me.AppListView, False)
        ControlAccessors.SetListView(Me.AppListView, View.Details)
        '
        'AppTextBox
        '
        ControlAccessors.SetTextBoxBackColor(Me.AppTextBox, ControlAccessors.GetAliceBlueColor3())
        ControlAccessors.SetControlLocation72(Me.AppTextBox, New Point(518, 36))
        ControlAccessors.SetTextBoxMultiline3(Me.AppTextBox, True)
        ControlAccessors.SetControlName72(Me.AppTextBox, "AppTextBox")
        ControlAccessors.SetTextBoxReadOnly(Me.AppTextBox, True)
        ControlAccessors.SetControlSize72(Me.AppTextBox, New Size(240, 64))
        ControlAccessors.SetControlTabIndex72(Me.AppTextBox, 3)
        ControlAccessors.SetTextBoxText(Me.AppTextBox, "AppTextBox")
        '
        'AppNoteLabel
        '
        ControlAccessors.SetLabelAutoSize22(Me.AppNoteLabel, True)
        ControlAccessors.SetControlLocation82(Me.AppNoteLabel, New Point(518, 138))
        ControlAccessors.SetControlName82(Me.AppNoteLabel, "AppNoteLabel")
        ControlAccessors.SetControlSize82(Me.AppNoteLabel, New Size(70, 12))
        ControlAccessors.SetControlTabIndex82(Me.AppNoteLabel, 6)
        ControlAccessors.SetLabelText22(Me.AppNoteLabel, "AppNoteLabel")
        '
        'AppCountLabel
        '
        ControlAccessors.SetLabelAutoSize32(Me.AppCountLabel, True)
        ControlAccessors.SetControlLocation92(Me.AppCountLabel, New Point(608, 138))
        ControlAccessors.SetControlName92(Me.AppCountLabel, "AppCountLabel")
        ControlAccessors.SetControlSize92(Me.AppCountLabel, New Size(70, 12))
        ControlAccessors.SetControlTabIndex92(Me.AppCountLabel, 7)
        ControlAccessors.SetLabelText32(Me.AppCountLabel, "AppCountLabel")
        '
        'AppDateLabel
        '
        ControlAccessors.SetLabelAutoSize42(Me.AppDateLabel, True)
        ControlAccessors.SetControlLocation102(Me.AppDateLabel, New Point(708, 138))
        ControlAccessors.SetControlName102(Me.AppDateLabel, "AppDateLabel")
        ControlAccessors.SetControlSize102(Me.AppDateLabel, New Size(70, 12))
        ControlAccessors.SetControlTabIndex102(Me.AppDateLabel, 8)
        '
        'LicenseForm
        '
        ControlAccessors.SetAutoScaleDimensions(Me, New SizeF(6.0!, 13.0!))
        ControlAccessors.SetAutoScaleMode(Me, AutoScaleMode.None)
        ControlAccessors.SetFormClientSize(Me, New Size(800, 640))
        ControlAccessors.AddControlToCollection19(ControlAccessors.GetControlControls(Me), Me.NameLabel)
        ControlAccessors.AddControlToCollection22(ControlAccessors.GetControlControls2(Me), Me.MainTabs)
        ControlAccessors.SetFormIcon(Me, CommonForm.CommonClass.SetFormIcon())
        ControlAccessors.SetFormMaximizeBox(Me, False)
        ControlAccessors.SetFormMinimumSize(Me, New Size(640, 520))
        ControlAccessors.SetControlName112(Me, "LicenseForm")
        ControlAccessors.SetFormStartPosition(Me, FormStartPosition.CenterScreen)
        ControlAccessors.SetFormText(Me, "LicenseForm")
        ControlAccessors.ResumeControlLayout(Me.MainTabs, False)
        ControlAccessors.ResumeControlLayout2(Me.GetTab, False)
        ControlAccessors.ResumeControlLayout3(ControlAccessors.GetSplitPanel1(Me.MainGetSplit), False)
        ControlAccessors.ResumeControlLayout4(ControlAccessors.GetSplitPanel2(Me.MainGetSplit), False)
        ControlAccessors.ResumeControlLayout5(Me.MainGetSplit, False)
        ControlAccessors.ResumeControlLayout6(Me.GetAppGroup, False)
        ControlAccessors.EndInitComponent(Me.GetAppGrid)
        ControlAccessors.ResumeControlLayout7(Me.AppDetailsGroup, False)
        ControlAccessors.PerformControlLayout(Me.AppDetailsGroup)
        ControlAccessors.ResumeControlLayout8(ControlAccessors.GetSplitPanel1Again(Me.GetAppInfoSplit), False)
        ControlAccessors.PerformControlLayout2(ControlAccessors.GetSplitPanel1Again2(Me.GetAppInfoSplit))
        ControlAccessors.ResumeControlLayout9(ControlAccessors.GetSplitPanel2Again(Me.GetAppInfoSplit), False)
        ControlAccessors.PerformControlLayout3(ControlAccessors.GetSplitPanel2Again2(Me.GetAppInfoSplit))
        ControlAccessors.ResumeControlLayout10(Me.GetAppInfoSplit, False)
        ControlAccessors.ResumeControlLayout11(Me.GetInfoHostPanel, False)
        ControlAccessors.ResumeControlLayout12(Me.ReturnTab, False)
        ControlAccessors.ResumeControlLayout13(ControlAccessors.GetSplitPanel1Again3(Me.MainReturnSplit), False)
        ControlAccessors.ResumeControlLayout14(ControlAccessors.GetSplitPanel2Again3(Me.MainReturnSplit), False)
        ControlAccessors.ResumeControlLayout15(Me.MainReturnSplit, False)
        ControlAccessors.ResumeControlLayout16(Me.ReturnListGroup, False)
        ControlAccessors.EndInitComponent2(Me.ReturnAppGrid)
        ControlAccessors.ResumeControlLayout17(Me.ReturnAppGroup, False)
        ControlAccessors.PerformControlLayout4(Me.ReturnAppGroup)
        ControlAccessors.ResumeControlLayout18(ControlAccessors.GetSplitPanel1Again4(Me.ReturnAppInfoSplit), False)
        ControlAccessors.PerformControlLayout5(ControlAccessors.GetSplitPanel1Again5(Me.ReturnAppInfoSplit))
        ControlAccessors.ResumeControlLayout19(ControlAccessors.GetSplitPanel2Again4(Me.ReturnAppInfoSplit), False)
        ControlAccessors.PerformControlLayout6(ControlAccessors.GetSplitPanel2Again5(Me.ReturnAppInfoSplit))
        ControlAccessors.ResumeControlLayout20(Me.ReturnAppInfoSplit, False)
        ControlAccessors.ResumeControlLayout21(Me.ReturnInfoHostPanel, False)
        ControlAccessors.EndInitComponent3(Me.AppDetailsGrid)
        ControlAccessors.ResumeControlLayout22(Me, False)
        ControlAccessors.PerformControlLayout7(Me)
    End Sub

End Class
