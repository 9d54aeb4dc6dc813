''' <summary>
''' The key page: each grid row is a key, and its type sits in E7KTY at slot row + 1. Every change
''' ends in 列表更新, which copies the grid back into the key lists and refills the page.
''' </summary>
Public Class AFE7加密
    Private Sub CK语音加密_CheckedChanged(sender As Object, e As EventArgs) Handles CK语音加密.CheckedChanged
        If Forminit Then Exit Sub
        AFE7enable(CK语音加密.Checked)
        AF6数字信道1.CK加密.Enabled = CK语音加密.Checked
    End Sub

    Private Sub BNAdd_Click(sender As Object, e As EventArgs) Handles BNAdd.Click
        E7KTY(E7num + 1) = 1
        DGV.Rows.Add(Nothing, "Key" + CStr(E7num + 1), Nothing, Nothing, "0123456789", E7num + 1)
        列表更新()
    End Sub
    ''' <summary>
    ''' Deletes the selected key; the types of the keys after it move up with them.
    ''' </summary>
    Private Sub BNDel_Click(sender As Object, e As EventArgs) Handles BNDel.Click
        Dim r As Integer = DGV.CurrentRow.Index
        ' Example: with two keys, deleting row 0 runs m = 1 once and copies E7KTY(2) into
        ' E7KTY(1), so Key2 keeps its type.
        For m = r + 1 To E7num - 1
            E7KTY(m) = E7KTY(m + 1)
        Next
        DGV.Rows.RemoveAt(r)
        列表更新()
    End Sub
    Private Sub DGV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellEndEdit
        If Forminit Then Exit Sub
        ' Runs after this event returns, so the grid is not rebuilt while its own edit is still
        ' ending.
        BeginInvoke(New MethodInvoker(AddressOf 列表更新))
    End Sub
    Private Sub 列表更新()
        AFE7列表更新()
        AFE7setup(E7DGV)
    End Sub
End Class
