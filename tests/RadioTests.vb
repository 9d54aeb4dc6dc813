''' <summary>
''' The jobs that talk to the radio stand-in, started by the test run on the pty pair in VALREDEX_RADIO.
''' </summary>
Public Class RadioTests
    ''' <summary>
    ''' The temporary folder holds the test pictures.
    ''' </summary>
    Private ReadOnly Dir As String = IO.Path.GetTempPath()
    ''' <summary>
    ''' 24-bit BMP pixels are stored blue, green, red, so 0, 0, 255 is pure red.
    ''' </summary>
    Private ReadOnly Red As Func(Of Integer, Integer, Byte()) = Function(x, y) New Byte() {0, 0, 255}

    Private Function Picture() As Byte()
        Dim Path = IO.Path.Combine(Radio, "picture.bin")
        Dim D = IO.File.ReadAllBytes(Path)
        IO.File.Delete(Path)
        Return D
    End Function

    Private Function LastFrame(Command As String) As String
        Return IO.File.ReadAllLines(IO.Path.Combine(Radio, "radio.log")).Last(Function(S) S.StartsWith("frame " + Command))
    End Function

    <Fact>
    Sub ClockSyncSendsThePCTime()
        Run(Sub()
                UseRadio()
                Dim T0 = Now
                F.AF.MNclock.PerformClick()
                Assert.Equal(LangStr(520), Said)
                Dim L = IO.File.ReadAllLines(IO.Path.Combine(Radio, "radio.log")).Last(Function(S) S.StartsWith("clock "))
                ' The logged clock has whole seconds, so one second of slack is allowed before T0.
                Assert.InRange(Date.Parse(L.Substring(6)), T0.AddSeconds(-1), Now)
            End Sub)
    End Sub

    <Fact>
    Sub ClockSyncWithoutRadioShowsThePortError()
        Run(Sub()
                UseRadio("/none")
                F.AF.MNclock.PerformClick()
                ' A port that cannot be opened gives message 508, a space and the port name.
                Assert.Equal(LangStr(508) + " " + ComportINI, Said)
            End Sub)
    End Sub

    <Fact>
    Sub BootPictureUploadsRGB565AndFreesThePort()
        Run(Sub()
                UseRadio()
                Pick = Bmp(IO.Path.Combine(Dir, "red.bmp"), 128, 128, 24, Red)
                F.AF.MNbmp.PerformClick()
                F.Afbmp.BNopen.PerformClick()
                Assert.True(F.Afbmp.BNupload.Enabled)
                F.Afbmp.BNupload.PerformClick()
                Assert.Equal(LangStr(558), Said)
                ' Red in RGB565 is F800, stored low byte first as 00 F8; 128 × 128 pixels give
                ' 16384 pairs, which is 32768 bytes.
                Assert.True(Picture().SequenceEqual(Enumerable.Repeat(New Byte() {0, &HF8}, 16384).SelectMany(Function(B) B)))
                Assert.EndsWith("55 AA", LastFrame("51 11"))
                ' A clock sync succeeds after the upload, so the upload released the port.
                F.AF.MNclock.PerformClick()
                Assert.Equal(LangStr(520), Said)
                ' 124 is the size of a version 5 BMP info header, which puts the pixels at 14 +
                ' 124 = 138.
                Pick = Bmp(IO.Path.Combine(Dir, "v5.bmp"), 128, 128, 24, Red, 124)
                F.Afbmp.BNopen.PerformClick()
                F.Afbmp.BNupload.PerformClick()
                Assert.True(Picture().SequenceEqual(Enumerable.Repeat(New Byte() {0, &HF8}, 16384).SelectMany(Function(B) B)))
            End Sub)
    End Sub

    <Fact>
    Sub MenuUploadSendsA16BitPictureAsItIs()
        Run(Sub()
                UseRadio()
                Pick = Bmp(IO.Path.Combine(Dir, "b16.bmp"), 128, 128, 16, Function(x, y) New Byte() {x, y})
                F.AF.MNupload.PerformClick()
                Assert.Equal(LangStr(558), Said)
                ' A 16-bit file is sent unchanged: every byte after its 54-byte header.
                Assert.Equal(IO.File.ReadAllBytes(Pick).Skip(54).ToArray(), Picture())
                Assert.EndsWith("55 AA", LastFrame("51 11"))
                Pick = Bmp(IO.Path.Combine(Dir, "v5b16.bmp"), 128, 128, 16, Function(x, y) New Byte() {x, y}, 124)
                F.AF.MNupload.PerformClick()
                Assert.Equal(IO.File.ReadAllBytes(Pick).Skip(138).ToArray(), Picture())
                F.AF.MNbmp.PerformClick()
                F.Afbmp.BNopen.PerformClick()
                F.Afbmp.BNupload.PerformClick()
                Assert.Equal(LangStr(558), Said)
                Assert.Equal(IO.File.ReadAllBytes(Pick).Skip(138).ToArray(), Picture())
            End Sub)
    End Sub

    <Fact>
    Sub SmallPictureIsRefused()
        Run(Sub()
                LangCode = 1
                Pick = Bmp(IO.Path.Combine(Dir, "small.bmp"), 64, 64, 24, Red)
                F.AF.MNbmp.PerformClick()
                F.Afbmp.BNopen.PerformClick()
                ' A 64 × 64 picture is refused with a message, and upload stays disabled.
                Assert.Equal("Photo format error.", Said)
                Assert.False(F.Afbmp.BNupload.Enabled)
            End Sub)
    End Sub

    <Fact>
    Sub HeaderChecksRefuseOtherFiles()
        Dim D() As Byte = Nothing
        Dim Path = Bmp(IO.Path.Combine(Dir, "h.bmp"), 128, 128, 24, Red)
        ' Only 128 × 128 passes. A 128 × 64 picture, 101 zero bytes and a missing file all give
        ' False.
        Assert.True(FileToPhotoBin(Path, D))
        Bmp(Path, 128, 64, 24, Red)
        Assert.False(FileToPhotoBin(Path, D))
        IO.File.WriteAllBytes(Path, New Byte(100) {})
        Assert.False(FileToPhotoBin(Path, D))
        Assert.False(FileToPhotoBin(Path + ".none", D))
    End Sub

    <Fact>
    Sub ConversionRoundsAndTurnsRowsTopDown()
        Dim D() As Byte = Nothing
        ' Pixel row y = 0 is the bottom row in the file, so after the flip it becomes the last row
        ' of the output.
        FileToPhotoBin(Bmp(IO.Path.Combine(Dir, "g.bmp"), 128, 128, 24, Function(x, y) If(y = 0, New Byte() {255, 0, 0}, New Byte() {128, 255, 128})), D)
        Dim W(WWBBn - 1) As Byte
        Assert.True(BMP24to565(D, W))
        ' F0 87 is 87F0: red 16, green 63 and blue 16 for the pixel 128, 255, 128.
        Assert.Equal({&HF0, &H87}, W.Skip(16).Take(2).ToArray())
        ' 127 × 256 is the start of the last row, at 128 pixels of 2 bytes each; blue 255, 0, 0
        ' gives 001F.
        Assert.Equal({&H1F, 0}, W.Skip(16 + 127 * 256).Take(2).ToArray())
        ' A buffer too short for the picture gives False.
        Assert.False(BMP24to565(New Byte(100) {}, W))
    End Sub

    <Fact>
    Sub ConvertMakesA16BitRGB565File()
        Run(Sub()
                Bmp(IO.Path.Combine(Application.StartupPath, "hkt.bmp"), 128, 128, 24, Red)
                F.AF.MNtrans.PerformClick()
                Dim D = IO.File.ReadAllBytes(IO.Path.Combine(Application.StartupPath, "hkt16.bmp"))
                ' Byte 28 holds the bits per pixel and byte 30 the compression, where 3 means
                ' bit-field masks.
                Assert.Equal(16, D(28))
                Assert.Equal(3, D(30))
                ' The red, green and blue masks of RGB565 are at bytes 54, 58 and 62.
                Assert.Equal({&HF800, &H7E0, &H1F}, {54, 58, 62}.Select(Function(k) BitConverter.ToInt32(D, k)).ToArray())
                ' The first pixel, red, is at byte 70 as 00 F8.
                Assert.Equal({0, &HF8}, D.Skip(70).Take(2).ToArray())
                Runcode = False
                Assert.True(BMPTRANS())
            End Sub)
    End Sub
End Class
