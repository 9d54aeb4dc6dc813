Public Class AFA
    Private Sub UP本机ID数字_ValueChanged(sender As Object, e As EventArgs) Handles UP本机ID数字.ValueChanged
        ' The value set while the window is made, before it is shown, is not the user's.
        If Forminit Or Not Visible Then Exit Sub
        本机IDset(UP本机ID数字)
    End Sub
End Class
