Namespace My
    Partial Friend Class MyApplication
        ' 2つ目の起動: 新しい hwnd.txt の要求は起動中の frmMain が受け取る
        Private Sub MyApplication_StartupNextInstance(sender As Object, e As ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            CType(Me.MainForm, frmMain).startNext()
        End Sub
    End Class
End Namespace
