''' <summary>
''' Logon dialog: ID and password, and, when both licence kinds are requested, which of them to
''' take (lstRequest(0) and lstRequest(1)). Cancel leaves the ID empty.
''' </summary>
Public Class frmLogon
    Inherits System.Windows.Forms.Form

    Public lstRequest() As Boolean = {True, True}

    Friend WithEvents txtID As New TextBox
    Friend WithEvents txtPW As New TextBox
    Friend WithEvents pnlRequest As New Panel
    Friend WithEvents chkRequest0 As New CheckBox
    Friend WithEvents chkRequest1 As New CheckBox
    Friend WithEvents pnlMenu As New Panel
    Friend WithEvents cmdOK As New Button
    Friend WithEvents cmdCancel As New Button

    Public Sub New()
        Dim lblID As New Label With {.Text = "ID", .Location = New Point(12, 15), .Size = New Size(80, 20)}
        Dim lblPW As New Label With {.Text = "Password", .Location = New Point(12, 45), .Size = New Size(80, 20)}
        txtID.SetBounds(100, 12, 200, 20)
        txtPW.SetBounds(100, 42, 200, 20)
        txtPW.UseSystemPasswordChar = True
        pnlRequest.SetBounds(0, 72, 320, 56)
        pnlRequest.Visible = False
        chkRequest0.SetBounds(100, 4, 200, 20)
        chkRequest0.Text = "SCP"
        chkRequest0.Checked = True
        chkRequest1.SetBounds(100, 30, 200, 20)
        chkRequest1.Text = "SCP-R"
        chkRequest1.Checked = True
        pnlRequest.Controls.AddRange(New Control() {chkRequest0, chkRequest1})
        pnlMenu.SetBounds(0, 72, 320, 44)
        cmdOK.SetBounds(140, 8, 76, 26)
        cmdOK.Text = "OK"
        cmdCancel.SetBounds(224, 8, 76, 26)
        cmdCancel.Text = "Cancel"
        pnlMenu.Controls.AddRange(New Control() {cmdOK, cmdCancel})
        Me.Controls.AddRange(New Control() {lblID, txtID, lblPW, txtPW, pnlRequest, pnlMenu})
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.ClientSize = New Size(320, 116)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Text = "SCPlicense Logon"
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        lstRequest(0) = chkRequest0.Checked
        lstRequest(1) = chkRequest1.Checked
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub frmLogon_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If (Me.DialogResult <> DialogResult.OK) Then txtID.Text = ""
    End Sub
End Class
