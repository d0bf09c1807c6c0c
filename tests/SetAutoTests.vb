' The set dialog: fmSetAuto composes an S1/SN/MM set added to fmAP403's list.
Public Class SetAutoTests
    ' 套餐A: levels LV1 (at most 2), LV2 ("=": exactly 1), LV3 a single item, added at once.
    Private Const SetA As String = "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, ItemType, CtrlFlag, Remark, KPType, Price1) VALUES " &
        "(1, 1, '套餐A', 'S1', '2/=1', '', '', 100), (2101, 1, '雞排', '', 'LV1', '套餐A', 'K1', 0), (2101, 2, '豬排', '', 'LV1', '套餐A', 'K1', 0), " &
        "(2101, 1, '紅茶', '', 'LV2', '套餐A', '', 0), (2101, 2, '綠茶', '', 'LV2', '套餐A', '', 5), (2101, 1, '例湯', 'A1', 'LV3', '套餐A', '', 0)"

    ' A tap (Click) or double-tap (DoubleClick) on a quantity box.
    Private Sub Tap(ByVal c As Control, Optional ByVal psEvent As String = "OnClick")
        ' PerformClick exists only on buttons, so the protected OnClick or OnDoubleClick declared
        ' on Control is found by reflection and invoked, raising the same event a tap would. A
        ' psEvent that names no such method leaves GetMethod returning Nothing, and the Invoke
        ' call then fails.
        GetType(Control).GetMethod(psEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Function Start(ByVal psCustApp As String, ByVal ParamArray psSQL() As String) As fmAP403
        ' Category 1 comes first so set items with TypeNo 1 show on the item panel; the test's own
        ' rows follow it.
        TestApp.Reset({"INSERT INTO MENUTYPE (TypeNo, TypeName) VALUES (1, '套餐')"}.Concat(psSQL).ToArray())
        Return TestApp.StartMain(psCustApp)
    End Function

    ' fmAP403's list: name, quantity and amount of each line.
    Private Function Lines(ByVal f As fmAP403) As String
        ' Row 0 is the header; each line gives name, quantity and amount separated by spaces, and
        ' lines are joined by '|', for example '套餐A 1 100|雞排 2 0'.
        Return String.Join("|", Enumerable.Range(1, f.fgTmp.Rows - 1).Select(Function(r) f.fgTmp(r, 1) & " " & f.fgTmp(r, 3) & " " & f.fgTmp(r, 4)))
    End Function

    ''' <summary>
    ''' Walks 套餐A level by level: two taps on 雞排 fill LV1 and the dialog moves to LV2 by itself, OK
    ''' there is refused, and 綠茶 completes the set, after which 雞排's note and the line colours are
    ''' checked.
    ''' </summary>
    <Fact>
    Public Sub SetLevelsPickNotesAndWriteSubLines()
        ' The two MENUNOTE rows whose Remark is 雞排 are what fmItemNote offers as check boxes for
        ' 雞排; only 加辣 is checked.
        Dim f = Start("", SetA, "INSERT INTO MENUNOTE (TypeNo, ListNo, ItemNote, Remark) VALUES (1001, 1, '加辣', '雞排'), (1001, 2, '加蛋$10', '雞排')")
        Dim vSeen As String = "", vMsg As String = ""
        Try
            ' Drive handlers run while the set is being composed, so vSeen is built inside them
            ' and only checked after the press returns.
            TestApp.Drive(Of fmSetAuto)(Sub(d)
                                            ' Only two LV1 items exist, so the third slot is
                                            ' hidden; fgS2Item row 1 already holds 例湯 before any
                                            ' tap.
                                            vSeen = d.cmdItem01.Text & "," & d.cmdItem02.Text & "," & d.cmdItem03.Visible & "," & d.fgS2Item(1, 1)
                                            d.cmdItem01.PerformClick()
                                            d.cmdItem01.PerformClick()
                                            ' After the second 雞排, LV1 holds its 2, so slot 1 now
                                            ' shows LV2's first item, 紅茶.
                                            vSeen &= "|" & d.cmdItem01.Text
                                            ' LV2 still needs exactly one, so OK shows 數量不足 and
                                            ' the dialog stays visible.
                                            d.cmdOK.PerformClick()
                                            vSeen &= "|" & d.Visible
                                            ' 綠茶 fills LV2, which completes the set.
                                            d.cmdItem02.PerformClick()
                                        End Sub)
            TestApp.Drive(Of fmItemNote)(Sub(n)
                                             n.plItem.Controls.OfType(Of CheckBox)().First(Function(c) c.Text = "加辣").Checked = True
                                             n.cmdOK.PerformClick()
                                         End Sub)
            DialogAnswer.Answer(Of frmMsg)(Sub(m)
                                               vMsg = m.lblMsg.Text
                                               m.cmdOK.PerformClick()
                                           End Sub)
            TestApp.Press(f.pnlMenuItem, "套餐A")
            Assert.True(f.Enabled)
            Assert.Equal("雞排,豬排,False,例湯|紅茶|True", vSeen)
            Assert.Equal("數量不足", vMsg)
            ' Sub-lines follow the set line: 雞排 at 2, 綠茶 with its Price1 of 5 as amount, and 例湯
            ' last; the set keeps its 100.
            Assert.Equal("套餐A 1 100|雞排 2 0|綠茶 1 5|例湯 1 0", Lines(f))
            Assert.Equal("加辣", f.fgTmp(2, 10))
            ' The tapped sub-lines are expected blue, and 例湯, added without a tap, red and
            ' right-aligned.
            Assert.Equal({Color.Blue, Color.Blue, Color.Red}, {2, 3, 4}.Select(Function(r) CType(f.fgTmp.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpForeColor, r, 1), Color)))
            Assert.Equal(CInt(C1.Win.C1FlexGrid.TextAlignEnum.RightCenter), CInt(f.fgTmp.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, 4, 1)))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 套餐B's flag =1/2 asks for exactly one of LV1 and at most two of LV2's 31 items, which take
    ''' two pages.
    ''' </summary>
    <Fact>
    Public Sub NextPrevPagesAndLevelRules()
        Dim f = Start("", "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, CtrlFlag, Remark, ItemType) VALUES (1, 1, '套餐B', '=1/2', '', 'S1'), " &
                      "(2101, 1, '漢堡', 'LV1', '套餐B', ''), (2101, 2, '熱狗', 'LV1', '套餐B', '')",
                      "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, CtrlFlag, Remark) SELECT 2101, g, 'S' || g, 'LV2', '套餐B' FROM generate_series(1, 31) g")
        Dim vSeen As String = "", vMsg As String = ""
        Try
            TestApp.Drive(Of fmSetAuto)(Sub(d)
                                            ' Next with nothing picked on LV1 is refused with
                                            ' 數量不足, the first message.
                                            d.cmdNext.PerformClick()
                                            ' 漢堡 meets LV1's exactly-one rule and the dialog moves
                                            ' to LV2: slot 1 shows S1, page-down shows because of
                                            ' item 31, and next is hidden on the last level.
                                            d.cmdItem01.PerformClick()
                                            vSeen = d.cmdItem01.Text & "," & d.cmdPageDown.Visible & "," & d.cmdPageUP.Visible & "," & d.cmdNext.Visible
                                            ' Back on LV1, 漢堡 still shows its 1, and prev is
                                            ' hidden on the first level.
                                            d.cmdPrev.PerformClick()
                                            vSeen &= "|" & d.cmdItem01.Text & "," & d.txtQty01.Text & "," & d.cmdPrev.Visible
                                            ' A second LV1 item would exceed exactly one, so 熱狗 is
                                            ' refused with 輸入數量超過限制 and its box stays empty.
                                            d.cmdItem02.PerformClick()
                                            vSeen &= "," & d.txtQty02.Text
                                            d.cmdNext.PerformClick()
                                            ' Page 2 of LV2 holds only S31, so slot 2 is hidden
                                            ' and page-up shows.
                                            d.cmdPageDown.PerformClick()
                                            vSeen &= "|" & d.cmdItem01.Text & "," & d.cmdItem02.Visible & "," & d.cmdPageUP.Visible
                                            d.cmdItem01.PerformClick()
                                            d.cmdPageUP.PerformClick()
                                            vSeen &= "|" & d.cmdItem01.Text
                                            ' S31 then S1 make LV2's two and complete the set; the
                                            ' list puts S1 before S31, not in tap order.
                                            d.cmdItem01.PerformClick()
                                        End Sub)
            DialogAnswer.Answer(Of frmMsg)(Sub(m)
                                               vMsg = m.lblMsg.Text
                                               m.cmdOK.PerformClick()
                                           End Sub)
            DialogAnswer.Answer(Of frmMsg)(Sub(m)
                                               vMsg &= "," & m.lblMsg.Text
                                               m.cmdOK.PerformClick()
                                           End Sub)
            TestApp.Press(f.pnlMenuItem, "套餐B")
            ' The second message ends in a CR LF.
            Assert.Equal("數量不足,輸入數量超過限制" & vbCrLf, vMsg)
            Assert.Equal("S1,True,False,False|漢堡,1,False,|S31,False,True|S1", vSeen)
            Assert.Equal("套餐B 1 0|漢堡 1 0|S1 1 0|S31 1 0", Lines(f))
        Finally
            f.Close()
        End Try
    End Sub
    ' 數量 on a later level goes back to the first level, its step buttons as the set opened.
    <Fact>
    Public Sub SetQuantityAndQuantityBoxes()
        ' Here the set quantity becomes 2 partway through, which doubles each level's count: LV1
        ' then takes up to 4 and LV2 exactly 2.
        Dim f = Start("", SetA)
        Dim vSeen As String = ""
        Try
            TestApp.Drive(Of fmSetAuto)(Sub(d)
                                            d.cmdItem01.PerformClick()
                                            d.cmdNext.PerformClick()
                                            ' 數量 takes 2 from the first number pad answer; the 雞排
                                            ' pick is dropped and the dialog is back on LV1, with
                                            ' only 例湯 in the sub-line grid, its column 7 now 2.
                                            d.cmdQty.PerformClick()
                                            vSeen = d.txtSetQty.Text & "," & d.txtQty01.Text & "," & d.fgS2Item.Rows & "," & d.fgS2Item(1, 7) & "," & d.cmdPrev.Visible & "," & d.cmdNext.Visible
                                            ' The double-tap keys 3 on 豬排's box through the second
                                            ' number pad answer, and the single tap then leaves it
                                            ' at 2, the quantity 豬排 ends with.
                                            Tap(d.txtQty02, "OnDoubleClick")
                                            Tap(d.txtQty02)
                                            vSeen &= "|" & d.txtQty02.Text
                                            ' Two 雞排 taps bring LV1 to 2 + 2 = 4, its limit at set
                                            ' quantity 2, so the dialog moves to LV2 and slot 1
                                            ' shows 紅茶.
                                            d.cmdItem01.PerformClick()
                                            d.cmdItem01.PerformClick()
                                            vSeen &= "|" & d.cmdItem01.Text
                                            ' Two 紅茶 taps give LV2 its exact 2 and complete the
                                            ' set; the set line's amount is 2 × 100 = 200.
                                            d.cmdItem01.PerformClick()
                                            d.cmdItem01.PerformClick()
                                        End Sub)
            DialogAnswer.Answer(Of frmNumKey)(Sub(k)
                                                  k.cmd2.PerformClick()
                                                  k.cmdOK.PerformClick()
                                              End Sub)
            DialogAnswer.Answer(Of frmNumKey)(Sub(k)
                                                  k.cmd3.PerformClick()
                                                  k.cmdOK.PerformClick()
                                              End Sub)
            TestApp.Press(f.pnlMenuItem, "套餐A")
            Assert.Equal("2,,2,2,False,True|2|紅茶", vSeen)
            Assert.Equal("套餐A 2 200|雞排 2 0|豬排 2 0|紅茶 2 0|例湯 2 0", Lines(f))
        Finally
            f.Close()
        End Try
    End Sub

    ' A quantity keyed on a double-tapped box replaces the item's: only the difference counts
    ' against the level's limit (雞排 at 1, keyed 2, fills a level of at most 2).
    <Fact>
    Public Sub DoubleTapQuantityCountsOnlyTheDifference()
        ' Starts with 雞排 at 1 on LV1, which takes at most 2.
        Dim f = Start("", SetA)
        Dim vSeen As String = "", vMsg As String = ""
        Try
            TestApp.Drive(Of fmSetAuto)(Sub(d)
                                            d.cmdItem01.PerformClick()
                                            ' Keying 2 on the double-tapped box replaces 1 with 2,
                                            ' so only 1 more counts: 1 + 1 = 2 fills LV1 and slot
                                            ' 1 moves on to 紅茶. Had 2 been added to 1, the 3 would
                                            ' have exceeded the limit.
                                            Tap(d.txtQty01, "OnDoubleClick")
                                            vSeen = d.cmdItem01.Text
                                            ' OK on LV2 with nothing picked is refused with 數量不足;
                                            ' 紅茶 then completes the set.
                                            d.cmdOK.PerformClick()
                                            d.cmdItem01.PerformClick()
                                        End Sub)
            DialogAnswer.Answer(Of frmNumKey)(Sub(k)
                                                  k.cmd2.PerformClick()
                                                  k.cmdOK.PerformClick()
                                              End Sub)
            DialogAnswer.Answer(Of frmMsg)(Sub(m)
                                               vMsg = m.lblMsg.Text
                                               m.cmdOK.PerformClick()
                                           End Sub)
            TestApp.Press(f.pnlMenuItem, "套餐A")
            Assert.Equal("紅茶", vSeen)
            Assert.Equal("數量不足", vMsg)
            Assert.Equal("套餐A 1 100|雞排 2 0|紅茶 1 0|例湯 1 0", Lines(f))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 套餐G's LV1 offers 可樂 and 飲料組, a G1 group whose 31 members D1 to D31 open in fmSetGroup on two
    ''' pages.
    ''' </summary>
    <Fact>
    Public Sub GroupItemPicksComeBackAsSubLines()
        Dim f = Start("", "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, ItemType, CtrlFlag, Remark) VALUES (1, 1, '套餐G', 'S1', '', ''), " &
                      "(2101, 1, '可樂', '', 'LV1', '套餐G'), (2101, 2, '飲料組', 'G1', 'LV1', '套餐G')",
                      "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, CtrlFlag, Price1) SELECT 2102, g, 'D' || g, 'G1', 20 FROM generate_series(1, 31) g")
        Dim vSeen As String = ""
        Try
            TestApp.Drive(Of fmSetAuto)(Sub(d)
                                            ' The tap opens fmSetGroup modally, so the group
                                            ' handler below runs inside this click and its plain
                                            ' assignment to vSeen comes first, which is why the
                                            ' result starts with D1.
                                            d.cmdItem02.PerformClick()
                                            vSeen &= "|" & d.txtQty02.Text
                                            d.cmdItem02.PerformClick()
                                            ' The second showing is cancelled, so 飲料組 keeps 2 and
                                            ' the sub-line grid keeps its header plus D1 and D31.
                                            vSeen &= "|" & d.txtQty02.Text & "," & d.fgS2Item.Rows
                                            d.cmdOK.PerformClick()
                                        End Sub)
            TestApp.Drive(Of fmSetGroup)(Sub(g)
                                             vSeen = g.cmdItem01.Text & "," & g.cmdPageUP.Visible
                                             ' Two taps put D1 at 2, and the tap on its box brings
                                             ' it back to 1, the quantity D1 ends with.
                                             g.cmdItem01.PerformClick()
                                             g.cmdItem01.PerformClick()
                                             Tap(g.txtQty01)
                                             ' From the first page, page-up goes to the page
                                             ' holding D31, whose box is still empty; D31 is then
                                             ' taken once.
                                             g.cmdPageUP.PerformClick()
                                             vSeen &= "," & g.cmdItem01.Text & "," & g.txtQty01.Text
                                             g.cmdItem01.PerformClick()
                                             g.cmdOK.PerformClick()
                                         End Sub)
            TestApp.Drive(Of fmSetGroup)(Sub(g)
                                             ' On its second showing the dialog reads 1 in slot 1
                                             ' and 2 in txtSetQty.
                                             vSeen &= "|" & g.txtQty01.Text & "," & g.txtSetQty.Text
                                             g.cmdCancel.PerformClick()
                                         End Sub)
            TestApp.Press(f.pnlMenuItem, "套餐G")
            Assert.Equal("D1,True,D31,|2|1,2|2,3", vSeen)
            ' The group members come back as sub-lines of 1 each; their Price1 of 20 does not
            ' appear as an amount.
            Assert.Equal("套餐G 1 0|D1 1 0|D31 1 0", Lines(f))
        Finally
            f.Close()
        End Try
    End Sub
    ' A type slot whose type has no items opens nothing and leaves the group dialog's next
    ' showing waiting for 確認; a tap on a group slot's box at 1, not only slot 1's, clears it.
    <Fact>
    Public Sub EmptyTypeSlotThenGroupSlotBoxClears()
        ' 任選 carries KPType T99, a type with no items, so tapping it opens nothing; 飲料組 is a G1
        ' group of D1 and D2.
        Dim f = Start("", "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, ItemType, KPType, CtrlFlag, Remark) VALUES (1, 1, '套餐H', 'S1', '', '', ''), " &
                      "(2101, 1, '任選', '', 'T99', 'LV1', '套餐H'), (2101, 2, '可樂', '', '', 'LV1', '套餐H'), (2101, 3, '飲料組', 'G1', '', 'LV1', '套餐H'), " &
                      "(2102, 1, 'D1', '', '', 'G1', ''), (2102, 2, 'D2', '', '', 'G1', '')")
        Dim vSeen As String = ""
        Try
            TestApp.Drive(Of fmSetAuto)(Sub(d)
                                            d.cmdItem01.PerformClick()
                                            d.cmdItem03.PerformClick()
                                            vSeen &= "|" & d.txtQty03.Text
                                            ' 飲料組's box shows 1 from D1; one tap brings it to 0
                                            ' and leaves the sub-line grid with only its header,
                                            ' so OK adds only the set line.
                                            Tap(d.txtQty03)
                                            vSeen &= "," & d.txtQty03.Text & "," & d.fgS2Item.Rows
                                            d.cmdOK.PerformClick()
                                        End Sub)
            TestApp.Drive(Of fmSetGroup)(Sub(g)
                                             g.cmdItem01.PerformClick()
                                             ' A DialogResult of None right after the pick shows
                                             ' that picking alone does not close fmSetGroup.
                                             vSeen = g.DialogResult.ToString()
                                             g.cmdOK.PerformClick()
                                         End Sub)
            TestApp.Press(f.pnlMenuItem, "套餐H")
            Assert.Equal("None|1,0,1", vSeen)
            Assert.Equal("套餐H 1 0", Lines(f))
        Finally
            f.Close()
        End Try
    End Sub

    ' 上頁 on the third page of a level goes back to the second page, and from there to the first.
    <Fact>
    Public Sub PageUpGoesBackOnePage()
        ' 61 items at 30 a page give pages that start at S1, S31 and S61; the cancel at the end
        ' adds nothing.
        Dim f = Start("", "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, ItemType, CtrlFlag, Remark) VALUES (1, 1, '套餐P', 'S1', '1', '')",
                      "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, CtrlFlag, Remark) SELECT 2101, g, 'S' || g, 'LV1', '套餐P' FROM generate_series(1, 61) g")
        Dim vSeen As String = ""
        Try
            TestApp.Drive(Of fmSetAuto)(Sub(d)
                                            d.cmdPageDown.PerformClick()
                                            d.cmdPageDown.PerformClick()
                                            vSeen = d.cmdItem01.Text
                                            d.cmdPageUP.PerformClick()
                                            vSeen &= "," & d.cmdItem01.Text
                                            d.cmdPageUP.PerformClick()
                                            vSeen &= "," & d.cmdItem01.Text
                                            d.cmdCancel.PerformClick()
                                        End Sub)
            TestApp.Press(f.pnlMenuItem, "套餐P")
            Assert.Equal("S61,S31,S1", vSeen)
        Finally
            f.Close()
        End Try
    End Sub

    ' A "稍後" item taken twice comes as two lines of one, each with the amount of one; an item
    ' without a quantity code takes no quantity data (RowData) from the Q2 item before it.
    <Fact>
    Public Sub LaterItemLinesCarryTheirOwnAmountAndQuantityData()
        ' 套餐D's flag 4 caps LV1 at 4; the expected lines, 可樂 at 2 and 稍後綠茶 twice at 1, make up
        ' that 4.
        Dim f = Start("", "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, ItemType, CtrlFlag, Remark, Price1) VALUES (1, 1, '套餐D', 'S1', '4', '', 100), " &
                      "(2101, 1, '可樂', 'Q2', 'LV1', '套餐D', 0), (2101, 2, '稍後綠茶', '', 'LV1', '套餐D', 5)")
        Try
            TestApp.Drive(Of fmSetAuto)(Sub(d)
                                            d.cmdItem02.PerformClick()
                                            d.cmdItem02.PerformClick()
                                        End Sub)
            TestApp.Press(f.pnlMenuItem, "套餐D")
            Assert.Equal("套餐D 1 100|可樂 2 0|稍後綠茶 1 5|稍後綠茶 1 5", Lines(f))
            ' Row 2, 可樂 with Q2, carries RowData 2, while row 3 carries 1.
            Assert.Equal({2, 1}, {2, 3}.Select(Function(r) CInt(f.fgTmp.RowData(r))))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CancelRemovesTheSetLineButNotForMM()
        ' 白飯 is a plain item at 10; 套餐M has type MM and 套餐C type S1, each with two LV1 items.
        Dim f = Start("", "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, ItemType, CtrlFlag, Remark, Price1) VALUES (1, 1, '白飯', '', '', '', 10), " &
                      "(1, 2, '套餐M', 'MM', '', '', 0), (2101, 1, '湯麵', '', 'LV1', '套餐M', 0), (2101, 2, '乾麵', '', 'LV1', '套餐M', 0), " &
                      "(1, 3, '套餐C', 'S1', '', '', 90), (2101, 1, '水餃', '', 'LV1', '套餐C', 0), (2101, 2, '鍋貼', '', 'LV1', '套餐C', 0)")
        Try
            TestApp.Press(f.pnlMenuItem, "白飯")
            ' The two queued handlers cancel the dialogs of 套餐M and 套餐C in turn; 白飯 opens none.
            TestApp.Drive(Of fmSetAuto)(Sub(d) d.cmdCancel.PerformClick())
            TestApp.Press(f.pnlMenuItem, "套餐M")
            TestApp.Drive(Of fmSetAuto)(Sub(d) d.cmdCancel.PerformClick())
            TestApp.Press(f.pnlMenuItem, "套餐C")
            ' Only 白飯 remains: neither cancelled set leaves a line, and neither takes 白飯's line
            ' with it.
            Assert.Equal("白飯 1 10", Lines(f))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Under STL the set-quantity button and chkOrderS2 are hidden, and OK before the last level is
    ''' refused with 還沒有完成選擇; the cancel then leaves the list empty.
    ''' </summary>
    <Fact>
    Public Sub STLRefusesOKBeforeTheLastLevel()
        Dim f = Start("STL", SetA)
        Dim vSeen As String = ""
        Try
            TestApp.Drive(Of fmSetAuto)(Sub(d)
                                            vSeen = d.cmdQty.Visible & "," & d.chkOrderS2.Visible
                                            d.cmdOK.PerformClick()
                                            d.cmdCancel.PerformClick()
                                        End Sub)
            DialogAnswer.Answer(Of frmMsg)(Sub(m)
                                               vSeen &= "," & m.lblMsg.Text
                                               m.cmdOK.PerformClick()
                                           End Sub)
            TestApp.Press(f.pnlMenuItem, "套餐A")
            Assert.Equal("False,False,還沒有完成選擇", vSeen)
            ' A single row is only the header.
            Assert.Equal(1, f.fgTmp.Rows)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Under CDXF one tap on 乙 in 任選三樣, whose limit is 3, adds 3 at once and completes the set.
    ''' </summary>
    <Fact>
    Public Sub CDXFAnyChoiceSetAddsThreeATap()
        Dim f = Start("CDXF", "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, ItemType, CtrlFlag, Remark) VALUES (1, 1, '任選三樣', 'S1', '3', ''), " &
                      "(2101, 1, '甲', '', 'LV1', '任選三樣'), (2101, 2, '乙', '', 'LV1', '任選三樣')")
        Try
            TestApp.Drive(Of fmSetAuto)(Sub(d) d.cmdItem02.PerformClick())
            TestApp.Press(f.pnlMenuItem, "任選三樣")
            Assert.Equal("任選三樣 1 0|乙 3 0", Lines(f))
        Finally
            f.Close()
        End Try
    End Sub
End Class
