''' <summary>
''' Start-up: the settings file, the data of a new radio's settings, and frame buffers.
''' </summary>
Module Form初始化
    ''' <summary>
    ''' Reads Comport, Lang and Debug from Valredex.ini beside the program; a missing file or key
    ''' leaves the default.
    ''' </summary>
    Public Sub INIread()
        Dim path As String = System.IO.Path.Combine(Application.StartupPath, "Valredex.ini")
        If Not System.IO.File.Exists(path) Then Exit Sub
        For Each L As String In System.IO.File.ReadAllLines(path)
            Dim KV() As String = L.Split("="c)
            If KV.Length < 2 Then Continue For
            Select Case KV(0).Trim.ToLower
                Case "comport"
                    ComportINI = KV(1).Trim
                Case "lang"
                    LangCode = Val(KV(1))
                Case "debug"
                    TVDebug = Val(KV(1)) <> 0
            End Select
        Next
    End Sub
    ''' <summary>
    ''' The data of a new radio: contacts 1 to 4 (4 a private call), receive groups 1 to 3, digital
    ''' channels 1 to 3 using groups 1 to 3, and two keys.
    ''' </summary>
    Public Sub 数据初始化()
        E4num = 4
        For k = 1 To 4
            E4P(k - 1) = k
            E4Namebuf(k) = "Contact" + CStr(k)
            E4TY(k) = If(k = 4, 0, 1)
        Next
        E5num = 3
        E5DGV = 0
        For k = 1 To 32
            E5P(k) = If(k <= 3, k, -1)
            E5z(k) = If(k <= 3, 1, 0)
        Next
        For k = 1 To 3
            E5Namebuf(k) = "RxGroup" + CStr(k)
            E5M(k, 0) = If(k = 2, 2, 1)
            E5Mn(k) = 1
            CHDI(k) = k
            IntToDD(CH, k, 50, k)
        Next
        E5M(3, 1) = 3
        E5Mn(3) = 2
        CHDn = 3
        For m = 0 To 29
            E7P(m) = m + 1
        Next
        E7num = 2
        E7Namebuf(1) = "Key1"
        E7KTY(1) = 1
        E7密钥List(1) = "0123456789"
        E7ID(1) = 1
        E7Namebuf(2) = "Key2"
        E7KTY(2) = 2
        E7密钥List(2) = "00112233445566778899AABBCCDDEEFF"
        E7ID(2) = 2
    End Sub
    ''' <summary>
    ''' Makes D a frame of its own: 5F 5F, LEN, the bytes 00 26 00 23 02 00 of every frame, the
    ''' command, the data length, the data from index 16 and the closing bytes FF FF 55 AA.
    ''' </summary>
    Public Sub WW_init1(D() As Byte, cmd As Integer, L As Integer, DLEN As Integer)
        Array.Clear(D, 0, D.Length)
        D(0) = &H5F
        D(1) = &H5F
        IntToD(D, 2, L)
        D(5) = &H26
        D(7) = &H23
        D(8) = 2
        IntToD(D, 10, cmd)
        IntToD(D, 12, DLEN)
        D(L + 2) = &HFF
        D(L + 3) = &HFF
        D(L + 4) = &H55
        D(L + 5) = &HAA
    End Sub
End Module
