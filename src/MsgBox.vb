Public Class MsgBox
    ''' <summary>
    ''' Shows text in a modal window titled title, n pixels right of the main window's left edge.
    ''' </summary>
    Public Sub FormMsgBox(title As String, n As Integer, text As String)
        Me.Text = title
        LBmsg.Text = text
        Location = New Point(AF.Location.X + n, AF.Location.Y + 102)
        ShowDialog()
    End Sub
End Class
