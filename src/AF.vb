''' <summary>
''' The main window: on load it reads the settings, names the serial port, builds a new radio's data
''' and then fills the channel grid from that data, so the order matters. Each menu item prepares
''' the shared module data for a page and shows it, or runs a radio or file job.
''' </summary>
Public Class AF
    ''' <summary>
    ''' Reads the settings file and sets up the data of a new radio and the channel grid.
    ''' </summary>
    Private Sub AF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        INIread()
        SerialPort1.PortName = ComportINI
        数据初始化()
        AF6CHDsetup(DGV1RI)
    End Sub

    Private Sub MNAFA_Click(sender As Object, e As EventArgs) Handles MNAFA.Click
        AFAsetup()
        AFA.Show()
    End Sub
    Private Sub MN写频_Click(sender As Object, e As EventArgs) Handles MN写频.Click
        AFAsetup()
        AF写频.Show()
    End Sub
    Private Sub MNE5_Click(sender As Object, e As EventArgs) Handles MNE5.Click
        AFE5接收组.Show()
        ' E5DGV is a 0-based row, but the setup takes a 1-based group number, as E5P counts from
        ' 1.
        AFE5setup(True, E5DGV + 1)
    End Sub
    Private Sub MN6_Click(sender As Object, e As EventArgs) Handles MN6.Click
        AF6CHDsetup(DGV1RI)
        AF6数字信道1.Show()
    End Sub
    Private Sub MNE7_Click(sender As Object, e As EventArgs) Handles MNE7.Click
        AFE7setup(E7DGV)
        AFE7加密.Show()
    End Sub
    Private Sub MNclock_Click(sender As Object, e As EventArgs) Handles MNclock.Click
        Clock同步()
    End Sub
    Private Sub MNbmp_Click(sender As Object, e As EventArgs) Handles MNbmp.Click
        Afbmp.Show()
    End Sub
    Private Sub MNupload_Click(sender As Object, e As EventArgs) Handles MNupload.Click
        UPLoadBMPClick()
        ' Closes AF.SerialPort1, ignoring errors, so that later jobs can open the port again.
        ComCloseD(True)
    End Sub
    Private Sub MNtrans_Click(sender As Object, e As EventArgs) Handles MNtrans.Click
        BMPTRANS()
    End Sub
End Class
