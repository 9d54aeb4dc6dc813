Public Class AF6数字信道1
    Private Sub DGV1_SelectionChanged(sender As Object, e As EventArgs) Handles DGV1.SelectionChanged
        If Forminit Or DGV1.CurrentRow Is Nothing Then Exit Sub
        DGV1RI = DGV1.CurrentRow.Index
    End Sub
End Class

Module AF6_Setup
    ''' <summary>
    ''' Fills the channel grid from CHDn, CHDI and CH: each digital channel's number and its receive
    ''' group by name, or LangStr(1900) for none; then selects row.
    ''' </summary>
    Public Sub AF6CHDsetup(row As Integer)
        Dim G As Integer
        With AF6数字信道1.DGV1
            Forminit = True
            .Rows.Clear()
            For m = 0 To CHDn - 1
                .Rows.Add(1)
                .Item(0, m).Value = m + 1
                G = DDint(CH, CHDI(m + 1), 50)
                .Item(8, m).Value = If(G = 0, LangStr(1900), E5Namebuf(E5P(G)))
            Next
            If row >= 0 And row < CHDn Then .CurrentCell = .Item(0, row)
            Forminit = False
        End With
    End Sub
End Module
