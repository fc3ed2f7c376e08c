<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProxySettingsForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer


    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProxySettingsForm))
        Me.ChkUserAuth = New System.Windows.Forms.CheckBox()
        Me.BtnEnd = New System.Windows.Forms.Button()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.TxtPassword = New System.Windows.Forms.TextBox()
        Me.TxtUserName = New System.Windows.Forms.TextBox()
        Me.TxtPort = New System.Windows.Forms.TextBox()
        Me.TxtAddress = New System.Windows.Forms.TextBox()
        Me.LblPassword = New System.Windows.Forms.Label()
        Me.LblUserName = New System.Windows.Forms.Label()
        Me.LblPort = New System.Windows.Forms.Label()
        Me.LblAddress = New System.Windows.Forms.Label()
        Me.ChkProxyUse = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'ChkUserAuth
        '
        Me.ChkUserAuth.AutoSize = True
        Me.ChkUserAuth.Location = New System.Drawing.Point(19, 87)
        Me.ChkUserAuth.Name = "ChkUserAuth"
        Me.ChkUserAuth.Size = New System.Drawing.Size(78, 16)
        Me.ChkUserAuth.TabIndex = 3
        Me.ChkUserAuth.Text = "CheckBox3"
        Me.ChkUserAuth.UseVisualStyleBackColor = True
        '
        'BtnEnd
        '
        Me.BtnEnd.Location = New System.Drawing.Point(342, 144)
        Me.BtnEnd.Name = "BtnEnd"
        Me.BtnEnd.Size = New System.Drawing.Size(61, 28)
        Me.BtnEnd.TabIndex = 7
        Me.BtnEnd.Text = "Button2"
        Me.BtnEnd.UseVisualStyleBackColor = True
        '
        'BtnSave
        '
        Me.BtnSave.Location = New System.Drawing.Point(276, 144)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(61, 28)
        Me.BtnSave.TabIndex = 6
        Me.BtnSave.Text = "Button1"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'TxtPassword
        '
        Me.TxtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPassword.Location = New System.Drawing.Point(87, 149)
        Me.TxtPassword.MaxLength = 50
        Me.TxtPassword.Name = "TxtPassword"
        Me.TxtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPassword.Size = New System.Drawing.Size(141, 19)
        Me.TxtPassword.TabIndex = 5
        '
        'TxtUserName
        '
        Me.TxtUserName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtUserName.Location = New System.Drawing.Point(87, 116)
        Me.TxtUserName.MaxLength = 50
        Me.TxtUserName.Name = "TxtUserName"
        Me.TxtUserName.Size = New System.Drawing.Size(141, 19)
        Me.TxtUserName.TabIndex = 4
        '
        'TxtPort
        '
        Me.TxtPort.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPort.Location = New System.Drawing.Point(336, 50)
        Me.TxtPort.MaxLength = 10
        Me.TxtPort.Name = "TxtPort"
        Me.TxtPort.Size = New System.Drawing.Size(67, 19)
        Me.TxtPort.TabIndex = 2
        '
        'TxtAddress
        '
        Me.TxtAddress.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtAddress.Location = New System.Drawing.Point(87, 50)
        Me.TxtAddress.MaxLength = 50
        Me.TxtAddress.Name = "TxtAddress"
        Me.TxtAddress.Size = New System.Drawing.Size(189, 19)
        Me.TxtAddress.TabIndex = 1
        '
        'LblPassword
        '
        Me.LblPassword.AutoSize = True
        Me.LblPassword.Location = New System.Drawing.Point(29, 152)
        Me.LblPassword.Name = "LblPassword"
        Me.LblPassword.Size = New System.Drawing.Size(52, 12)
        Me.LblPassword.TabIndex = 16
        Me.LblPassword.Text = "Password"
        '
        'LblUserName
        '
        Me.LblUserName.AutoSize = True
        Me.LblUserName.Location = New System.Drawing.Point(24, 119)
        Me.LblUserName.Name = "LblUserName"
        Me.LblUserName.Size = New System.Drawing.Size(57, 12)
        Me.LblUserName.TabIndex = 14
        Me.LblUserName.Text = "Username"
        '
        'LblPort
        '
        Me.LblPort.AutoSize = True
        Me.LblPort.Location = New System.Drawing.Point(297, 53)
        Me.LblPort.Name = "LblPort"
        Me.LblPort.Size = New System.Drawing.Size(33, 12)
        Me.LblPort.TabIndex = 12
        Me.LblPort.Text = "Port"
        '
        'LblAddress
        '
        Me.LblAddress.AutoSize = True
        Me.LblAddress.Location = New System.Drawing.Point(40, 53)
        Me.LblAddress.Name = "LblAddress"
        Me.LblAddress.Size = New System.Drawing.Size(41, 12)
        Me.LblAddress.TabIndex = 10
        Me.LblAddress.Text = "Address"
        '
        'ChkProxyUse
        '
        Me.ChkProxyUse.AutoSize = True
        Me.ChkProxyUse.Location = New System.Drawing.Point(19, 18)
        Me.ChkProxyUse.Name = "ChkProxyUse"
        Me.ChkProxyUse.Size = New System.Drawing.Size(130, 16)
        Me.ChkProxyUse.TabIndex = 0
        Me.ChkProxyUse.Text = "CheckProxyUse"
        Me.ChkProxyUse.UseVisualStyleBackColor = True
        '
        'ProxySettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(423, 191)
        Me.Controls.Add(Me.ChkUserAuth)
        Me.Controls.Add(Me.BtnEnd)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.TxtPassword)
        Me.Controls.Add(Me.TxtUserName)
        Me.Controls.Add(Me.TxtPort)
        Me.Controls.Add(Me.TxtAddress)
        Me.Controls.Add(Me.LblPassword)
        Me.Controls.Add(Me.LblUserName)
        Me.Controls.Add(Me.LblPort)
        Me.Controls.Add(Me.LblAddress)
        Me.Controls.Add(Me.ChkProxyUse)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProxySettingsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ProxySet"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ChkUserAuth As System.Windows.Forms.CheckBox
    Friend WithEvents BtnEnd As System.Windows.Forms.Button
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents TxtPassword As System.Windows.Forms.TextBox
    Friend WithEvents TxtUserName As System.Windows.Forms.TextBox
    Friend WithEvents TxtPort As System.Windows.Forms.TextBox
    Friend WithEvents TxtAddress As System.Windows.Forms.TextBox
    Friend WithEvents LblPassword As System.Windows.Forms.Label
    Friend WithEvents LblUserName As System.Windows.Forms.Label
    Friend WithEvents LblPort As System.Windows.Forms.Label
    Friend WithEvents LblAddress As System.Windows.Forms.Label
    Friend WithEvents ChkProxyUse As System.Windows.Forms.CheckBox
End Class
