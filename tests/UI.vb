<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on the one thread that owns the program's forms, after a fresh start of the main
''' window. A message window is read into Said and closed; a file dialog is answered with Pick.
''' </summary>
Module UI
    Private ReadOnly Jobs As New Concurrent.BlockingCollection(Of Action)
    Public Pick As String
    Public Said As String
    Public ReadOnly Radio As String = Environment.GetEnvironmentVariable("VALREDEX_RADIO")

    Public ReadOnly Property F As Global.Valredex.My.MyProject.MyForms
        Get
            Return Global.Valredex.My.MyProject.Forms
        End Get
    End Property

    Sub Run(Test As Action)
        Static Worker As Threading.Thread
        If Worker Is Nothing Then
            Worker = New Threading.Thread(Sub()
                                              For Each J In Jobs.GetConsumingEnumerable()
                                                  J()
                                              Next
                                          End Sub) With {.IsBackground = True}
            Worker.Start()
        End If
        Dim Err As Exception = Nothing
        Dim Done As New Threading.ManualResetEventSlim()
        Jobs.Add(Sub()
                     Dim T As New Timer With {.Interval = 200}
                     AddHandler T.Tick, AddressOf Answer
                     T.Start()
                     Try
                         For Each W In Application.OpenForms.Cast(Of Form).ToList()
                             W.Close()
                         Next
                         Said = ""
                         F.AF.Show()
                         Test()
                     Catch ex As Exception
                         Err = ex
                     End Try
                     T.Dispose()
                     Done.Set()
                 End Sub)
        Done.Wait()
        If Err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Err).Throw()
    End Sub

    ''' <summary>
    ''' Points the program's port at the radio stand-in's pty.
    ''' </summary>
    Sub UseRadio(Optional Name As String = "/pc")
        ComportINI = Radio + Name
        F.AF.SerialPort1.PortName = ComportINI
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each W As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf W Is Global.Valredex.MsgBox And W.Visible Then
                Said = CType(W, Global.Valredex.MsgBox).LBmsg.Text
                W.Close()
            End If
            Dim Name As ComboBox = Find(W).OfType(Of ComboBox).FirstOrDefault(Function(C) C.DropDownStyle = ComboBoxStyle.DropDown)
            Dim Open As Button = Find(W).OfType(Of Button).FirstOrDefault(Function(B) B.Text.Replace("&", "") = "Open")
            If W.Modal And Name IsNot Nothing And Open IsNot Nothing Then
                Name.Text = Pick
                Open.PerformClick()
            End If
        Next
    End Sub
    Private Function Find(C As Control) As IEnumerable(Of Control)
        Return C.Controls.Cast(Of Control).SelectMany(Function(K) Find(K).Concat({K}))
    End Function

    ''' <summary>
    ''' Writes a BMP of w x h pixels with bpp bits, each pixel's bytes taken from Pixel(x, y), the rows
    ''' bottom-up as the file stores them.
    ''' </summary>
    Function Bmp(Path As String, w As Integer, h As Integer, bpp As Integer, Pixel As Func(Of Integer, Integer, Byte()), Optional Info As Integer = 40) As String
        Dim D As New List(Of Byte)
        For y = 0 To h - 1
            For x = 0 To w - 1
                D.AddRange(Pixel(x, y))
            Next
        Next
        Dim H1 As New List(Of Byte)
        H1.AddRange({&H42, &H4D})
        For Each V In {14 + Info + D.Count, 0, 14 + Info, Info, w, h, 1 + bpp * 65536, 0, D.Count, 0, 0, 0, 0}
            H1.AddRange(BitConverter.GetBytes(V))
        Next
        H1.AddRange(New Byte(Info - 41) {})
        IO.File.WriteAllBytes(Path, H1.Concat(D).ToArray())
        Return Path
    End Function
End Module
