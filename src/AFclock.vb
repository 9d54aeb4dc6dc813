''' <summary>
''' Sends the PC clock to the device over the serial port, tries the write up to three times, and
''' reports the result through MsgBox.FormMsgBox.
''' </summary>
Module AFclock
    Public Sub Clock同步()
        Dim tt As String
        Dim J As Integer
        Try
            AF.SerialPort1.Open()
            Runcode = True

        Catch ex As Exception
            Runcode = False
        End Try
        ' If the port can't be opened, the sub returns at once without clearing Writemode or
        ' calling ComCloseD.
        If Runcode = False Then
            MsgBox.FormMsgBox(LangStr(500), 213, LangStr(508) + " " + ComportINI)
            Exit Sub
        End If

        tt = "5F 5F 4E 01 00 26 00 32 02 00 09 00 42 01"
        ' The frame carries the PC's date and time: year (low byte first), month, day, hour, minute, second.
        Dim T As Date = Now
        WWT1 = New Byte() {T.Year And &HFF, T.Year >> 8, T.Month, T.Day, T.Hour, T.Minute, T.Second}
        ' An exception thrown by the send counts as a failed attempt.
        For J = 1 To 3
            Try
                Runcode = SC1.SendW(WWT1, &H64, &H12C, 340, tt, "ID 写时钟", True, 1000)
            Catch ex As Exception
                Runcode = False
            End Try
            If Runcode Then Exit For
        Next
        If Runcode = True Then
            DSTFF(TVDebug, True, "时钟已更新", 0)
            MsgBox.FormMsgBox(LangStr(500), 213, LangStr(520))
        Else
            MsgBox.FormMsgBox(LangStr(500), 213, LangStr(508) + " " + ComportINI)
        End If

        Writemode = False
        ComCloseD(True)

    End Sub
End Module
