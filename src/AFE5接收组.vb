Public Class AFE5接收组
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        If Forminit Or Not Visible Or DGV.CurrentRow Is Nothing Then Exit Sub
        E5DGV = DGV.CurrentRow.Index
        AFE5setup(False, E5DGV + 1)
    End Sub
    Private Sub DGVM_SelectionChanged(sender As Object, e As EventArgs) Handles DGVM.SelectionChanged
        If Forminit Or Not Visible Or DGVM.CurrentRow Is Nothing Then Exit Sub
        BNupdownSet()
    End Sub

    Private Sub BNDel_Click(sender As Object, e As EventArgs) Handles BNDel.Click
        E5_Del1(E5DGV)
        AFE5setup(True, Math.Min(E5DGV, E5num - 1) + 1)
        F9列数更新按钮状态NG(32)
    End Sub
    ''' <summary>
    ''' Adds an empty group in the first free slot, at the end of the list.
    ''' </summary>
    Private Sub BNAdd_Click(sender As Object, e As EventArgs) Handles BNAdd.Click
        Dim z As Integer = Array.IndexOf(E5z, 0, 1)
        E5z(z) = 1
        E5Namebuf(z) = "RxGroup" + CStr(z)
        E5Mn(z) = 0
        E5num += 1
        E5P(E5num) = z
        E5DGV = E5num - 1
        AFE5setup(True, E5num)
        AFE5bnset()
    End Sub

    Private Sub BNIns_Click(sender As Object, e As EventArgs) Handles BNIns.Click
        Dim z As Integer = E5P(E5DGV + 1)
        E5M(z, E5Mn(z)) = E4UP(DGVU.CurrentRow.Index)
        E5Mn(z) += 1
        成员更新(E5Mn(z) - 1)
    End Sub
    Private Sub BNMove_Click(sender As Object, e As EventArgs) Handles BNMove.Click
        Dim z As Integer = E5P(E5DGV + 1)
        Dim r As Integer = DGVM.CurrentRow.Index
        For m = r To E5Mn(z) - 2
            E5M(z, m) = E5M(z, m + 1)
        Next
        E5Mn(z) -= 1
        成员更新(Math.Min(r, E5Mn(z) - 1))
    End Sub
    ''' <summary>
    ''' Swaps the selected member with the one above (BNup) or below (BNdown).
    ''' </summary>
    Private Sub BNup_Click(sender As Object, e As EventArgs) Handles BNup.Click, BNdown.Click
        Dim z As Integer = E5P(E5DGV + 1)
        Dim r As Integer = DGVM.CurrentRow.Index
        Dim k As Integer = If(sender Is BNup, r - 1, r + 1)
        Dim T As Integer = E5M(z, r)
        E5M(z, r) = E5M(z, k)
        E5M(z, k) = T
        成员更新(k)
    End Sub
    ''' <summary>
    ''' Refills the member lists of the shown group and selects member row r.
    ''' </summary>
    Private Sub 成员更新(r As Integer)
        AFE5setup(False, E5DGV + 1)
        If r >= 0 Then DGVM.CurrentCell = DGVM.Rows(r).Cells(0)
    End Sub
End Class
