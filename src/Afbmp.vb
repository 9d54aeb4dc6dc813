''' <summary>
''' Lets the user pick a bitmap, turns its pixel data into the shared WWBB buffer, and sends that
''' buffer to a device over the serial port. Opening a file shows a preview, parses the file into
''' PhotoBin and fills WWBB according to the bit depth; the result goes into PhotoFileok, which
''' enables or disables the upload button. Upload opens the port and retries a connection request.
''' It then streams WWBB ending with a copy-end message, and sends a disconnect message.
''' Adim.Working is set while either action runs, so a second click is ignored until it finishes.
''' </summary>
Public Class Afbmp
    Private Sub Afbmp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim xx As Integer = AF.Location.X + 212                                 '給出新視窗位置
        Dim yy As Integer = AF.Location.Y + 102                                 'AF座標
        Location = New Point(xx, yy)                                            '重顯示 主視窗位置
        D_Lang.AFbmp_Lang()
        PG.Value = 0
        ' PhotoFileok is shared state, so a file opened successfully during an earlier showing of
        ' the form keeps upload enabled.
        BNupload.Enabled = PhotoFileok
        ' Clears a busy flag left set elsewhere so both buttons respond.
        Adim.Working = False
    End Sub

    Private Sub BNopen_Click(sender As Object, e As EventArgs) Handles BNopen.Click
        ' Working is cleared after the Try block, so an exception cannot leave the buttons
        ' blocked.
        If Adim.Working = True Then Exit Sub
        Try
            Adim.Working = True
            Runcode = OpenFileClick()
            PhotoFileok = Runcode
            BNupload.Enabled = Runcode
        Catch ex As Exception
            ' Any exception while opening counts as having no usable image.
            PhotoFileok = False
            BNupload.Enabled = False
        End Try
        Adim.Working = False
    End Sub

    Public Function OpenFileClick() As Boolean
        Dim ofd As OpenFileDialog = AF.OFD
        Try
            ofd.Filter = "All File(*.*)|*.*|(*.BMP)|*.BMP"
            ' FilterIndex is 1-based, so 2 preselects the BMP filter.
            ofd.FilterIndex = 2
            ofd.Title = "Open"
            ofd.FileName = ""
            ' Starts browsing in the folder of the last opened file, or in the startup folder the
            ' first time.
            If BMPpath = "" Then
                ofd.InitialDirectory = Application.StartupPath
            Else
                ofd.InitialDirectory = IO.Path.GetDirectoryName(BMPpath)
            End If
        Catch ex As Exception
            OpenFileClick = False
            Exit Function
        End Try

        If ofd.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Z_Disp.DSTFF(TVDebug, Runcode, "取消档案开启", 0)
            OpenFileClick = False
            Exit Function
        End If
        BMPpath = ofd.FileName                                                                     '得档案路径+名称
        ' The previous image is disposed only after the new one is assigned, so the PictureBox
        ' never shows a disposed image and its file is released.
        Dim old As Image = PictureBox1.Image
        PictureBox1.Image = Image.FromFile(BMPpath)                                                         '从档案读图并显示
        If old IsNot Nothing Then old.Dispose()
        PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize                                                  'autosize显示图片大小自适应
        Dim msg1 As String = "图片格式错误!"
        Dim msg2 As String = "图片格式转换失败!"
        If LangCode = 1 Then
            msg1 = "Photo format error."
            msg2 = "Photo format conversion failed."
        End If
        Try
            ' An exception during parsing is reported the same way as a False result.
            Runcode = FileToPhotoBin(BMPpath, PhotoBin)                                                           'bmp to bin
        Catch ex As Exception
            Runcode = False
        End Try
        If Runcode = False Then
            MsgBox.FormMsgBox(D_Lang.LangStr(500), 513, msg1)
            OpenFileClick = False
            Exit Function
        End If
        ' WWBB is prepared before either branch below writes pixel data into it.
        WW_init1(WWBB, RRBBid, OPTBB + 14, OPTBB + 2)
        ' In a BMP file, byte 28 is the low byte of the bits-per-pixel field. 24-bit data is
        ' converted, 16-bit data is copied unchanged, and any other depth is rejected.
        Select Case PhotoBin(28)
            Case 24
                Runcode = BMP24to565(PhotoBin, WWBB)
                If Runcode = False Then
                    Runss = "格式转换失败"
                    MsgBox.FormMsgBox(D_Lang.LangStr(500), 513, msg2)
                    OpenFileClick = False
                    Exit Function
                End If

            Case 16
                Try
                    ' Pixel data starts at the offset given in the file header (BMPoffset). If WWBB
                    ' is too small, the exception is reported as a conversion failure.
                    For i As Integer = 0 To UBound(PhotoBin) - BMPoffset
                        ' WWBB indexes 0–15 are not written here. For example, with a 1078-byte
                        ' file and BMPoffset 54, i runs 0..1023 and copies PhotoBin(54..1077) into
                        ' WWBB(16..1039).
                        WWBB(i + 16) = PhotoBin(i + BMPoffset)
                    Next
                Catch ex As Exception
                    MsgBox.FormMsgBox(D_Lang.LangStr(500), 513, msg2)
                    OpenFileClick = False
                    Exit Function
                End Try

            Case Else
                MsgBox.FormMsgBox(D_Lang.LangStr(500), 513, msg1)
                OpenFileClick = False
                Exit Function
        End Select
        ' For 16-bit files Runcode is still the True from parsing; for 24-bit files it is the
        ' conversion result.
        OpenFileClick = Runcode
    End Function

    Private Sub BNupload_Click(sender As Object, e As EventArgs) Handles BNupload.Click
        Dim js As Integer
        If Adim.Working = True Then Exit Sub
        Try
            ' With no valid image, focus moves to the open button instead of starting an upload.
            If PhotoFileok = False Then
                BNopen.Focus()
                Exit Sub
            End If
            Adim.Working = True
            Runcode = UPLoadClick()
        Catch ex As Exception
            Runcode = False
        End Try
        ' The port is closed whatever the outcome; string 558 reports success and 559 reports
        ' failure.
        ComCloseD(True)
        js = 558
        If Runcode = False Then js = 559
        Runss = D_Lang.LangStr(js)
        MsgBox.FormMsgBox(D_Lang.LangStr(500), 513, Runss)
        Adim.Working = False
    End Sub

    Public Function UPLoadClick() As Boolean
        PG.Value = 0
        Dim pp1 As Object
        Dim i1 As Integer
        Dim js As Integer = 442
        Dim xcode As Boolean
        ' Receive buffer passed to Send22A for the connection reply.
        Dim RR(8192) As Byte
        Dim SC连接成功 As Boolean = False
        If ComOpenDS("", True) = False Then
            pp1 = UCase(AF.SerialPort1.PortName)
            MsgBox.FormMsgBox(D_Lang.LangStr(500), js, pp1 & " " & D_Lang.LangStr(529))
            Return False
        End If
        '5F 5F 8F 00 00 26 00 23 02 00 50 11 CheckSum
        For i1 = 1 To 6
            Try
                ' Makes up to six attempts; an exception counts as one failed attempt.
                SC连接成功 = Send22A(SC.SC连结, 30, 200, 149, "5F 5F 8F 00 00 26 00 23 02 00 50 11", "连接建立请求消息>", TVDebug, RR)
                If SC连接成功 = True Then Exit For
            Catch ex As Exception
                SC连接成功 = False
            End Try
        Next
        If SC连接成功 = False Then
            Working = False
            Z_Disp.DSTFF(TVDebug, True, "连接建立请求消息= False", 0)
            pp1 = UCase(AF.SerialPort1.PortName)
            MsgBox.FormMsgBox(D_Lang.LangStr(500), js, pp1 & D_Lang.LangStr(529))
            Return False
        End If
        Z_Disp.DSTFF(TVDebug, True, "连接建立", 0)
        ' The progress bar is scaled to WWBBn.
        PG.Maximum = WWBBn                                                                      '设置进度条的最大值
        PG.Value = 0                                                                            '当前进度位置
        Dim 拷图结束 As String = "5F 5F 0D 00 00 26 00 23 02 00 54 11 01 00 00 FF FF 55 AA" ';拷图结束消
        Try
            ' A failed or throwing transfer still goes on to the disconnect below.
            xcode = SendW(WWBB, 1000, 3000, 19, 拷图结束, "ID BB", False, 1000)
        Catch ex As Exception
            xcode = False
        End Try

        '5F 5F 0D 00 00 26 00 23 02 00 51 11 01 00 00 FF FF 55 AA
        Try
            ' Errors while disconnecting are ignored; only the transfer result is returned.
            Send22A(SC.SC断开, 10, 500, 20, "5F 5F 0D 00 00 26 00 23 02 00 51 11 01 00 00 FF FF 55 AA", " 连接断开", TVDebug)
        Catch ex As Exception
        End Try
        Return xcode
    End Function

    Private Sub Afbmp_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Re-reads PhotoFileok each time the form gains focus, since it may have changed while the
        ' form was inactive.
        BNupload.Enabled = PhotoFileok
    End Sub
End Class
