''' <summary>
''' The program's texts in Chinese (LangCode 0) and English (LangCode 1).
''' </summary>
Module D_Lang
    Public Function LangStr(n As Integer) As String
        ' Only LangCode 1 selects English; any other value gives the Chinese text.
        Dim E As Boolean = (LangCode = 1)
        Select Case n
            Case 500
                ' The same in both languages.
                Return "Valredex"
            Case 508
                Return If(E, "Cannot open the port", "串口打开失败")
            Case 520
                Return If(E, "The radio's clock is updated.", "时钟已更新")
            Case 529
                Return If(E, " does not answer.", " 无应答")
            Case 558
                Return If(E, "Upload succeeded.", "上传成功")
            Case 559
                Return If(E, "Upload failed.", "上传失败")
            Case 1900
                Return If(E, "None", "无")
        End Select
        ' A number not listed here gives an empty string.
        Return ""
    End Function
    Public Sub AFbmp_Lang()
        With Afbmp
            ' As in LangStr, only 1 means English.
            If LangCode = 1 Then
                .Text = "Boot picture"
                .BNopen.Text = "Open"
                .BNupload.Text = "Upload"
            Else
                .Text = "开机图片"
                .BNopen.Text = "打开"
                .BNupload.Text = "上传"
            End If
        End With
    End Sub
End Module
