' Declares the controls and shared state of a license window whose tab control has one page for
' getting licenses and one for returning them. Each page has a split layout, a checkbox grid of
' applications, a license list and an info panel with a browser and a text box. Disposal releases
' the designer component container before the base form cleans up. The fields below hold the login
' request, the license and application lists, flags for busy, refresh, check and load state, the
' selected code, and two event-handler references. ConfigureGridColumns gives a grid a fixed
' eight-column layout in which only the checkbox column can be edited; it appends columns, so
' calling it twice on one grid adds a second set of eight.
Imports CommonLibrary.CommonConst
Imports CommonLibrary.OpeCLib
Imports ClientDll_GB
Imports System.Windows.Forms
Imports ServerIfCommon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LicenseForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is disposed only on an explicit Dispose call; during finalization,
            ' when disposing is False, managed components are left alone.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form still releases its own resources even if disposing
            ' the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events; many Get-prefixed controls
    ''' have a Return-prefixed counterpart on the other tab page.
    ''' </summary>
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents GetTab As System.Windows.Forms.TabPage
    Friend WithEvents ReturnTab As System.Windows.Forms.TabPage
    Friend WithEvents GetNewInfoButton As System.Windows.Forms.Button
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents GetUnCheckButton As System.Windows.Forms.Button
    Friend WithEvents GetAllCheckButton As System.Windows.Forms.Button
    Friend WithEvents GetAppGroup As System.Windows.Forms.GroupBox
    Friend WithEvents AppNameLabel As System.Windows.Forms.Label
    Friend WithEvents GetAppGrid As System.Windows.Forms.DataGridView
    Friend WithEvents LicenseGetButton As System.Windows.Forms.Button
    Friend WithEvents AppDetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents AppDetailsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents AppSelectButton As System.Windows.Forms.Button
    Friend WithEvents AppClearButton As System.Windows.Forms.Button
    Friend WithEvents AppListView As System.Windows.Forms.ListView
    Friend WithEvents AppTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AppNoteLabel As System.Windows.Forms.Label
    Friend WithEvents AppCountLabel As System.Windows.Forms.Label
    Friend WithEvents AppDateLabel As System.Windows.Forms.Label
    Friend WithEvents ReturnListGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ReturnAppGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ReturnUnCheckButton As System.Windows.Forms.Button
    Friend WithEvents ReturnAllCheckButton As System.Windows.Forms.Button
    Friend WithEvents LicenseReturnButton As System.Windows.Forms.Button
    Friend WithEvents ReturnNewInfoButton As System.Windows.Forms.Button
    Friend WithEvents ReturnAppGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ReturnStatusLabel As System.Windows.Forms.Label
    Friend WithEvents ReturnCodeRedispButton As System.Windows.Forms.Button
    Friend WithEvents MainGetSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents MainReturnSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents GetAppInfoSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents GetLicenseInfoList As System.Windows.Forms.ListView
    Friend WithEvents GetLicenseInfoLabel As System.Windows.Forms.Label
    Friend WithEvents GetInfoHostPanel As System.Windows.Forms.Panel
    Friend WithEvents GetInfoBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents GetInfoText As System.Windows.Forms.TextBox
    Friend WithEvents GetInfoHeading As System.Windows.Forms.Label
    Friend WithEvents ReturnAppInfoSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents ReturnLicenseLabel As System.Windows.Forms.Label
    Friend WithEvents ReturnLicenseList As System.Windows.Forms.ListView
    Friend WithEvents ReturnInfoHostPanel As System.Windows.Forms.Panel
    Friend WithEvents ReturnInfoBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents ReturnInfoText As System.Windows.Forms.TextBox
    Friend WithEvents ReturnInfoHeading As System.Windows.Forms.Label

    Friend _loginRequest As BDLoginRequest
    Friend _licenseInfos As List(Of BDLicenseInfo)
    Friend _isBusy As Boolean
    Private _columnHeaderA As ColumnHeader
    Private _columnHeaderB As ColumnHeader
    Private _columnHeaderC As ColumnHeader
    Private _canReturn As Boolean
    Private _isRefreshing As Boolean
    Friend _isChecked As Boolean
    Friend _isSelectedAll As Boolean

    Friend _appInfos As List(Of LicenseData)

    Private _sessionState As ActionEventHandler

    Friend _selectedCode As String

    Private _requestState As NotifyEventHandler

    Friend _isLoaded As Boolean

    ''' <summary>
    ''' Exposes _isLoaded for reading only, but the field is Friend, so code in the same assembly
    ''' can still set it directly.
    ''' </summary>
    Friend ReadOnly Property IsLoaded() As Boolean
        Get
            Return _isLoaded
        End Get
    End Property

    ''' <summary>
    ''' The grid is passed ByRef, but only its columns and properties change; the reference itself
    ''' is never reassigned.
    ''' </summary>
    Friend Sub ConfigureGridColumns(ByRef grid As DataGridView)
        ' Only the checkbox column and three text columns get a Name, so only those can be found
        ' by name; the rest are reached by index.
        Dim checkColumn As New DataGridViewCheckBoxColumn()
        checkColumn.HeaderText = StringTable.EmbeddedString027()
        checkColumn.Name = StringTable.EmbeddedString043()
        Dim column1 As New DataGridViewTextBoxColumn()
        column1.HeaderText = StringTable.EmbeddedString044()
        Dim column2 As New DataGridViewTextBoxColumn()
        column2.HeaderText = StringTable.EmbeddedString045()
        Dim column3 As New DataGridViewTextBoxColumn()
        column3.HeaderText = StringTable.EmbeddedString046()
        Dim column4 As New DataGridViewTextBoxColumn()
        column4.HeaderText = StringTable.EmbeddedString047()
        Dim column5 As New DataGridViewTextBoxColumn()
        column5.HeaderText = StringTable.EmbeddedString041()
        column5.Name = StringTable.EmbeddedString028()
        Dim column6 As New DataGridViewTextBoxColumn()
        column6.HeaderText = StringTable.EmbeddedString048()
        column6.Name = StringTable.EmbeddedString049()
        ' This column uses the same string as both header text and name.
        Dim column7 As New DataGridViewTextBoxColumn()
        column7.HeaderText = StringTable.EmbeddedString009()
        column7.Name = StringTable.EmbeddedString009()
        ' The add order fixes the indexes used below: 0 is the checkbox and 1 to 7 are column1 to
        ' column7. This holds only if the grid starts with no columns.
        grid.Columns.Add(checkColumn)
        grid.Columns.Add(column1)
        grid.Columns.Add(column2)
        grid.Columns.Add(column3)
        grid.Columns.Add(column4)
        grid.Columns.Add(column5)
        grid.Columns.Add(column6)
        grid.Columns.Add(column7)
        ' Column 7 gets no width because it is hidden below. Column 2 is hidden too, so of the 665
        ' pixels set here (35+250+80+80+70+75+75), 585 are visible.
        grid.Columns(0).Width = 35
        grid.Columns(1).Width = 250
        grid.Columns(2).Width = 80
        grid.Columns(3).Width = 80
        grid.Columns(4).Width = 70
        grid.Columns(5).Width = 75
        grid.Columns(6).Width = 75
        ' Only column 0, the checkbox, stays editable; every text column is locked.
        grid.Columns(0).ReadOnly = False
        grid.Columns(1).ReadOnly = True
        grid.Columns(2).ReadOnly = True
        grid.Columns(3).ReadOnly = True
        grid.Columns(4).ReadOnly = True
        grid.Columns(5).ReadOnly = True
        grid.Columns(6).ReadOnly = True
        grid.Columns(7).ReadOnly = True
        grid.Columns(7).Visible = False
        ' Header wrapping is turned off for the short-header columns; column 1, the wide 250-pixel
        ' column, and hidden column 7 keep the default.
        grid.Columns(0).HeaderCell.Style.WrapMode = DataGridViewTriState.False
        grid.Columns(2).HeaderCell.Style.WrapMode = DataGridViewTriState.False
        grid.Columns(3).HeaderCell.Style.WrapMode = DataGridViewTriState.False
        grid.Columns(4).HeaderCell.Style.WrapMode = DataGridViewTriState.False
        grid.Columns(5).HeaderCell.Style.WrapMode = DataGridViewTriState.False
        grid.Columns(6).HeaderCell.Style.WrapMode = DataGridViewTriState.False
        ' With row headers, resizing and the new-row placeholder turned off, the grid shows
        ' exactly the rows that code adds.
        grid.RowHeadersVisible = False
        grid.AllowUserToResizeColumns = False
        grid.AllowUserToResizeRows = False
        ' Column 2 keeps its width and header settings but is hidden, so its cell values can still
        ' be read by index.
        grid.Columns(2).Visible = False
        grid.AllowUserToAddRows = False
        ' Must stay False at grid level; True here would override column 0 and make the checkboxes
        ' uneditable.
        grid.ReadOnly = False
    End Sub

End Class
