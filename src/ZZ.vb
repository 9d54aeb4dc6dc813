''' <summary>
''' Helpers shared by the pages: buffer access and grid upkeep.
''' </summary>
Module ZZ
    ''' <summary>
    ''' Returns buffer(index) when it lies in min..max; otherwise stores and returns the default.
    ''' </summary>
    Public Function DCheck(buffer() As Byte, index As Integer, min As Integer, max As Integer, Def As Byte) As Byte
        If buffer(index) < min Or buffer(index) > max Then buffer(index) = Def
        Return buffer(index)
    End Function
    Public Function HEXss(b As Byte) As String
        Return b.ToString("X2")
    End Function
    ''' <summary>
    ''' Stores a 16-bit value at index, low byte first.
    ''' </summary>
    Public Sub IntToD(buffer() As Byte, index As Integer, V As Integer)
        buffer(index) = V And &HFF
        buffer(index + 1) = (V >> 8) And &HFF
    End Sub
    Public Function VBL(V As Integer) As Boolean
        Return V <> 0
    End Function
    Public Sub UUclear(UU() As Integer)
        Array.Clear(UU, 0, UU.Length)
    End Sub
    ''' <summary>
    ''' The 16-bit value, low byte first, at byte index of record rec.
    ''' </summary>
    Public Function DDint(buffer(,) As Byte, rec As Integer, index As Integer) As Integer
        Return buffer(rec, index) + buffer(rec, index + 1) * &H100
    End Function
    Public Sub IntToDD(buffer(,) As Byte, rec As Integer, index As Integer, V As Integer)
        buffer(rec, index) = V And &HFF
        buffer(rec, index + 1) = (V >> 8) And &HFF
    End Sub

    ''' <summary>
    ''' Lists num names, row m showing its number and Head + Name(P(m + P0)), then selects row Row.
    ''' </summary>
    Public Sub DGV更新(DGV As DataGridView, Name() As String, num As Integer, Head As String, P0 As Integer, ByRef Row As Integer, P() As Integer)
        Forminit = True
        DGV.Rows.Clear()
        For m = 0 To num - 1
            DGV.Rows.Add(m + 1, Head + Name(P(m + P0)))
        Next
        If Row >= num Then Row = num - 1
        If Row >= 0 Then DGV.CurrentCell = DGV.Rows(Row).Cells(0)
        Forminit = False
    End Sub
    ''' <summary>
    ''' False when P is the row at the end that the button moves towards.
    ''' </summary>
    Public Function BNsameFalse(P As Integer, Edge As Integer) As Boolean
        Return P <> Edge
    End Function
    Public Sub DGVno更新(DGV As DataGridView)
        For m = 0 To DGV.Rows.Count - 1
            DGV.Rows(m).Cells(0).Value = m + 1
        Next
    End Sub
    ''' <summary>
    ''' Shifts P(Index + 1..num) up by one place, over P(Index).
    ''' </summary>
    Public Sub 地址删除上移(P() As Integer, Index As Integer, num As Integer)
        For m = Index To num - 1
            P(m) = P(m + 1)
        Next
    End Sub
End Module

Module ZZ_name
    ''' <summary>
    ''' The UTF-16 name at buffer(start), at most n characters, ending at the first empty one.
    ''' </summary>
    Public Function DDtoUniName(buffer() As Byte, start As Integer, n As Integer) As String
        Dim TT As String = System.Text.Encoding.Unicode.GetString(buffer, start, n * 2)
        If TT.IndexOf(ChrW(0)) >= 0 Then TT = TT.Substring(0, TT.IndexOf(ChrW(0)))
        Return TT
    End Function
End Module
