''' <summary>
''' Fills the AFA form from the WW01 and WW03 byte buffers, and writes some clamped or defaulted
''' WW03 values back so the buffer matches what is shown. Multi-byte IDs are stored with each byte's
''' hex digits read as decimal digits, highest byte first, and the two 本机IDset routines encode the
''' local ID that way. Forminit stays True while controls are filled and is set False on exit, and
''' AFAsetup returns whatever Runcode already holds.
''' </summary>
Module AFA_Setup
    Public Function AFAsetup() As Boolean

        Dim TT As String
        Dim ID As Long
        Dim IdNum As Integer
        Dim dd As Byte
        Dim GG As Boolean

        With AFA
            Forminit = True
            .TT本机别名.Text = ZZ_name.DDtoUniName(WW01, 16, RadioAliasLength)

            ' Hex text of bytes 19 down to 16 is parsed with Val as a decimal number, which undoes
            ' the 本机IDset encoding; the result is then clamped to 1..16776415.
            TT = HEXss(WW03(19)) + HEXss(WW03(18)) + HEXss(WW03(17)) + HEXss(WW03(16))
            IdNum = Val(TT)
            If IdNum < 1 Then IdNum = 1   '2018 - 08 - 11 Id - 992 为对讲机检查 保留  
            If IdNum > 16776415 Then IdNum = 16776415
            ID本机 = IdNum
            .UP本机ID数字.Value = IdNum
            AF写频.UP本机ID数字.Value = IdNum

            ' Combos whose allowed range starts at 1 are indexed with the value minus 1, and
            ' ranges starting at 0 use the value directly.
            dd = DCheck(WW03, 35, 1, 10, 3)
            .CB头帧.SelectedIndex = dd - 1
            dd = DCheck(WW03, 37, 0, 14, 1)   '组呼保持时间  14关闭
            .CB组呼保持时间.SelectedIndex = dd

            dd = DCheck(WW03, 38, 0, 14, 1)   '个呼保持时间  14关闭
            .CB个呼保持时间.SelectedIndex = dd

            dd = DCheck(WW03, 43, 0, 14, 1)   '优先信道保持时间  14关闭
            .CB优先信道保持时间.SelectedIndex = dd

            dd = DCheck(WW03, 41, 1, 12, 1)   '远程监听持续时间  1-12
            .CB远程监听持续时间.SelectedIndex = dd - 1

            TT = HEXss(WW03(47)) + HEXss(WW03(46)) + HEXss(WW03(45)) + HEXss(WW03(44))
            IdNum = Val(TT)
            If IdNum < 1 Then IdNum = 1
            If IdNum > 16776415 Then IdNum = 16776415
            .UP遥毙解码源ID.Value = IdNum
            ' Byte 40 is a set of bits: masks 4, 1, 8 and 2 each drive one decode checkbox.
            dd = WW03(40)
            .CK遥晕激活解码.Checked = VBL(dd And 4)
            .CK呼叫提示解码.Checked = VBL(dd And 1)
            .CK远程监听解码.Checked = VBL(dd And 8)
            .CK对讲机检查解码.Checked = VBL(dd And 2)

            Forminit = True
            dd = WW03(21)
            If dd > 1 Then dd = 0
            .CBDTMFTone.SelectedIndex = dd

            dd = WW03(22)
            If dd > 15 Then dd = 15
            .CBDTMFVolumn.SelectedIndex = dd

            ' Each DTMF timing is a little-endian 16-bit value, clamped to 20..300 and rounded
            ' down to a multiple of 20, then written back; the index is steps minus 1, so 95
            ' becomes 80 and index 3.
            IdNum = WW03(23) + WW03(24) * &H100
            If IdNum < 20 Then IdNum = 20
            If IdNum > 300 Then IdNum = 300
            dd = IdNum \ 20
            IntToD(WW03, 23, dd * 20)
            .CBDTMFDT.SelectedIndex = dd - 1

            IdNum = WW03(25) + WW03(26) * &H100
            If IdNum < 20 Then IdNum = 20
            If IdNum > 300 Then IdNum = 300
            dd = IdNum \ 20
            IntToD(WW03, 25, dd * 20)
            .CBDTMFTT.SelectedIndex = dd - 1

            IdNum = WW03(27) + WW03(28) * &H100
            If IdNum < 20 Then IdNum = 20
            If IdNum > 300 Then IdNum = 300
            dd = IdNum \ 20
            IntToD(WW03, 27, dd * 20)
            .CBDTMFpertime.SelectedIndex = dd - 1


            ID = 1234   'wr noconfirm 05 00 00 00 00 
            Try
                GG = False

                ' Any F digit is removed before parsing. If nothing is left, or the conversion
                ' throws, the code falls back to 1234 and rewrites bytes 32 to 29 so the buffer
                ' matches the displayed code.
                TT = HEXss(WW03(32)) + HEXss(WW03(31)) + HEXss(WW03(30)) + HEXss(WW03(29))
                TT = Replace(TT, "F", "", 1, -1, CompareMethod.Binary)

                If TT <> "" Then ID = Val(TT) Else GG = True

            Catch

                GG = True

            End Try

            If GG Then

                ID = 1234
                WW03(32) = &H12
                WW03(31) = &H34
                WW03(30) = &HFF
                WW03(29) = &HFF

            End If
            .TTDTMFcode.Text = ID.ToString

        End With
        Forminit = False
        Return Runcode


    End Function
    ''' <summary>
    ''' Splits V into decimal pairs, each stored as the byte whose hex digits spell that pair, so
    ''' 16776415 becomes 16, 77, 64, 15, stored as &amp;H16, &amp;H77, &amp;H64, &amp;H15 in bytes
    ''' 19 to 16.
    ''' </summary>
    Public Sub 本机IDset1(V As Integer)
        '本机

        Try
            Dim A, B, c, D As Integer
            A = V \ 1000000
            B = V Mod 1000000
            c = B \ 10000
            B = B Mod 10000
            D = B \ 100
            B = B Mod 100
            WW03(19) = Val("&H" + CStr(A))
            WW03(18) = Val("&H" + CStr(c))
            WW03(17) = Val("&H" + CStr(D))
            WW03(16) = Val("&H" + CStr(B))

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Uses the same encoding as 本机IDset1, but takes the value from a NumericUpDown.
    ''' </summary>
    Public Sub 本机IDset(UPV As NumericUpDown)
        '本机
        Try
            Dim V As Integer = UPV.Value
            Dim A, B, c, D As Integer

            A = V \ 1000000
            B = V Mod 1000000
            c = B \ 10000
            B = B Mod 10000
            D = B \ 100
            B = B Mod 100

            WW03(19) = Val("&H" + CStr(A))
            WW03(18) = Val("&H" + CStr(c))
            WW03(17) = Val("&H" + CStr(D))
            WW03(16) = Val("&H" + CStr(B))

        Catch ex As Exception

        End Try

    End Sub

End Module
