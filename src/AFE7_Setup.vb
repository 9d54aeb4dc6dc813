''' <summary>
''' Shows the encryption key list in the AFE7 form and reads it back. AFE7setup forces encryption
''' on, sets byte 140 of WW02 and lists keys through the row-to-slot map E7P; AFE7列表更新 copies the
''' edited grid cells back into 1-based key slots.
''' </summary>
Module AFE7_Setup
    ''' <summary>
    ''' Enabling selects the first row and disabling deselects the current row; any error, such as
    ''' having no current row, is ignored.
    ''' </summary>
    Public Sub AFE7enable(bl As Boolean)
        With AFE7加密
            .BNAdd.Enabled = bl
            .BNDel.Enabled = bl
            .DGV.Enabled = bl
            If .DGV.Rows.Count > 0 Then
                Try
                    If bl Then
                        .DGV.Rows.Item(0).Selected = True
                    Else
                        .DGV.Rows.Item(.DGV.CurrentRow.Index).Selected = False
                    End If

                Catch ex As Exception

                End Try

            End If
        End With
    End Sub
    Public Function AFE7setup(ByRef J As Integer) As Boolean
        Dim M As Integer
        Dim Y As Boolean
        Dim dgvno As Integer

        ' J is passed ByRef, so a caller that passes -1 gets 0 back.
        If J = -1 Then J = 0   '2019-3-13
        Y = True

        WW02(140) = &H43
        Forminit = True
        With AFE7加密
            Forminit = True
            .CK语音加密.Checked = Y

            AF6数字信道1.CK加密.Enabled = Y
            AFE7enable(Y)
            .LTcode.SelectedIndex = DCheck(WW02, 141, 0, 1, 0)
            .DGV.Rows.Clear()
            If E7num > 0 Then

                ' A row whose E7P slot is -1 is still added but left blank. Key type 1, 2 or 3
                ' shows as ARC4, AES128 or AES256, and any other value leaves that cell empty.
                For m = 0 To E7num - 1
                    .DGV.Rows.Add(1)
                    dgvno = E7P(m)
                    If dgvno = -1 Then Continue For
                    .DGV.Item(0, m).Value = m + 1
                    .DGV.Item(1, m).Value = E7Namebuf(dgvno)

                    Select Case E7KTY(dgvno)
                        Case 1
                            .DGV.Item(3, m).Value = "ARC4"
                        Case 2
                            .DGV.Item(3, m).Value = "AES128"
                        Case 3
                            .DGV.Item(3, m).Value = "AES256"
                    End Select
                    .DGV.Item(4, m).Value = E7密钥List(dgvno)
                    .DGV.Item(5, m).Value = E7ID(dgvno)
                Next
                If Y Then
                    Forminit = True
                    Try
                        E7DGV = 0
                        .DGV.Rows.Item(0).Cells(0).Selected = True
                    Catch ex As Exception

                    End Try
                End If
                If Y = False Then
                    .DGV.ClearSelection()
                End If
            End If


            ' The list holds at most 30 keys, and Del needs more than one.
            If E7num > 1 Then .BNDel.Enabled = True Else .BNDel.Enabled = False
            If E7num = 30 Then .BNAdd.Enabled = False Else .BNAdd.Enabled = True

        End With
        Forminit = False
        Working = False
        AFE7setup = Runcode

    End Function
    Public Function AFE7列表更新()
        Dim m As Integer
        Dim Nn As Integer
        With AFE7加密
            Try
                ' E7num is set from the row count before the loop, so it changes even when a cell
                ' read throws; in that case the Del button is updated and False is returned.
                E7num = .DGV.Rows.Count
                Nn = E7num - 1
                For m = 0 To Nn
                    E7Namebuf(m + 1) = .DGV.Item(1, m).Value
                    E7密钥List(m + 1) = .DGV.Item(4, m).Value '2019 - 03 - 13
                    E7ID(m + 1) = .DGV.Item(5, m).Value
                Next
                Return True
            Catch ex As Exception
            End Try
            If .DGV.Rows.Count = 1 Then .BNDel.Enabled = False Else .BNDel.Enabled = True
        End With
        Return False

    End Function
End Module
