' Loads a 128x128 bitmap chosen by the user, turns its pixels into 16-bit RGB565 bytes inside the
' shared WWBB buffer and sends that buffer over the serial link. A separate path converts a fixed
' 24-bit file on disk into a 16-bit BI_BITFIELDS bitmap. FileToPhotoBin reads and checks the file
' and sets the shared BMPoffset, which BMP24to565 and the 16-bit copy path then use to find pixel
' data, so it must run before them. Both converters scale channels with the same rounding formulas
' and pack them as R5 G6 B5, low byte first, and Convert24To16R5G6B5 writes its headers through
' WriteStructure.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Module RGB

    Public BMPpath As String
    ''' <summary>
    ''' Start of pixel data inside the loaded file, taken from the header's bfOffBits by
    ''' FileToPhotoBin; for a plain 54-byte header it is 54.
    ''' </summary>
    Public BMPoffset As Integer
    Public Const RRmaxBB As Integer = &H8013 '32787
    Public Const WWBBn As Integer = &H8014 '32788
    Public Const RRBBid As Integer = 260
    ''' <summary>
    ''' 32768 equals 128 * 128 pixels * 2 bytes, the size of one RGB565 image.
    ''' </summary>
    Public Const OPTBB As Integer = &H8000 '32768
    Public RRBB(RRmaxBB - 1) As Byte
    ''' <summary>
    ''' 32788 bytes leave room for a 16-byte prefix, the 32768 pixel bytes at indices 16..32783, and
    ''' 4 more bytes.
    ''' </summary>
    Public WWBB(WWBBn - 1) As Byte
    Public PhotoFileok As Boolean = False
    ''' <summary>
    ''' Returns Runcode, which reflects loading and conversion of the file, not whether the serial
    ''' transfer succeeded; the transfer result is only shown to the user in a message box.
    ''' </summary>
    Public Function UPLoadBMPClick() As Boolean
        With AF.OFD
            Try
                .Filter = "All File(*.*)|*.*|(*.BMP)|*.BMP"
                ' Index 2 preselects the BMP filter rather than all files.
                .FilterIndex = 2
                .Title = "Open"
                .FileName = ""
                If BMPpath = "" Then
                    .InitialDirectory = Application.StartupPath
                Else
                    .InitialDirectory = Path.GetDirectoryName(BMPpath)

                End If
            Catch ex As Exception
                Return False
            End Try
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                DSTFF(TVDebug, Runcode, "取消档案开启", 0)
                Return False
            End If

            ' The chosen path is stored so the next dialog opens in its folder.
            BMPpath = .FileName
        End With
        Dim VV As Boolean
        Dim ERR_str
        Runcode = FileToPhotoBin(BMPpath, PhotoBin)
        If Runcode = False Then Return False
        ' Runs before either pixel path fills WWBB from index 16 onward.
        Form初始化.WW_init1(WWBB, RRBBid, OPTBB + 14, OPTBB + 2)
        ' Byte 28 is the low byte of biBitCount. A value of 24 is converted to RGB565, 16 is
        ' copied unchanged, and any other depth adds no pixel data from this file, yet the send
        ' below still runs.
        Select Case PhotoBin(28)
            Case 24
                Runcode = BMP24to565(PhotoBin, WWBB)
                If Runcode = False Then
                    Runss = "格式转换失败"
                    Return False
                End If

            Case 16
                Try
                    ' Copies every byte from BMPoffset to the end of the file into WWBB starting
                    ' at 16; a file whose tail exceeds the buffer raises an index error, caught
                    ' here as "NG".
                    Dim NN = UBound(PhotoBin) - BMPoffset
                    For i = 0 To NN
                        WWBB(i + 16) = PhotoBin(i + BMPoffset)
                    Next
                Catch ex As Exception
                    Runss = "NG"
                    Return False
                End Try
        End Select
        Dim ABMESS As Integer = 442
        Dim RR(4096 * 2) As Byte
        Dim bb As Boolean = False
        ' On failure Runcode is still True from the successful load, so the caller sees True
        ' although nothing was sent.
        If Not ComOpenDS("", True) Then
            ERR_str = UCase(AF.SerialPort1.PortName)
            MsgBox.FormMsgBox(LangStr(500), ABMESS, ERR_str & " " & LangStr(529))
            Return Runcode
        End If
        ' Up to six handshake attempts; an exception counts as a failed attempt, and the loop
        ' stops at the first success.
        For k As Integer = 1 To 6
            Try
                bb = SC1.Send22A(SC.SC连结, 30, 200, 149, "5F 5F 8F 00 00 26 00 23 02 00 50 11", "连接建立请求消息>", TVDebug, RR)
                If bb Then Exit For
            Catch ex As Exception
                bb = False
            End Try
        Next

        If bb = False Then
            Working = False
            DSTFF(TVDebug, True, "连接建立请求消息= False", 0)
            ERR_str = UCase(AF.SerialPort1.PortName)
            MsgBox.FormMsgBox(LangStr(500), ABMESS, ERR_str & LangStr(529))
            Return Runcode
        End If
        DSTFF(TVDebug, True, "连接建立", 0)
        Dim 拷图结束 As String = "5F 5F 0D 00 00 26 00 23 02 00 54 11 01 00 00 FF FF 55 AA" 'secc版 ID BB


        Try
            ' Sends the whole WWBB buffer followed by the 拷图结束 frame; an exception is treated the
            ' same as a failed send.
            VV = SC1.SendW(WWBB, 1000, 3000, 19, 拷图结束, "ID BB", False, 1000)
        Catch ex As Exception
            VV = False
        End Try
        Try

            ' The disconnect frame is sent whether or not the transfer succeeded, and any
            ' exception from it is ignored.
            SC1.Send22A(SC.SC断开, 10, 500, 20, "5F 5F 0D 00 00 26 00 23 02 00 51 11 01 00 00 FF FF 55 AA", " 连接断开", TVDebug)
        Catch ex As Exception
        End Try
        If VV Then
            MsgBox.FormMsgBox(LangStr(500), 221, LangStr(558))
        Else
            MsgBox.FormMsgBox(LangStr(500), 221, LangStr(559))
        End If
        Return Runcode
    End Function
    ''' <summary>
    ''' Writes 128 * 128 * 2 = 32768 bytes into D from index 16, so D must hold at least 32784
    ''' bytes; any out-of-range read or write returns False.
    ''' </summary>
    Public Function BMP24to565(BIN() As Byte, ByRef D() As Byte) As Boolean
        ' 要求：源 BMP 是 128x128、24位无压缩
        Dim r, g, b As Byte
        Dim r5, g6, b5 As UInt16
        Dim pixel As UInt16
        Dim offset As Integer

        ' BMP 像素数据从文件头给出的偏移 BMPoffset 开始（且行是自底向上）
        Dim outIndex As Integer = 16 ' 从实际像素输出起始处开始（针对rom内存处理）

        Try
            ' 注意：BMP 是自底向上存储，我们读取时从最后一行开始
            For y As Integer = 127 To 0 Step -1
                For x As Integer = 0 To 127
                    ' 每个像素 3 字节（B, G, R）
                    offset = (y * 128 * 3 + x * 3) + BMPoffset
                    b = BIN(offset)
                    g = BIN(offset + 1)
                    r = BIN(offset + 2)

                    ' 缩放 RGB 到 5/6/5 位深
                    r5 = (r * 31 + 127) \ 255
                    ' The 6-bit green channel uses 63 and half of it, 31, as the rounding term; g
                    ' = 255 gives 16096 \ 255 = 63.
                    g6 = (g * 63 + 31) \ 255
                    b5 = (b * 31 + 127) \ 255

                    ' 组合成 16 位 565 格式（按一般格式：R5 G6 B5 顺序）
                    pixel = (r5 << 11) Or (g6 << 5) Or b5

                    ' 写入输出（低字节,高字节）
                    D(outIndex) = CByte(pixel And &HFF)              ' 低字节
                    ' Pure red packs to F800, so the low byte 00 is stored first and F8 second.
                    D(outIndex + 1) = CByte((pixel >> 8) And &HFF)  ' 高字节
                    outIndex += 2
                Next
            Next
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Pack:=1 removes alignment padding so the structure marshals to exactly 14 bytes (2 + 4 + 2 +
    ''' 2 + 4), matching the on-disk file header.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Private Structure BITMAPFILEHEADER
        Public bfType As UInt16
        Public bfSize As UInt32
        Public bfReserved1 As UInt16
        Public bfReserved2 As UInt16
        Public bfOffBits As UInt32
    End Structure
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Private Structure BITMAPINFOHEADER
        Public biSize As UInt32
        Public biWidth As Integer
        Public biHeight As Integer
        Public biPlanes As UInt16
        Public biBitCount As UInt16
        Public biCompression As UInt32
        Public biSizeImage As UInt32
        Public biXPelsPerMeter As Integer
        Public biYPelsPerMeter As Integer
        Public biClrUsed As UInt32
        Public biClrImportant As UInt32
        ' 我们要求 bitMask 为 565，需要指定掩码值
        Public biRedMask As UInt32
        Public biGreenMask As UInt32
        Public biBlueMask As UInt32
        Public biAlphaMask As UInt32
    End Structure

    ''' <summary>
    ''' Returns False on any exception; the Finally block unlocks the bitmap only when LockBits got
    ''' as far as giving a Scan0 pointer.
    ''' </summary>
    Private Function Convert24To16R5G6B5(src As Bitmap, dstFile As String) As Boolean
        Dim bmpdata As BitmapData = Nothing
        Dim scan0_ptr As IntPtr = IntPtr.Zero
        Dim stride As Integer
        Dim srcRowBytes As Integer
        Dim w As Integer = src.Width
        Dim h As Integer = src.Height

        Try
            ' 锁定源图像的像素数据，以便直接读取原始字节
            bmpdata = src.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
            scan0_ptr = bmpdata.Scan0
            stride = bmpdata.Stride ' 源每行的字节数（可能有行填充）
            srcRowBytes = w * 3 ' 每行有效像素字节数（不算填充）

            ' 目标 BMP 我们按 4 字节对齐写入（RowBytes）
            Dim fileHdr As New BITMAPFILEHEADER
            Dim infoHdr As New BITMAPINFOHEADER

            ' 文件内容规格：针对 16 位 RGB565
            Dim redMask As UInt32 = &HF800UI ' 5 bits
            Dim greenMask As UInt32 = &H7E0UI ' 6 bits
            Dim blueMask As UInt32 = &H1FUI ' 5 bits

            ' 目标每行字节数（对齐到4字节）
            Dim dstRowBytes As Integer = ((w * 2 + 3) \ 4) * 4
            Dim dstImageSize As Integer = dstRowBytes * h

            ' 填充 BITMAPFILEHEADER
            fileHdr.bfType = &H4D42US ' 'BM'
            fileHdr.bfSize = CUInt(14 + 56 + dstImageSize)
            fileHdr.bfReserved1 = 0
            fileHdr.bfReserved2 = 0
            ' Pixel data starts directly after the 14-byte file header and the 56-byte info
            ' header, at 70.
            fileHdr.bfOffBits = 14 + 56

            ' 填充 BITMAPINFOHEADER（扩展头56字节，用于指定 BI_BITFIELDS和 masks）
            infoHdr.biSize = 56 ' 表示我们写入的 BITMAPINFOHEADER 实际大小（40 + 16 字节的mask）
            infoHdr.biWidth = w
            infoHdr.biHeight = h
            infoHdr.biPlanes = 1
            infoHdr.biBitCount = 16
            ' Value 3 tells readers to decode pixels with the three masks below, which match the
            ' bit positions used when packing.
            infoHdr.biCompression = 3 ' BI_BITFIELDS
            infoHdr.biSizeImage = CUInt(dstImageSize)
            infoHdr.biXPelsPerMeter = 0
            infoHdr.biYPelsPerMeter = 0
            infoHdr.biClrUsed = 0
            infoHdr.biClrImportant = 0
            infoHdr.biRedMask = redMask
            infoHdr.biGreenMask = greenMask
            infoHdr.biBlueMask = blueMask

            ' Clears the first OPTBB bytes of BootBmp before it is refilled with the converted
            ' pixels in the same order as the file rows.
            For bb = 0 To OPTBB - 1
                BootBmp(bb) = 0
            Next
            ' 打开文件写流
            Using fs As New FileStream(dstFile, FileMode.Create, FileAccess.Write)
                Using bw As New BinaryWriter(fs)
                    ' 写文件头
                    WriteStructure(bw, fileHdr)
                    WriteStructure(bw, infoHdr)

                    ' BMP 原始像素存储为自底向上并且行可能有填充。
                    ' 每次处理一行
                    Dim row As Integer
                    Dim srcRowPtr As IntPtr
                    ' Scan0 addresses the top row for this locked bitmap, so starting at the last
                    ' row and stepping back by stride produces the bottom-up order that a positive
                    ' biHeight requires.
                    Dim srcRowOffset As Integer = stride * (h - 1)
                    Dim bmpIndex As Integer = 0
                    ' 临时行缓冲（目标行，16-bit字节，长度 dstRowBytes）
                    Dim rowBuf() As Byte
                    ' 我们从源底行开始向上读取（确保输出为底像印射布局）
                    For row = 0 To h - 1
                        srcRowPtr = scan0_ptr + srcRowOffset
                        ' 分配行缓冲（包含填充字节，默认0）
                        ReDim rowBuf(dstRowBytes - 1)

                        ' 源行的每个像素： 3 字节 (B, G, R) -> 目标 2 字节 (R5 G6 B5)，小端
                        Dim x As Integer
                        For x = 0 To w - 1
                            ' BMP 文件中的字节顺序：B, G, R
                            Dim bv As Byte = Marshal.ReadByte(srcRowPtr)       ' B
                            Dim gv As Byte = Marshal.ReadByte(srcRowPtr + 1)   ' G
                            Dim rv As Byte = Marshal.ReadByte(srcRowPtr + 2)   ' R

                            Dim r5 As UInt16 = (rv * 31 + 127) \ 255
                            Dim g6 As UInt16 = (gv * 63 + 31) \ 255
                            Dim b5 As UInt16 = (bv * 31 + 127) \ 255

                            ' R R R R R G G G G G G B B B B B
                            Dim packed As UInt16 = ((r5 << 11) Or (g6 << 5) Or b5)

                            ' 小端写入 2 字节
                            BootBmp(bmpIndex) = packed Mod 256
                            BootBmp(bmpIndex + 1) = packed \ 256

                            bmpIndex += 2
                            rowBuf(x * 2) = CByte(packed And &HFF)            ' low
                            rowBuf(x * 2 + 1) = CByte((packed >> 8) And &HFF) ' high

                            srcRowPtr += 3 ' 下一个像素
                        Next

                        ' 写这一行（包括可能的填充字节）
                        bw.Write(rowBuf, 0, dstRowBytes)

                        ' 移动到源的下一行（向上，因为我们是从底部向顶部处理）
                        srcRowOffset -= stride
                    Next
                End Using
            End Using

            Return True
        Catch ex As Exception
            Return False
        Finally
            If scan0_ptr <> IntPtr.Zero Then src.UnlockBits(bmpdata)
        End Try
    End Function

    ''' <summary>
    ''' Copies the structure into unmanaged memory and then into a byte array, so the bytes written
    ''' follow its declared layout, including Pack:=1; the unmanaged block is freed even if writing
    ''' fails.
    ''' </summary>
    Private Sub WriteStructure(Of T)(bw As BinaryWriter, s As T)
        ' 使用 Marshal 将结构体写入流
        Dim size As Integer = Marshal.SizeOf(Of T)()
        Dim buffer(size - 1) As Byte
        Dim ptr As IntPtr = Marshal.AllocHGlobal(size)
        Try
            Marshal.StructureToPtr(s, ptr, False)
            Marshal.Copy(ptr, buffer, 0, size)
            bw.Write(buffer)
        Finally
            Marshal.FreeHGlobal(ptr)
        End Try
    End Sub
    ''' <summary>
    ''' Converts hkt.bmp in the startup folder into hkt16.bmp there, refusing any source that does
    ''' not load as 24 bits per pixel.
    ''' </summary>
    Public Function BMPTRANS() As Boolean
        Dim n1, n2 As String
        n1 = Path.Combine(Application.StartupPath, "hkt.bmp")
        n2 = Path.Combine(Application.StartupPath, "hkt16.bmp")
        Using src As New Bitmap(n1)
            If src.PixelFormat <> PixelFormat.Format24bppRgb Then
                Console.WriteLine("源图像不是 24 位 BMP，当前格式：" & src.PixelFormat.ToString())
                Return False
            End If
            Runcode = Convert24To16R5G6B5(src, n2)
        End Using

        Return Runcode
    End Function

    ''' <summary>
    ''' On success D holds the whole file and BMPoffset is set, which the pixel code in
    ''' UPLoadBMPClick depends on.
    ''' </summary>
    Public Function FileToPhotoBin(ByVal PH As String, ByRef D() As Byte) As Boolean
        Try
            D = My.Computer.FileSystem.ReadAllBytes(PH)
        Catch ex As Exception
            Runss = "ReadAllBytes fail"
            Return False
        End Try
        Dim NG As Boolean = False
        ' Checks the "BM" signature and that the low bytes of width (offset 18) and height (offset
        ' 22) are 0x80, i.e. 128.
        If Not (D(0) = &H42) Then NG = True
        If Not (D(1) = &H4D) Then NG = True
        If Not (D(18) = &H80) Then NG = True
        If Not (D(22) = &H80) Then NG = True

        If NG Then
            Runss = "格式不对"
            Return False
        End If
        ' Reads the low three bytes of the little-endian bfOffBits at offset 10; for example 36 00
        ' 00 gives 54.
        BMPoffset = D(10) + D(11) * &H100 + D(12) * &H10000
        Return True
    End Function

End Module
