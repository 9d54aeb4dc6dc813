''' <summary>
''' Manages receive groups: each group slot holds up to 16 members in E5M, each a 1-based E4 entry
''' number, and its member count is kept in E5Mn. AFE5setup builds the member grid first, then the
''' available-entry grid, which depends on the E4UU marks the member grid sets, and then sets the
''' button states. E5_Del1 removes a group and renumbers the group references held in digital
''' channel records so they still point at the same groups.
''' </summary>
Module AFE5_Setup接收组
    Public Function AFE5setup(建列表 As Boolean, 列号 As Integer) As Boolean
        With AFE5接收组
            If 建列表 Then ZZ.DGV更新(.DGV, E5Namebuf, E5num, "", 1, E5DGV, E5P)

            更新DGME5(E5P(列号), E5M, E5Mn, E5UU, .DGVM, E4Namebuf, E4P, E5Mp)
            更新DGUE5(.DGVU, E4Namebuf, E4num, E5UU, E5UP, E4P)

            BN控件状态更新(16)
            ' Move follows the member-row count whenever that count exceeds 1. Add turns off at
            ' the 32-group limit, and Del needs at least two groups.
            If E5num = 1 Or .DGVM.Rows.Count = 1 Then .BNMove.Enabled = False
            If .DGVM.Rows.Count > 1 Then .BNMove.Enabled = True
            If E5num > 1 Then .BNDel.Enabled = True Else .BNDel.Enabled = False
            If E5num = 32 Then .BNAdd.Enabled = False Else .BNAdd.Enabled = True

        End With
        Forminit = False
        AFE5setup = Runcode
    End Function
    Public Sub AFE5bnset()


        With AFE5接收组
            If E5num > 1 Then .BNDel.Enabled = True Else .BNDel.Enabled = False
            If E5num = 32 Then .BNAdd.Enabled = False Else .BNAdd.Enabled = True
        End With
    End Sub
    Public Sub 更新DGME5(z As Integer, MM(,) As Integer, MMn() As Integer, UU() As Integer, DGV As DataGridView, Name() As String, ExP() As Integer, PPP() As Integer)
        Dim m As Integer
        Dim M7 As Integer
        Dim dgvno As Integer
        Dim Numb As Integer

        UUclear(E4UU)
        ' For group z, E5M gives 1-based E4 entry numbers; each one is marked used in E4UU, and
        ' E4P at that number minus 1 gives its name slot.
        Numb = E5Mn(z)
        Forminit = True
        With DGV
            .Rows.Clear()
            If Numb = 0 Then
            Else
                For m = 0 To Numb - 1
                    .Rows.Add(1)
                    .Rows(m).Cells(0).Value = m + 1
                    M7 = E5M(z, m)
                    E4UU(M7) = 1
                    dgvno = E4P(M7 - 1)
                    .Rows(m).Cells(1).Value = Name(dgvno)
                Next
                .Refresh()
                Try
                    .Rows(0).Cells(0).Selected = True
                Catch ex As Exception

                End Try
            End If
        End With
        Forminit = False
    End Sub
    Public Sub 更新DGUE5(DGU As DataGridView, NAME() As String, N As Integer, UU() As Integer, ByRef UP() As Integer, ExP() As Integer)
        Dim m As Integer
        Dim dgvno As Integer
        Dim M7 As Integer
        ' Must run after 更新DGME5, because only E4 entries left unmarked in E4UU and with E4TY
        ' equal to 1 are listed. E4UP records the entry number behind each row; with entry 2 used
        ' and entry 3 of another type, only entry 1 is listed and E4UP(0) is 1.
        For m = 0 To UBound(UP)
            E4UP(m) = 0
        Next
        Forminit = True
        With DGU
            .Rows.Clear()
            If E4num = 0 Then

            Else
                dgvno = 0
                For m = 1 To E4num
                    If E4UU(m) = 0 Then
                        M7 = E4P(m - 1)
                        If E4TY(M7) = 1 Then
                            .Rows.Add(1)
                            .Rows(dgvno).Cells(0).Value = E4Namebuf(M7)
                            E4UP(dgvno) = m
                            dgvno = dgvno + 1
                        End If
                    End If
                Next
                Try
                    If dgvno > 0 Then
                        .Rows(0).Cells(0).Selected = True
                        .RefreshEdit()
                    End If
                Catch ex As System.Exception

                End Try
            End If
        End With
        Forminit = False


    End Sub
    Public Function F9列数更新按钮状态NG(Maxx As Integer) As Boolean
        Dim n As Integer
        With AFE5接收组
            n = .DGV.Rows.Count
            ' Returns True only when the list is full (Maxx rows) or empty, and in that case Add
            ' is disabled; a single row disables Del.
            If n = 1 Then
                .BNAdd.Enabled = True
                .BNDel.Enabled = False
            ElseIf n = Maxx OrElse n = 0 Then
                .BNAdd.Enabled = False
                .BNDel.Enabled = True
                Return True
            Else
                .BNAdd.Enabled = True
                .BNDel.Enabled = True
            End If
        End With
        Return False
    End Function
    Public Sub BN控件状态更新(Maxx As Integer)
        With AFE5接收组
            .DGVM.Refresh()
            .DGVU.Refresh()
            E5DGM = .DGVM.Rows.Count
            E5DGU = .DGVU.Rows.Count

            ' Insert is blocked once the member list reaches Maxx rows or no available entries
            ' remain; Move needs at least one member.
            If E5DGM >= Maxx Or E5DGU = 0 Then
                .BNIns.Enabled = False
                .BNMove.Focus()
            Else
                .BNIns.Enabled = True
            End If

            If E5DGM = 0 Then
                .BNMove.Enabled = False
                .BNIns.Focus()
            Else
                .BNMove.Enabled = True
            End If


            BNupdownSet()

        End With
        Working = False
    End Sub

    Public Sub BNupdownSet()
        Dim n As Integer
        With AFE5接收组
            .DGVM.Refresh()

            n = .DGVM.Rows.Count
            If n <= 1 Then
                .BNup.Enabled = False
                .BNdown.Enabled = False
            Else

                ' Up and Down states come from ZZ.BNsameFalse, called with the current row and
                ' either the first or the last row index.
                P = .DGVM.CurrentRow.Index
                If P = -1 Then
                    .BNup.Enabled = False
                    .BNdown.Enabled = False
                Else
                    .BNup.Enabled = ZZ.BNsameFalse(P, 0)
                    .BNdown.Enabled = ZZ.BNsameFalse(P, n - 1)
                End If
            End If
        End With
        Working = False
    End Sub
    Public Function E5_Del1(delrow As Integer) As Boolean
        Dim Index As Integer
        Dim DGV1No As Integer
        Dim dd As Object
        Dim m As Integer
        Dim E5no As Integer

        If delrow = -1 Then Return True

        ' Grid rows are 0-based, while E5P is indexed by the 1-based group number. If removing the
        ' row throws, False is returned before any data changes.
        Index = delrow + 1
        With AFE5接收组
            Try
                Forminit = True
                .DGV.Rows.RemoveAt(delrow)
                .DGV.Refresh()
                ZZ.DGVno更新(.DGV)
                Forminit = False
            Catch ex As Exception
                Return False
            End Try
            ' The group's slot is emptied, including all 16 member entries, and then removed from
            ' E5P; the old last position is set to -1 before the count drops.
            E5no = E5P(Index)
            E5z(E5no) = 0
            E5Namebuf(E5no) = ""
            E5Mn(E5no) = 0
            For m = 0 To 15
                E5M(E5no, m) = 0
            Next
            ZZ.地址删除上移(E5P, Index, E5num)
            E5P(E5num) = -1
            E5num = E5num - 1
        End With

        '信道更新
        With AF6数字信道1
            For m = 0 To CHDn - 1
                ' The value at offset 50 of each digital channel record is a group number. A
                ' channel on the deleted group is reset to 0 and relabelled, and higher numbers
                ' drop by one, so deleting group 3 turns 5 into 4.
                DGV1No = CHDI(m + 1)
                dd = DDint(CH, DGV1No, 50)
                If dd = Index Then
                    IntToDD(CH, DGV1No, 50, 0)
                    .DGV1.Item(8, m).Value = LangStr(1900)
                ElseIf dd > Index Then
                    IntToDD(CH, DGV1No, 50, dd - 1)
                End If
            Next
        End With
        Try
            AF6CHDsetup(DGV1RI)
        Catch ex As Exception

        End Try

        Return True
    End Function

End Module
