<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AFE5接收组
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
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.DGVM = New System.Windows.Forms.DataGridView()
        Me.DGVU = New System.Windows.Forms.DataGridView()
        Me.BNAdd = New System.Windows.Forms.Button()
        Me.BNDel = New System.Windows.Forms.Button()
        Me.BNIns = New System.Windows.Forms.Button()
        Me.BNMove = New System.Windows.Forms.Button()
        Me.BNup = New System.Windows.Forms.Button()
        Me.BNdown = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        For Each G As DataGridView In New DataGridView() {Me.DGV, Me.DGVM, Me.DGVU}
            G.AllowUserToAddRows = False
            G.AllowUserToDeleteRows = False
            G.MultiSelect = False
            G.ReadOnly = True
            G.RowHeadersVisible = False
            G.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            G.Size = New System.Drawing.Size(180, 300)
        Next
        Me.DGV.Columns.Add("No", "No")
        Me.DGV.Columns.Add("Name", "Receive group")
        Me.DGV.Location = New System.Drawing.Point(12, 12)
        Me.DGV.Name = "DGV"
        Me.DGVM.Columns.Add("No", "No")
        Me.DGVM.Columns.Add("Name", "Members")
        Me.DGVM.Location = New System.Drawing.Point(204, 12)
        Me.DGVM.Name = "DGVM"
        Me.DGVU.Columns.Add("Name", "Unused contacts")
        Me.DGVU.Location = New System.Drawing.Point(486, 12)
        Me.DGVU.Name = "DGVU"
        Me.BNAdd.Location = New System.Drawing.Point(12, 320)
        Me.BNAdd.Name = "BNAdd"
        Me.BNAdd.Text = "Add"
        Me.BNDel.Location = New System.Drawing.Point(100, 320)
        Me.BNDel.Name = "BNDel"
        Me.BNDel.Text = "Delete"
        Me.BNIns.Location = New System.Drawing.Point(396, 60)
        Me.BNIns.Name = "BNIns"
        Me.BNIns.Text = "<< Insert"
        Me.BNMove.Location = New System.Drawing.Point(396, 100)
        Me.BNMove.Name = "BNMove"
        Me.BNMove.Text = "Remove >>"
        Me.BNup.Location = New System.Drawing.Point(396, 160)
        Me.BNup.Name = "BNup"
        Me.BNup.Text = "Up"
        Me.BNdown.Location = New System.Drawing.Point(396, 200)
        Me.BNdown.Name = "BNdown"
        Me.BNdown.Text = "Down"
        Me.ClientSize = New System.Drawing.Size(678, 356)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.DGV, Me.DGVM, Me.DGVU, Me.BNAdd, Me.BNDel, Me.BNIns, Me.BNMove, Me.BNup, Me.BNdown})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "AFE5接收组"
        Me.Text = "Receive groups"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGV As DataGridView
    Friend WithEvents DGVM As DataGridView
    Friend WithEvents DGVU As DataGridView
    Friend WithEvents BNAdd As Button
    Friend WithEvents BNDel As Button
    Friend WithEvents BNIns As Button
    Friend WithEvents BNMove As Button
    Friend WithEvents BNup As Button
    Friend WithEvents BNdown As Button
End Class
