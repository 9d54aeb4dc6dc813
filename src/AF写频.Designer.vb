<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AF写频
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UP本机ID数字 = New System.Windows.Forms.NumericUpDown()
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Text = "Radio ID"
        Me.UP本机ID数字.Location = New System.Drawing.Point(90, 12)
        Me.UP本机ID数字.Maximum = New Decimal(16776415)
        Me.UP本机ID数字.Minimum = New Decimal(1)
        Me.UP本机ID数字.Name = "UP本机ID数字"
        Me.UP本机ID数字.Value = New Decimal(1)
        Me.ClientSize = New System.Drawing.Size(230, 48)
        Me.Controls.Add(Me.UP本机ID数字)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "AF写频"
        Me.Text = "Radio ID"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents UP本机ID数字 As NumericUpDown
End Class
