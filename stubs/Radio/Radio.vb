' Radio stand-in: fake radio device answering frames on its pty end

Module Radio
    Dim S As FileStream

    Function Get1() As Integer
        Dim b = S.ReadByte()
        While b < 0 : Threading.Thread.Sleep(20) : b = S.ReadByte() : End While
        Return b
    End Function

    Sub Say(t As String)
        Console.WriteLine(t) : Console.Out.Flush()
    End Sub

    Sub Main(args As String())
        S = New FileStream(args(0), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        Dim last = 0
        Do
            Dim b = Get1()
            If Not (last = &H5F AndAlso b = &H5F) Then last = b : Continue Do
            last = 0
            Dim lo = Get1(), hi = Get1()
            Dim f(lo + hi * 256 + 5) As Byte
            f(0) = &H5F : f(1) = &H5F : f(2) = CByte(lo) : f(3) = CByte(hi)
            For i = 4 To f.Length - 1 : f(i) = CByte(Get1()) : Next
            S.Write(f, 0, 12) : S.Flush()
            Say(String.Format("frame {0:X2} {1:X2} ends {2:X2} {3:X2}", f(10), f(11), f(f.Length - 2), f(f.Length - 1)))
            If f(10) = 9 AndAlso f(11) = 0 AndAlso f.Length > 20 Then
                Say("clock " & New DateTime(f(14) + f(15) * 256, f(16), f(17), f(18), f(19), f(20)).ToString("yyyy-MM-dd HH:mm:ss"))
            ElseIf f(10) = 4 AndAlso f(11) = 1 AndAlso f.Length >= 32788 Then
                Dim p = Path.Combine(args(1), "picture.bin")
                Using o = File.Create(p) : o.Write(f, 16, 32768) : End Using
                Say("picture 32768 bytes -> " & p)
            End If
        Loop
    End Sub
End Module
