''' <summary>
''' The serial link to the radio through AF.SerialPort1. A frame is 5F 5F, LEN (low byte first) and
''' LEN + 2 more bytes; the radio answers each frame with its first 12 bytes.
''' </summary>
Module SC1
    Public Enum SC
        SC连结
        SC断开
    End Enum

    Public Function ComOpenDS(name As String, flag As Boolean) As Boolean
        If name = "" Then name = ComportINI
        Try
            If Not AF.SerialPort1.IsOpen Then
                AF.SerialPort1.PortName = name
                AF.SerialPort1.Open()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub ComCloseD(flag As Boolean)
        Try
            AF.SerialPort1.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The bytes of hex, then D, padded with zeros to n - 1 bytes and closed by a checksum (the low
    ''' byte of the sum of the bytes before it) when hex is shorter than n.
    ''' </summary>
    Private Function Frame(hex As String, n As Integer, D() As Byte) As Byte()
        Dim T() As String = hex.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim F(Math.Max(n, T.Length) - 1) As Byte
        Dim S As Integer = 0
        For m = 0 To T.Length - 1
            F(m) = CByte("&H" + T(m))
        Next
        If D IsNot Nothing Then Array.Copy(D, 0, F, T.Length, Math.Min(D.Length, n - 1 - T.Length))
        If T.Length < n Then
            For m = 0 To n - 2
                S += F(m)
            Next
            F(n - 1) = S And &HFF
        End If
        Return F
    End Function
    ''' <summary>
    ''' Writes F in blocks of block bytes (moving Afbmp's progress bar for a picture), then polls every
    ''' wait ms, for at most timeout ms, for the 12-byte answer; True when it came.
    ''' </summary>
    Private Function Exchange(F() As Byte, wait As Integer, timeout As Integer, block As Integer, R() As Byte) As Boolean
        Dim A(11) As Byte
        Dim n As Integer = 0
        With AF.SerialPort1
            For m = 0 To F.Length - 1 Step block
                .Write(F, m, Math.Min(block, F.Length - m))
                If F.Length > block Then Afbmp.PG.Value = Math.Min(m + block, Afbmp.PG.Maximum)
            Next
            For t = 0 To timeout Step wait
                Threading.Thread.Sleep(wait)
                Do While n < 12 And .BytesToRead > 0
                    n += .Read(A, n, 12 - n)
                Loop
                If n = 12 Then
                    If R IsNot Nothing Then Array.Copy(A, R, 12)
                    Return A(10) = F(10) And A(11) = F(11)
                End If
            Next
        End With
        Return False
    End Function

    Public Function Send22A(SCstep As SC, wait As Integer, timeout As Integer, n As Integer, hex As String, label As String, trace As Boolean, Optional R() As Byte = Nothing) As Boolean
        Send22A = Exchange(Frame(hex, n, Nothing), wait, timeout, n, R)
        DSTFF(trace, Send22A, label, 0)
    End Function
    ''' <summary>
    ''' When D holds a frame (made by WW_init1) it is sent first, in blocks of block bytes, and then
    ''' the frame hex; otherwise D's bytes are sent inside the frame hex, after its bytes.
    ''' </summary>
    Public Function SendW(D() As Byte, wait As Integer, timeout As Integer, n As Integer, hex As String, label As String, trace As Boolean, block As Integer) As Boolean
        If D(0) = &H5F And D(1) = &H5F Then
            SendW = Exchange(D, wait, timeout, block, Nothing)
            DSTFF(trace, SendW, label + " data", 0)
            If Not SendW Then Return False
            D = Nothing
        End If
        SendW = Exchange(Frame(hex, n, D), wait, timeout, block, Nothing)
        DSTFF(trace, SendW, label, 0)
    End Function
End Module
