<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.timLoop = New System.Windows.Forms.Timer(Me.components)
        Me.objTascIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.chkKeepLicense = New System.Windows.Forms.CheckBox()
        Me.fraEXP = New System.Windows.Forms.GroupBox()
        Me.lblEXP = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.fraEXP.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'timLoop
        '
        Me.timLoop.Interval = 1000
        '
        'objTascIcon
        '
        Me.objTascIcon.Icon = CType(resources.GetObject("objTascIcon.Icon"), System.Drawing.Icon)
        Me.objTascIcon.Text = "SCPlicense"
        Me.objTascIcon.Visible = True
        '
        'lblMessage
        '
        Me.lblMessage.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(32, 4)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(312, 56)
        Me.lblMessage.TabIndex = 1
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkKeepLicense
        '
        Me.chkKeepLicense.AutoSize = True
        Me.chkKeepLicense.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKeepLicense.Location = New System.Drawing.Point(32, 64)
        Me.chkKeepLicense.Name = "chkKeepLicense"
        Me.chkKeepLicense.Size = New System.Drawing.Size(298, 19)
        Me.chkKeepLicense.TabIndex = 2
        Me.chkKeepLicense.Text = "ライセンスを保持する（返却しない）"
        Me.chkKeepLicense.UseVisualStyleBackColor = True
        '
        'fraEXP
        '
        Me.fraEXP.Controls.Add(Me.lblEXP)
        Me.fraEXP.Controls.Add(Me.PictureBox1)
        Me.fraEXP.Location = New System.Drawing.Point(8, 88)
        Me.fraEXP.Name = "fraEXP"
        Me.fraEXP.Size = New System.Drawing.Size(328, 104)
        Me.fraEXP.TabIndex = 3
        Me.fraEXP.TabStop = False
        Me.fraEXP.Visible = False
        '
        'lblEXP
        '
        Me.lblEXP.AutoSize = True
        Me.lblEXP.BackColor = System.Drawing.Color.Cornsilk
        Me.lblEXP.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblEXP.Location = New System.Drawing.Point(24, 24)
        Me.lblEXP.Name = "lblEXP"
        Me.lblEXP.Size = New System.Drawing.Size(280, 64)
        Me.lblEXP.TabIndex = 0
        Me.lblEXP.Text = "終了時にライセンスを返却しません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2018/03/14 24:00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "までネットワーク接続のない環境でも" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ログオン可能です。"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Cornsilk
        Me.PictureBox1.Location = New System.Drawing.Point(8, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(312, 80)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 89)
        Me.Controls.Add(Me.fraEXP)
        Me.Controls.Add(Me.chkKeepLicense)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SCP License (Build 20241118)"
        Me.fraEXP.ResumeLayout(False)
        Me.fraEXP.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents timLoop As System.Windows.Forms.Timer
    Friend WithEvents objTascIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents chkKeepLicense As System.Windows.Forms.CheckBox
    Friend WithEvents fraEXP As System.Windows.Forms.GroupBox
    Friend WithEvents lblEXP As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As PictureBox
End Class
