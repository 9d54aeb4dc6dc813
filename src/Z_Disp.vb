Module Z_Disp
    ''' <summary>
    ''' Writes one trace line to standard output when show is True.
    ''' </summary>
    Public Sub DSTFF(show As Boolean, ok As Boolean, text As String, n As Integer)
        If show Then Console.WriteLine(If(ok, "OK ", "NG ") + text)
    End Sub
End Module
