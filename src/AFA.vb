Public Class AFA
    Private Sub UP本机ID数字_ValueChanged(sender As Object, e As EventArgs) Handles UP本机ID数字.ValueChanged
        If Forminit Then Exit Sub
        本机IDset(UP本机ID数字)
    End Sub
End Class
