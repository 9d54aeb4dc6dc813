<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AF
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.OFD = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MNsetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNAFA = New System.Windows.Forms.ToolStripMenuItem()
        Me.MN写频 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNE5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MN6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNE7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNtools = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNclock = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNbmp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNupload = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNtrans = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNsetup, Me.MNtools})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MNsetup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNAFA, Me.MN写频, Me.MNE5, Me.MN6, Me.MNE7})
        Me.MNsetup.Text = "Settings"
        Me.MNAFA.Text = "Basic settings"
        Me.MN写频.Text = "Radio ID"
        Me.MNE5.Text = "Receive groups"
        Me.MN6.Text = "Digital channels"
        Me.MNE7.Text = "Encryption keys"
        Me.MNtools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNclock, Me.MNbmp, Me.MNupload, Me.MNtrans})
        Me.MNtools.Text = "Tools"
        Me.MNclock.Text = "Sync clock"
        Me.MNbmp.Text = "Boot picture"
        Me.MNupload.Text = "Upload BMP"
        Me.MNtrans.Text = "Convert hkt.bmp"
        '
        'AF
        '
        Me.ClientSize = New System.Drawing.Size(640, 400)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "AF"
        Me.Text = "Valredex"
        Me.MenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents OFD As OpenFileDialog
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents MNsetup As ToolStripMenuItem
    Friend WithEvents MNAFA As ToolStripMenuItem
    Friend WithEvents MN写频 As ToolStripMenuItem
    Friend WithEvents MNE5 As ToolStripMenuItem
    Friend WithEvents MN6 As ToolStripMenuItem
    Friend WithEvents MNE7 As ToolStripMenuItem
    Friend WithEvents MNtools As ToolStripMenuItem
    Friend WithEvents MNclock As ToolStripMenuItem
    Friend WithEvents MNbmp As ToolStripMenuItem
    Friend WithEvents MNupload As ToolStripMenuItem
    Friend WithEvents MNtrans As ToolStripMenuItem
End Class
