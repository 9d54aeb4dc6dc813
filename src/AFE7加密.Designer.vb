<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AFE7加密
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
        Me.CK语音加密 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LTcode = New System.Windows.Forms.ComboBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.BNAdd = New System.Windows.Forms.Button()
        Me.BNDel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.CK语音加密.AutoSize = True
        Me.CK语音加密.Location = New System.Drawing.Point(12, 12)
        Me.CK语音加密.Name = "CK语音加密"
        Me.CK语音加密.Text = "Voice encryption"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(200, 15)
        Me.Label1.Text = "Code"
        Me.LTcode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LTcode.Items.AddRange(New Object() {"0", "1"})
        Me.LTcode.Location = New System.Drawing.Point(250, 12)
        Me.LTcode.Name = "LTcode"
        '
        'DGV: number, name, (unused, hidden), type, key, ID
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.MultiSelect = False
        Me.DGV.RowHeadersVisible = False
        Me.DGV.ColumnCount = 6
        Me.DGV.Columns(0).HeaderText = "No"
        Me.DGV.Columns(0).ReadOnly = True
        Me.DGV.Columns(1).HeaderText = "Name"
        Me.DGV.Columns(2).Visible = False
        Me.DGV.Columns(3).HeaderText = "Type"
        Me.DGV.Columns(3).ReadOnly = True
        Me.DGV.Columns(4).HeaderText = "Key"
        Me.DGV.Columns(5).HeaderText = "ID"
        Me.DGV.Location = New System.Drawing.Point(12, 44)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(520, 240)
        Me.BNAdd.Location = New System.Drawing.Point(12, 294)
        Me.BNAdd.Name = "BNAdd"
        Me.BNAdd.Text = "Add"
        Me.BNDel.Location = New System.Drawing.Point(100, 294)
        Me.BNDel.Name = "BNDel"
        Me.BNDel.Text = "Delete"
        Me.ClientSize = New System.Drawing.Size(544, 328)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CK语音加密, Me.Label1, Me.LTcode, Me.DGV, Me.BNAdd, Me.BNDel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "AFE7加密"
        Me.Text = "Encryption keys"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CK语音加密 As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents LTcode As ComboBox
    Friend WithEvents DGV As DataGridView
    Friend WithEvents BNAdd As Button
    Friend WithEvents BNDel As Button
End Class
