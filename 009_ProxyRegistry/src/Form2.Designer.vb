<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ChkProxyUse = New System.Windows.Forms.CheckBox()
        Me.GrpProxy1 = New System.Windows.Forms.GroupBox()
        Me.LblAddress = New System.Windows.Forms.Label()
        Me.TxtAddress = New System.Windows.Forms.TextBox()
        Me.LblPort = New System.Windows.Forms.Label()
        Me.TxtPort = New System.Windows.Forms.TextBox()
        Me.LblUserName = New System.Windows.Forms.Label()
        Me.TxtUserName = New System.Windows.Forms.TextBox()
        Me.LblPassword = New System.Windows.Forms.Label()
        Me.TxtPassword = New System.Windows.Forms.TextBox()
        Me.GrpProxy2 = New System.Windows.Forms.GroupBox()
        Me.LblAddress2 = New System.Windows.Forms.Label()
        Me.TxtAddress2 = New System.Windows.Forms.TextBox()
        Me.LblPort2 = New System.Windows.Forms.Label()
        Me.TxtPort2 = New System.Windows.Forms.TextBox()
        Me.LblUserName2 = New System.Windows.Forms.Label()
        Me.TxtUserName2 = New System.Windows.Forms.TextBox()
        Me.LblPassword2 = New System.Windows.Forms.Label()
        Me.TxtPassword2 = New System.Windows.Forms.TextBox()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnEnd = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ChkProxyUse
        '
        Me.ChkProxyUse.AutoSize = True
        Me.ChkProxyUse.Location = New System.Drawing.Point(12, 12)
        Me.ChkProxyUse.Name = "ChkProxyUse"
        Me.ChkProxyUse.Text = "ChkProxyUse"
        '
        'GrpProxy1, GrpProxy2
        '
        Dim grp As System.Windows.Forms.GroupBox() = {Me.GrpProxy1, Me.GrpProxy2}
        Dim lbl As System.Windows.Forms.Label()() = {New System.Windows.Forms.Label() {Me.LblAddress, Me.LblPort, Me.LblUserName, Me.LblPassword}, _
                                                     New System.Windows.Forms.Label() {Me.LblAddress2, Me.LblPort2, Me.LblUserName2, Me.LblPassword2}}
        Dim txt As System.Windows.Forms.TextBox()() = {New System.Windows.Forms.TextBox() {Me.TxtAddress, Me.TxtPort, Me.TxtUserName, Me.TxtPassword}, _
                                                       New System.Windows.Forms.TextBox() {Me.TxtAddress2, Me.TxtPort2, Me.TxtUserName2, Me.TxtPassword2}}
        Dim names As String() = {"Address", "Port", "UserName", "Password"}
        For g As Integer = 0 To 1
            grp(g).Location = New System.Drawing.Point(12, 38 + g * 140)
            grp(g).Size = New System.Drawing.Size(400, 130)
            grp(g).Name = "GrpProxy" & (g + 1).ToString()
            grp(g).Text = grp(g).Name
            For r As Integer = 0 To 3
                Dim suffix As String = If(g = 0, "", "2")
                lbl(g)(r).Location = New System.Drawing.Point(10, 24 + r * 25)
                lbl(g)(r).Size = New System.Drawing.Size(100, 20)
                lbl(g)(r).Name = "Lbl" & names(r) & suffix
                lbl(g)(r).Text = names(r)
                txt(g)(r).Location = New System.Drawing.Point(115, 22 + r * 25)
                txt(g)(r).Size = New System.Drawing.Size(270, 20)
                txt(g)(r).Name = "Txt" & names(r) & suffix
                txt(g)(r).TabIndex = r
                grp(g).Controls.Add(lbl(g)(r))
                grp(g).Controls.Add(txt(g)(r))
            Next
        Next
        Me.TxtPassword.UseSystemPasswordChar = True
        Me.TxtPassword2.UseSystemPasswordChar = True
        '
        'BtnSave
        '
        Me.BtnSave.Location = New System.Drawing.Point(270, 326)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(68, 28)
        Me.BtnSave.Text = "BtnSave"
        '
        'BtnEnd
        '
        Me.BtnEnd.Location = New System.Drawing.Point(344, 326)
        Me.BtnEnd.Name = "BtnEnd"
        Me.BtnEnd.Size = New System.Drawing.Size(68, 28)
        Me.BtnEnd.Text = "BtnEnd"
        '
        'Form2
        '
        Me.ClientSize = New System.Drawing.Size(424, 366)
        Me.Controls.Add(Me.ChkProxyUse)
        Me.Controls.Add(Me.GrpProxy1)
        Me.Controls.Add(Me.GrpProxy2)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.BtnEnd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ProxySet {Version}"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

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
    Friend WithEvents GrpProxy1 As System.Windows.Forms.GroupBox
    Friend WithEvents GrpProxy2 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtUserName2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtPort2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents LblPassword2 As System.Windows.Forms.Label
    Friend WithEvents LblUserName2 As System.Windows.Forms.Label
    Friend WithEvents LblPort2 As System.Windows.Forms.Label
    Friend WithEvents LblAddress2 As System.Windows.Forms.Label
End Class
