''' <summary>
''' UI tests that run inside Run, click menu items and buttons on the F forms, and then check grid
''' cells through Cells and the basic-settings bytes in WW03. The grid tests expect the starting
''' data of a new radio: three receive groups, contacts 1 to 4 and two keys.
''' </summary>
Public Class PageTests
    <Fact>
    Sub MenuOpensEachPage()
        Run(Sub()
                ' Only the menu items that open a page are clicked; the clock, upload and convert
                ' items talk to the radio or to files.
                For Each M In {F.AF.MNAFA, F.AF.MN写频, F.AF.MNE5, F.AF.MN6, F.AF.MNE7, F.AF.MNbmp}
                    M.PerformClick()
                Next
                For Each W As Form In {F.AFA, F.AF写频, F.AFE5接收组, F.AF6数字信道1, F.AFE7加密, F.Afbmp}
                    ' W.Name labels the assertion, so a failure names the form that stayed hidden.
                    Assert.True(W.Visible, W.Name)
                Next
            End Sub)
    End Sub

    <Fact>
    Sub SettingsFileSetsPortLanguageAndDefaults()
        Dim Path = IO.Path.Combine(Application.StartupPath, "Valredex.ini")
        ' The existing settings file is kept so that Finally can restore it.
        Dim Old = If(IO.File.Exists(Path), IO.File.ReadAllText(Path), Nothing)
        Try
            ' The "[Valredex]" line has no "=" and is skipped. Key names match case-insensitively,
            ' and there is no Debug key.
            IO.File.WriteAllText(Path, "[Valredex]" + vbLf + "Comport=/dev/ttyUSB7" + vbLf + "Lang=1" + vbLf)
            ' Cleared first, so the assertion shows that a missing key leaves the value as it was.
            TVDebug = False
            INIread()
            Assert.Equal("/dev/ttyUSB7", ComportINI)
            Assert.Equal(1, LangCode)
            Assert.False(TVDebug)
        Finally
            If Old Is Nothing Then IO.File.Delete(Path) Else IO.File.WriteAllText(Path, Old)
        End Try
    End Sub

    <Fact>
    Sub BasicSettingsPageShowsAndStoresTheID()
        Run(Sub()
                Array.Clear(WW03, 0, WW03.Length)
                ' The alias goes into WW01 as UTF-16 and not into WW03.
                Text.Encoding.Unicode.GetBytes("Base7").CopyTo(WW01, 16)
                ' The ID is packed decimal digits with the low pair first: 67 45 23 01 reads as
                ' 01234567, which is 1234567.
                WW03(16) = &H67 : WW03(17) = &H45 : WW03(18) = &H23 : WW03(19) = &H1
                ' 130 is out of range: the page is expected to store 120 back and select entry 5.
                WW03(23) = 130
                ' The code bytes 34 12 read as "1234", and the page keeps the leading FF FF.
                WW03(29) = &HFF : WW03(30) = &HFF : WW03(31) = &H34 : WW03(32) = &H12
                WW03(35) = 200
                F.AF.MNAFA.PerformClick()
                With F.AFA
                    Assert.Equal("Base7", .TT本机别名.Text)
                    Assert.Equal(1234567D, .UP本机ID数字.Value)
                    Assert.Equal(1234567D, F.AF写频.UP本机ID数字.Value)
                    Assert.Equal(5, .CBDTMFDT.SelectedIndex)
                    Assert.Equal(120, WW03(23))
                    Assert.Equal("1234", .TTDTMFcode.Text)
                    Assert.Equal(2, .CB头帧.SelectedIndex)
                    Assert.Equal(3, WW03(35))
                    ' Setting the value while the page is visible fires ValueChanged, which writes
                    ' 7654321 back as 21 43 65 07.
                    .UP本机ID数字.Value = 7654321
                    Assert.Equal({&H21, &H43, &H65, &H7}, WW03.Skip(16).Take(4).ToArray())
                End With
                F.AF.MN写频.PerformClick()
                ' The write page's own handler writes the ID in the same packed form: 1020304
                ' becomes 04 03 02 01.
                F.AF写频.UP本机ID数字.Value = 1020304
                Assert.Equal({&H4, &H3, &H2, &H1}, WW03.Skip(16).Take(4).ToArray())
            End Sub)
    End Sub

    <Fact>
    Sub BasicSettingsClampRoundAndPad()
        Run(Sub()
                Array.Clear(WW03, 0, WW03.Length)
                For m = 29 To 32
                    ' An all-FF code is expected to turn into the default "1234", written back as
                    ' FF FF 34 12.
                    WW03(m) = &HFF
                Next
                ' IntToD stores 400 as 90 01 in bytes 25 and 26.
                IntToD(WW03, 25, 400)
                WW03(27) = 39
                WW03(37) = 15 : WW03(21) = 2 : WW03(22) = 16
                ' Called directly, without showing the page, so no ValueChanged writes take place.
                AFAsetup()
                With F.AFA
                    Assert.Equal(1D, .UP本机ID数字.Value)
                    Assert.Equal(14, .CBDTMFTT.SelectedIndex)
                    Assert.Equal(0, .CBDTMFpertime.SelectedIndex)
                    ' An out-of-range byte is replaced and written back: 39 becomes 20.
                    Assert.Equal(20, WW03(27))
                    Assert.Equal(1, .CB组呼保持时间.SelectedIndex)
                    Assert.Equal(0, .CBDTMFTone.SelectedIndex)
                    Assert.Equal(15, .CBDTMFVolumn.SelectedIndex)
                    Assert.Equal("1234", .TTDTMFcode.Text)
                    Assert.Equal({&HFF, &HFF, &H34, &H12}, WW03.Skip(29).Take(4).ToArray())
                End With
            End Sub)
    End Sub

    Private Function Cells(G As DataGridView, Col As Integer) As String()
        ' CStr turns an empty cell into an empty string.
        Return G.Rows.Cast(Of DataGridViewRow).Select(Function(R) CStr(R.Cells(Col).Value)).ToArray()
    End Function

    <Fact>
    Sub ReceiveGroupPageShowsMembersAndUnusedContacts()
        Run(Sub()
                F.AF.MNE5.PerformClick()
                With F.AFE5接收组
                    Assert.Equal({"RxGroup1", "RxGroup2", "RxGroup3"}, Cells(.DGV, 1))
                    ' This fires the selection handler, which sets E5DGV to 2 and shows group 3.
                    ' Its members are contacts 1 and 3, and contact 2 is the only one offered as
                    ' unused; contact 4 has type 0.
                    .DGV.CurrentCell = .DGV.Rows(2).Cells(0)
                    Assert.Equal({"Contact1", "Contact3"}, Cells(.DGVM, 1))
                    Assert.Equal({"Contact2"}, Cells(.DGVU, 0))
                End With
            End Sub)
    End Sub

    <Fact>
    Sub DeletingAGroupRenumbersTheChannels()
        Run(Sub()
                ' English, so a channel without a group reads "None".
                LangCode = 1
                F.AF.MNE5.PerformClick()
                With F.AFE5接收组
                    .DGV.CurrentCell = .DGV.Rows(1).Cells(0)
                    .BNDel.PerformClick()
                    Assert.Equal({"RxGroup1", "RxGroup3"}, Cells(.DGV, 1))
                    Assert.Equal({"1", "2"}, Cells(.DGV, 0))
                End With
                F.AF.MN6.PerformClick()
                Assert.Equal({"RxGroup1", "None", "RxGroup3"}, Cells(F.AF6数字信道1.DGV1, 8))
                ' Channel 2 used group 2 and now holds 0. Channel 3 follows group 3 down to number
                ' 2.
                Assert.Equal({1, 0, 2}, {1, 2, 3}.Select(Function(k) DDint(CH, CHDI(k), 50)).ToArray())
            End Sub)
    End Sub

    <Fact>
    Sub GroupButtonsFollowTheLimits()
        Run(Sub()
                F.AF.MNE5.PerformClick()
                With F.AFE5接收组
                    ' Both deletes take row 0, leaving one of the three groups, and the delete
                    ' button is then disabled.
                    .BNDel.PerformClick()
                    .BNDel.PerformClick()
                    Assert.Equal(1, .DGV.Rows.Count)
                    Assert.False(.BNDel.Enabled)
                    For m = 1 To 31
                        ' 1 + 31 groups fill all 32 slots of E5z.
                        .BNAdd.PerformClick()
                    Next
                    Assert.Equal(32, .DGV.Rows.Count)
                    Assert.False(.BNAdd.Enabled)
                    ' A click on a disabled button does nothing, so E5num stays at 32.
                    .BNAdd.PerformClick()
                    Assert.Equal(32, E5num)
                End With
            End Sub)
    End Sub

    <Fact>
    Sub MemberButtonsInsertMoveAndSwap()
        Run(Sub()
                F.AF.MNE5.PerformClick()
                With F.AFE5接收组
                    .DGV.CurrentCell = .DGV.Rows(2).Cells(0)
                    ' Group 3 is shown; Ins appends the selected unused contact, contact 2, as the
                    ' last member.
                    .BNIns.PerformClick()
                    Assert.Equal({"Contact1", "Contact3", "Contact2"}, Cells(.DGVM, 1))
                    ' No unused contact is left, and the new member is in the last row, so Ins and
                    ' down are disabled.
                    Assert.False(.BNIns.Enabled)
                    Assert.False(.BNdown.Enabled)
                    .BNup.PerformClick()
                    Assert.Equal({"Contact1", "Contact2", "Contact3"}, Cells(.DGVM, 1))
                    .DGVM.CurrentCell = .DGVM.Rows(0).Cells(0)
                    Assert.False(.BNup.Enabled)
                    ' Row 0 swaps with row 1 and the selection follows to row 1, which is
                    ' Contact1, so Move then removes it.
                    .BNdown.PerformClick()
                    Assert.Equal({"Contact2", "Contact1", "Contact3"}, Cells(.DGVM, 1))
                    .BNMove.PerformClick()
                    Assert.Equal({"Contact2", "Contact3"}, Cells(.DGVM, 1))
                    Assert.Equal({"Contact1"}, Cells(.DGVU, 0))
                End With
            End Sub)
    End Sub

    <Fact>
    Sub KeyPageListsAddsAndDisables()
        Run(Sub()
                F.AF.MNE7.PerformClick()
                With F.AFE7加密
                    Assert.Equal({"Key1", "Key2"}, Cells(.DGV, 1))
                    ' Types 1 and 2 of the starting keys are shown in column 3 as ARC4 and AES128.
                    Assert.Equal({"ARC4", "AES128"}, Cells(.DGV, 3))
                    .BNAdd.PerformClick()
                    Assert.Equal({"Key1", "Key2", "Key3"}, Cells(.DGV, 1))
                    ' Unchecking fires CheckedChanged, which disables the key page and the channel
                    ' page's encryption box.
                    .CK语音加密.Checked = False
                    Assert.False(.DGV.Enabled Or .BNAdd.Enabled Or .BNDel.Enabled Or F.AF6数字信道1.CK加密.Enabled)
                End With
            End Sub)
    End Sub

    <Fact>
    Sub DeletedKeyTakesItsTypeAndEditsAreKept()
        Run(Sub()
                F.AF.MNE7.PerformClick()
                With F.AFE7加密
                    .DGV.CurrentCell = .DGV.Rows(0).Cells(1)
                    ' Deleting row 0 leaves Key2 with its own type, which was shifted into slot 1.
                    .BNDel.PerformClick()
                    Assert.Equal({"Key2"}, Cells(.DGV, 1))
                    Assert.Equal({"AES128"}, Cells(.DGV, 3))
                    .DGV.Item(1, 0).Value = "Alpha"
                    ' Copies the edited grid into the key lists, so reopening the page shows
                    ' "Alpha".
                    AFE7列表更新()
                    F.AF.MNE7.PerformClick()
                    Assert.Equal({"Alpha"}, Cells(.DGV, 1))
                    Assert.Equal(1, E7num)
                End With
            End Sub)
    End Sub
End Class
