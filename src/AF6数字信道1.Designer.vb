<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AF6数字信道1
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
        Me.DGV1 = New System.Windows.Forms.DataGridView()
        Me.CK加密 = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'DGV1: number in column 0, receive group in column 8; the fields of columns 1 to 7 are not
        'held by this program, so those columns are hidden.
        '
        Me.DGV1.AllowUserToAddRows = False
        Me.DGV1.AllowUserToDeleteRows = False
        Me.DGV1.MultiSelect = False
        Me.DGV1.ReadOnly = True
        Me.DGV1.RowHeadersVisible = False
        Me.DGV1.ColumnCount = 9
        Me.DGV1.Columns(0).HeaderText = "No"
        Me.DGV1.Columns(8).HeaderText = "Receive group"
        For m = 1 To 7
            Me.DGV1.Columns(m).Visible = False
        Next
        Me.DGV1.Location = New System.Drawing.Point(12, 12)
        Me.DGV1.Name = "DGV1"
        Me.DGV1.Size = New System.Drawing.Size(260, 240)
        Me.CK加密.AutoSize = True
        Me.CK加密.Location = New System.Drawing.Point(12, 262)
        Me.CK加密.Name = "CK加密"
        Me.CK加密.Text = "Encryption"
        Me.ClientSize = New System.Drawing.Size(284, 292)
        Me.Controls.Add(Me.DGV1)
        Me.Controls.Add(Me.CK加密)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "AF6数字信道1"
        Me.Text = "Digital channels"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGV1 As DataGridView
    Friend WithEvents CK加密 As CheckBox
End Class
