<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Afbmp
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Afbmp))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PG = New System.Windows.Forms.ProgressBar()
        Me.BNopen = New System.Windows.Forms.Button()
        Me.BNupload = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(24, 47)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(192, 156)
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'PG
        '
        Me.PG.Location = New System.Drawing.Point(24, 13)
        Me.PG.Margin = New System.Windows.Forms.Padding(4)
        Me.PG.MarqueeAnimationSpeed = 5000
        Me.PG.Maximum = 36135
        Me.PG.Name = "PG"
        Me.PG.Size = New System.Drawing.Size(350, 27)
        Me.PG.Step = 1
        Me.PG.TabIndex = 36
        '
        'BNopen
        '
        Me.BNopen.Location = New System.Drawing.Point(240, 84)
        Me.BNopen.Name = "BNopen"
        Me.BNopen.Size = New System.Drawing.Size(65, 24)
        Me.BNopen.TabIndex = 37
        Me.BNopen.Text = "Open"
        Me.BNopen.UseVisualStyleBackColor = True
        '
        'BNupload
        '
        Me.BNupload.Location = New System.Drawing.Point(240, 126)
        Me.BNupload.Name = "BNupload"
        Me.BNupload.Size = New System.Drawing.Size(65, 24)
        Me.BNupload.TabIndex = 38
        Me.BNupload.Text = "Button2"
        Me.BNupload.UseVisualStyleBackColor = True
        '
        'Afbmp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 228)
        Me.Controls.Add(Me.BNupload)
        Me.Controls.Add(Me.BNopen)
        Me.Controls.Add(Me.PG)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Afbmp"
        Me.Text = "Afbmp"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PG As ProgressBar
    Friend WithEvents BNopen As Button
    Friend WithEvents BNupload As Button
End Class
