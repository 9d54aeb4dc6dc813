<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MsgBox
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
        Me.LBmsg = New System.Windows.Forms.Label()
        Me.BNok = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBmsg
        '
        Me.LBmsg.Location = New System.Drawing.Point(12, 12)
        Me.LBmsg.Name = "LBmsg"
        Me.LBmsg.Size = New System.Drawing.Size(296, 48)
        '
        'BNok
        '
        Me.BNok.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BNok.Location = New System.Drawing.Point(124, 66)
        Me.BNok.Name = "BNok"
        Me.BNok.Size = New System.Drawing.Size(72, 24)
        Me.BNok.Text = "OK"
        '
        'MsgBox
        '
        Me.AcceptButton = Me.BNok
        Me.ClientSize = New System.Drawing.Size(320, 100)
        Me.Controls.Add(Me.BNok)
        Me.Controls.Add(Me.LBmsg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MsgBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LBmsg As Label
    Friend WithEvents BNok As Button
End Class
