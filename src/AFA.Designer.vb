<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AFA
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
        Me.TT本机别名 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UP本机ID数字 = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CB头帧 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CB组呼保持时间 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CB个呼保持时间 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CB优先信道保持时间 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CB远程监听持续时间 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.UP遥毙解码源ID = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CBDTMFTone = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CBDTMFVolumn = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CBDTMFDT = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CBDTMFTT = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CBDTMFpertime = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TTDTMFcode = New System.Windows.Forms.TextBox()
        Me.CK遥晕激活解码 = New System.Windows.Forms.CheckBox()
        Me.CK呼叫提示解码 = New System.Windows.Forms.CheckBox()
        Me.CK远程监听解码 = New System.Windows.Forms.CheckBox()
        Me.CK对讲机检查解码 = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Text = "Radio alias"
        Me.TT本机别名.Location = New System.Drawing.Point(190, 12)
        Me.TT本机别名.Name = "TT本机别名"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Text = "Radio ID"
        Me.UP本机ID数字.Location = New System.Drawing.Point(190, 40)
        Me.UP本机ID数字.Name = "UP本机ID数字"
        Me.UP本机ID数字.Maximum = New Decimal(16776415)
        Me.UP本机ID数字.Minimum = New Decimal(1)
        Me.UP本机ID数字.Value = New Decimal(1)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Text = "Head frames"
        Me.CB头帧.Location = New System.Drawing.Point(190, 68)
        Me.CB头帧.Name = "CB头帧"
        Me.CB头帧.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB头帧.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Text = "Group call hold time"
        Me.CB组呼保持时间.Location = New System.Drawing.Point(190, 96)
        Me.CB组呼保持时间.Name = "CB组呼保持时间"
        Me.CB组呼保持时间.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB组呼保持时间.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "Off"})
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 127)
        Me.Label5.Text = "Private call hold time"
        Me.CB个呼保持时间.Location = New System.Drawing.Point(190, 124)
        Me.CB个呼保持时间.Name = "CB个呼保持时间"
        Me.CB个呼保持时间.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB个呼保持时间.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "Off"})
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 155)
        Me.Label6.Text = "Priority channel hold time"
        Me.CB优先信道保持时间.Location = New System.Drawing.Point(190, 152)
        Me.CB优先信道保持时间.Name = "CB优先信道保持时间"
        Me.CB优先信道保持时间.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB优先信道保持时间.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "Off"})
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 183)
        Me.Label7.Text = "Remote monitor time"
        Me.CB远程监听持续时间.Location = New System.Drawing.Point(190, 180)
        Me.CB远程监听持续时间.Name = "CB远程监听持续时间"
        Me.CB远程监听持续时间.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB远程监听持续时间.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 211)
        Me.Label8.Text = "Stun decode source ID"
        Me.UP遥毙解码源ID.Location = New System.Drawing.Point(190, 208)
        Me.UP遥毙解码源ID.Name = "UP遥毙解码源ID"
        Me.UP遥毙解码源ID.Maximum = New Decimal(16776415)
        Me.UP遥毙解码源ID.Minimum = New Decimal(1)
        Me.UP遥毙解码源ID.Value = New Decimal(1)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 239)
        Me.Label9.Text = "DTMF tone"
        Me.CBDTMFTone.Location = New System.Drawing.Point(190, 236)
        Me.CBDTMFTone.Name = "CBDTMFTone"
        Me.CBDTMFTone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBDTMFTone.Items.AddRange(New Object() {"Off", "On"})
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 267)
        Me.Label10.Text = "DTMF volume"
        Me.CBDTMFVolumn.Location = New System.Drawing.Point(190, 264)
        Me.CBDTMFVolumn.Name = "CBDTMFVolumn"
        Me.CBDTMFVolumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBDTMFVolumn.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 295)
        Me.Label11.Text = "DTMF digit time (ms)"
        Me.CBDTMFDT.Location = New System.Drawing.Point(190, 292)
        Me.CBDTMFDT.Name = "CBDTMFDT"
        Me.CBDTMFDT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBDTMFDT.Items.AddRange(New Object() {"20", "40", "60", "80", "100", "120", "140", "160", "180", "200", "220", "240", "260", "280", "300"})
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 323)
        Me.Label12.Text = "DTMF interval (ms)"
        Me.CBDTMFTT.Location = New System.Drawing.Point(190, 320)
        Me.CBDTMFTT.Name = "CBDTMFTT"
        Me.CBDTMFTT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBDTMFTT.Items.AddRange(New Object() {"20", "40", "60", "80", "100", "120", "140", "160", "180", "200", "220", "240", "260", "280", "300"})
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 351)
        Me.Label13.Text = "DTMF first digit time (ms)"
        Me.CBDTMFpertime.Location = New System.Drawing.Point(190, 348)
        Me.CBDTMFpertime.Name = "CBDTMFpertime"
        Me.CBDTMFpertime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBDTMFpertime.Items.AddRange(New Object() {"20", "40", "60", "80", "100", "120", "140", "160", "180", "200", "220", "240", "260", "280", "300"})
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 379)
        Me.Label14.Text = "DTMF code"
        Me.TTDTMFcode.Location = New System.Drawing.Point(190, 376)
        Me.TTDTMFcode.Name = "TTDTMFcode"
        Me.CK遥晕激活解码.AutoSize = True
        Me.CK遥晕激活解码.Location = New System.Drawing.Point(12, 404)
        Me.CK遥晕激活解码.Name = "CK遥晕激活解码"
        Me.CK遥晕激活解码.Text = "Stun activation decode"
        Me.CK呼叫提示解码.AutoSize = True
        Me.CK呼叫提示解码.Location = New System.Drawing.Point(12, 428)
        Me.CK呼叫提示解码.Name = "CK呼叫提示解码"
        Me.CK呼叫提示解码.Text = "Call alert decode"
        Me.CK远程监听解码.AutoSize = True
        Me.CK远程监听解码.Location = New System.Drawing.Point(12, 452)
        Me.CK远程监听解码.Name = "CK远程监听解码"
        Me.CK远程监听解码.Text = "Remote monitor decode"
        Me.CK对讲机检查解码.AutoSize = True
        Me.CK对讲机检查解码.Location = New System.Drawing.Point(12, 476)
        Me.CK对讲机检查解码.Name = "CK对讲机检查解码"
        Me.CK对讲机检查解码.Text = "Radio check decode"
        Me.ClientSize = New System.Drawing.Size(330, 508)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.TT本机别名, Me.Label2, Me.UP本机ID数字, Me.Label3, Me.CB头帧, Me.Label4, Me.CB组呼保持时间, Me.Label5, Me.CB个呼保持时间, Me.Label6, Me.CB优先信道保持时间, Me.Label7, Me.CB远程监听持续时间, Me.Label8, Me.UP遥毙解码源ID, Me.Label9, Me.CBDTMFTone, Me.Label10, Me.CBDTMFVolumn, Me.Label11, Me.CBDTMFDT, Me.Label12, Me.CBDTMFTT, Me.Label13, Me.CBDTMFpertime, Me.Label14, Me.TTDTMFcode, Me.CK遥晕激活解码, Me.CK呼叫提示解码, Me.CK远程监听解码, Me.CK对讲机检查解码})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "AFA"
        Me.Text = "Basic settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents TT本机别名 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents UP本机ID数字 As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents CB头帧 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents CB组呼保持时间 As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents CB个呼保持时间 As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents CB优先信道保持时间 As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents CB远程监听持续时间 As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents UP遥毙解码源ID As NumericUpDown
    Friend WithEvents Label9 As Label
    Friend WithEvents CBDTMFTone As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents CBDTMFVolumn As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents CBDTMFDT As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents CBDTMFTT As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents CBDTMFpertime As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents TTDTMFcode As TextBox
    Friend WithEvents CK遥晕激活解码 As CheckBox
    Friend WithEvents CK呼叫提示解码 As CheckBox
    Friend WithEvents CK远程监听解码 As CheckBox
    Friend WithEvents CK对讲机检查解码 As CheckBox
End Class
