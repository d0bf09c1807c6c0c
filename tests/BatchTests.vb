' fmAP403's production batches: 確認 saves, date, query, batch delete, clear, the MILK production type, logs.
Public Class BatchTests
    ''' <summary>
    ''' Type 901 (生產區) holds the MILK production items such as 麵團; the 轉出 test shows only 麵包, so
    ''' type 201 appears in neither list.
    ''' </summary>
    Private Const Menu As String = "INSERT INTO MENUTYPE (TypeNo, TypeName) VALUES (1, '麵包'), (201, '禮盒'), (901, '生產區')"
    Private Const Items As String = "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, Price1) VALUES (1, 1, '吐司', 35), (1, 2, '菠蘿', 25), (901, 1, '麵團', 10)"
    ''' <summary>
    ''' Batch IDs are P, the yyMMdd date and a dash, followed by a two-digit sequence that starts at
    ''' 01 each day, e.g. P250105-01.
    ''' </summary>
    Private ReadOnly msToday As String = "P" & Format(Date.Today, "yyMMdd") & "-"

    ' A batch of today on file: P..-<no> with 吐司 x1 and 菠蘿 x2, each line with the given price cap and remark.
    Private Function Batch(ByVal no As String, Optional ByVal priceCap As String = "", Optional ByVal remark As String = "") As String
        ' Two lines under one header: 吐司 is 35 x 1 = 35 and 菠蘿 is 25 x 2 = 50, so each amount
        ' equals price times quantity and the batch passes 確認's check when saved unchanged. Both
        ' lines share priceCap and remark, which the MILK query reads back as the production type
        ' and its store.
        Return "INSERT INTO PRODH (OPDate, ProdID, ProdTime) VALUES (CURRENT_DATE, '" & msToday & no & "', '08:00');" &
               "INSERT INTO PRODI (OPDate, ProdID, ProdTime, ListNo, TypeNo, ItemName, Price, Qty, Amt, PriceCap, Remark) VALUES " &
               "(CURRENT_DATE, '" & msToday & no & "', '08:00', 1, 1, '吐司', 35, 1, 35, '" & priceCap & "', '" & remark & "')," &
               "(CURRENT_DATE, '" & msToday & no & "', '08:00', 2, 1, '菠蘿', 25, 2, 50, '" & priceCap & "', '" & remark & "')"
    End Function

    ''' <summary>
    ''' Flattens each row to its fields joined by "|", so whole result sets compare as string
    ''' arrays; an empty result gives an empty array.
    ''' </summary>
    Private Shared Function QueryRows(ByVal sql As String) As String()
        Dim rs As FitsRS = FitsDB.goFC.Execute(sql)
        Dim l As New List(Of String)
        Do Until rs.EOF
            l.Add(String.Join("|", Enumerable.Range(0, rs.FieldCount).Select(Function(i) rs(i))))
            rs.MoveNext()
        Loop
        Return l.ToArray()
    End Function

    ' Answers the next frmCombo with the row showing text (Nothing: Cancel).
    Private Shared Sub Pick(ByVal text As String)
        ' This must be queued before the action that opens the combo. Grid row 0 is skipped as the
        ' header, and a row matches on either column, with the last match winning. OK is pressed
        ' even if nothing matched.
        DialogAnswer.Answer(Of frmCombo)(Sub(c)
                                             If text Is Nothing Then c.cmdCancel.PerformClick() : Exit Sub
                                             For r = 1 To c.fgCode.Rows - 1
                                                 If c.fgCode(r, 0) = text Or c.fgCode(r, 1) = text Then c.fgCode.Row = r
                                             Next
                                             c.cmdOK.PerformClick()
                                         End Sub)
    End Sub

    Private Shared Sub Sure(ByVal yes As Boolean)
        DialogAnswer.Answer(Of frmSure)(Sub(s) If yes Then s.cmdYes.PerformClick() Else s.cmdNo.PerformClick())
    End Sub

    ' Answers the next frmMsg, keeping its text.
    Private Shared Sub Msg(ByVal texts As List(Of String))
        DialogAnswer.Answer(Of frmMsg)(Sub(m)
                                           texts.Add(m.lblMsg.Text)
                                           m.cmdOK.PerformClick()
                                       End Sub)
    End Sub

    ' A label's click or double-click, as the user's mouse raises it.
    Private Shared Sub Raise(ByVal c As Control, ByVal onEvent As String)
        ' OnClick and OnDoubleClick are protected, so they are invoked by reflection to fire the
        ' form's label handlers as a real mouse would.
        GetType(Control).GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub OKSavesNewBatchesNumberedPerDayAndClearsList()
        TestApp.Reset(Menu, Items, "DELETE FROM APLOG")
        Dim f = TestApp.StartMain()
        Try
            TestApp.Press(f.pnlMenuItem, "吐司") : TestApp.Press(f.pnlMenuItem, "菠蘿")
            ' Column 3 is the quantity; with 菠蘿 at 0, 確認 leaves that line out, and batch 01 holds
            ' only 吐司.
            f.fgTmp(2, 3) = 0
            f.CmdOK.PerformClick()
            ' One row means only the grid header is left, because a successful save empties the
            ' list.
            Assert.Equal(1, f.fgTmp.Rows)
            TestApp.Press(f.pnlMenuItem, "菠蘿")
            f.CmdOK.PerformClick()
            ' The second save of the day takes sequence 02, and each header records user, POS and
            ' store.
            Assert.Equal({msToday & "01|admin|01|S01", msToday & "02|admin|01|S01"}, QueryRows("SELECT ProdID, UserID, POSID, StoreID FROM PRODH ORDER BY ProdID"))
            Assert.Equal({msToday & "01|1|吐司|35|1|35", msToday & "02|1|菠蘿|25|1|25"}, QueryRows("SELECT ProdID, ListNo, ItemName, Price, Qty, Amt FROM PRODI ORDER BY ProdID"))
            ' Each saved batch writes one log row; ordering by RNo gives the rows in save order.
            Assert.Equal({"新增生產記錄明細:" & msToday & "01", "新增生產記錄明細:" & msToday & "02"}, QueryRows("SELECT LogMsg FROM APLOG ORDER BY RNo"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub OKStopsAtLineWhoseAmountIsNotPriceTimesQty()
        TestApp.Reset(Menu, Items)
        Dim f = TestApp.StartMain()
        Try
            TestApp.Press(f.pnlMenuItem, "吐司")
            ' Column 4 is the amount; 34 is not 35 x 1, so the save stops at this line.
            f.fgTmp(1, 4) = 34
            f.CmdOK.PerformClick()
            Assert.Equal("生產批次:" & msToday & "01/金額錯誤-品項:吐司", f.lblMsg.Text)
            Assert.Empty(QueryRows("SELECT * FROM PRODI"))
            Assert.Empty(QueryRows("SELECT * FROM PRODH"))
            ' Nothing reaches PRODH or PRODI, and the header plus the one line stay in the grid
            ' for correction.
            Assert.Equal(2, f.fgTmp.Rows)
        Finally
            f.Close()
        End Try
    End Sub

    ' The same stop on a queried batch comes before its old lines are removed.
    <Fact>
    Public Sub OKOnAQueriedBatchStopsBeforeItsLinesGo()
        TestApp.Reset(Menu, Items, Batch("01"))
        Dim f = TestApp.StartMain()
        Try
            Pick(msToday & "01")
            f.cmdQuery.PerformClick()
            ' 49 is not 25 x 2, so 菠蘿 fails the amount check.
            f.fgTmp(2, 4) = 49
            ' A queried batch asks for confirmation before it is overwritten, so the Yes answer is
            ' queued ahead of OK.
            Sure(True)
            f.CmdOK.PerformClick()
            Assert.Equal("生產批次:" & msToday & "01/金額錯誤-品項:菠蘿", f.lblMsg.Text)
            ' Both original lines survive, which shows the amount check runs before the old lines
            ' are deleted.
            Assert.Equal({"1|吐司|1", "2|菠蘿|2"}, QueryRows("SELECT ListNo, ItemName, Qty FROM PRODI ORDER BY ListNo"))
        Finally
            f.Close()
        End Try
    End Sub

    ' YNK: a combo's component lines carry price times quantity, so the batch saves with them.
    <Fact>
    Public Sub OKSavesAYnkComboWithItsComponentLines()
        TestApp.Reset(Menu, "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, ItemType, Price1, Remark, CtrlFlag) VALUES " &
                      "(1, 1, '早餐組', 'S1', 80, '', ''), (10001, 1, '火腿', 'Q2', 20, '早餐組', 'C'), (10001, 2, '奶茶', '', 30, '早餐組', 'C')")
        Dim f = TestApp.StartMain("YNK")
        Try
            TestApp.Press(f.pnlMenuItem, "早餐組")
            f.CmdOK.PerformClick()
            ' The combo line saves at 80 and its components follow as their own lines: 火腿 with
            ' quantity 2 and amount 20 x 2 = 40, and 奶茶 with 1 and 30.
            Assert.Equal({"早餐組|1|80", "火腿|2|40", "奶茶|1|30"}, QueryRows("SELECT ItemName, Qty, Amt FROM PRODI ORDER BY ListNo"))
        Finally
            f.Close()
        End Try
    End Sub

    ' A quantity keyed on the pad with a point saves as keyed, price times quantity its amount.
    <Fact>
    Public Sub OKSavesAQuantityKeyedWithAPoint()
        TestApp.Reset(Menu, Items)
        Dim f = TestApp.StartMain()
        Try
            TestApp.Press(f.pnlMenuItem, "吐司")
            DialogAnswer.Answer(Of frmNumKey)(Sub(k)
                                                  ' Keys 1, point and 5 enter 1.5, so the saved amount
                                                  ' is 35 x 1.5 = 52.5.
                                                  k.cmd1.PerformClick() : k.cmdDot.PerformClick() : k.cmd5.PerformClick()
                                                  k.cmdOK.PerformClick()
                                              End Sub)
            f.cmdQty.PerformClick()
            f.CmdOK.PerformClick()
            Assert.Equal({"吐司|1.5|52.5"}, QueryRows("SELECT ItemName, Qty, Amt FROM PRODI"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub QueryLoadsBatchAndOKRewritesItAfterConfirm()
        TestApp.Reset(Menu, Items, Batch("01"))
        Dim f = TestApp.StartMain()
        Try
            Pick(msToday & "01")
            f.cmdQuery.PerformClick()
            ' Grid columns 1, 3 and 4 hold item name, quantity and amount.
            Assert.Equal({"吐司|1|35", "菠蘿|2|50"}, Enumerable.Range(1, f.fgTmp.Rows - 1).Select(Function(r) f.fgTmp(r, 1) & "|" & f.fgTmp(r, 3) & "|" & f.fgTmp(r, 4)))
            TestApp.Press(f.pnlMenuItem, "吐司")
            Sure(True)
            f.CmdOK.PerformClick()
            ' The added 吐司 is appended as ListNo 3 under the same ID. PRODH keeps one header and
            ' xxNO stays empty, so a rewrite takes no new number.
            Assert.Equal({"1|吐司|1", "2|菠蘿|2", "3|吐司|1"}, QueryRows("SELECT ListNo, ItemName, Qty FROM PRODI WHERE ProdID = '" & msToday & "01' ORDER BY ListNo"))
            Assert.Single(QueryRows("SELECT * FROM PRODH"))
            Assert.Empty(QueryRows("SELECT * FROM xxNO"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ProdIDPicksTheDateOfTheNextBatch()
        TestApp.Reset(Menu, Items)
        Dim f = TestApp.StartMain()
        Try
            TestApp.Press(f.pnlMenuItem, "吐司")
            DialogAnswer.Answer(Of frmDate)(Sub(d)
                                                d.mcDate.SetDate(#1/5/2025#)
                                                d.cmdOK.PerformClick()
                                            End Sub)
            ' Choosing another date while items are listed clears the list, as the single
            ' remaining grid row shows.
            f.cmdProdID.PerformClick()
            Assert.Equal(1, f.fgTmp.Rows)
            TestApp.Press(f.pnlMenuItem, "菠蘿")
            f.CmdOK.PerformClick()
            ' The next save uses the chosen date: OPDate 2025/01/05 and the first number of that
            ' day, P250105-01, shared by header and line.
            Assert.Equal({"2025/01/05|P250105-01|菠蘿"}, QueryRows("SELECT i.OPDate, i.ProdID, ItemName FROM PRODI i JOIN PRODH h ON h.ProdID = i.ProdID AND h.OPDate = i.OPDate"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ReturnDeletesQueriedBatchLinesAfterConfirm()
        TestApp.Reset(Menu, Items, Batch("01"), "DELETE FROM APLOG")
        Dim f = TestApp.StartMain()
        Try
            Pick(msToday & "01")
            f.cmdQuery.PerformClick()
            Sure(True)
            ' After Yes, the queried batch's lines are deleted but its PRODH header stays; one log
            ' row is written and the grid is emptied.
            f.cmdReturn.PerformClick()
            Assert.Empty(QueryRows("SELECT * FROM PRODI"))
            Assert.Single(QueryRows("SELECT * FROM PRODH"))
            Assert.Equal({"刪除生產資料:" & msToday & "01"}, QueryRows("SELECT LogMsg FROM APLOG"))
            Assert.Equal(1, f.fgTmp.Rows)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EmptyListAndUnqueriedBatchAreRefusedClearEmptiesList()
        TestApp.Reset(Menu, Items)
        Dim f = TestApp.StartMain()
        Try
            ' OK on an empty grid is refused with a message, and no header is written.
            f.CmdOK.PerformClick()
            Assert.Equal("沒有菜式資料?", f.lblMsg.Text)
            TestApp.Press(f.pnlMenuItem, "吐司")
            ' Return works only on a batch loaded by 查詢; items keyed in but never saved are
            ' refused.
            f.cmdReturn.PerformClick()
            Assert.Equal("請先用查詢選出要取消的批次", f.lblMsg.Text)
            f.cmdClear.PerformClick()
            Assert.Equal(1, f.fgTmp.Rows)
            Assert.Empty(QueryRows("SELECT * FROM PRODH"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MilkProductionTypeAtStartShowsItsCategoriesAndStampsLines()
        TestApp.Reset(Menu, Items)
        ' The pick is armed before StartMain because a MILK start opens the production-type combo
        ' straight away.
        Pick("生產")
        Dim f = TestApp.StartMain("MILK")
        Try
            Assert.Equal("生產", f.cmdProdType.Text)
            Assert.Equal({"生產區"}, TestApp.Captions(f.pnlMenuType))
            TestApp.Press(f.pnlMenuItem, "麵團")
            f.CmdOK.PerformClick()
            ' The chosen type 生產 is stored in PriceCap with PriceType 1 and an empty Remark. After
            ' the save the button reverts to 輸入類型, so each batch needs the type chosen again.
            Assert.Equal({"麵團|生產|1|"}, QueryRows("SELECT ItemName, PriceCap, PriceType, Remark FROM PRODI"))
            Assert.Equal("輸入類型", f.cmdProdType.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MilkTypeAgainOffersClearThenTransferTakesAStore()
        TestApp.Reset(Menu, Items, "INSERT INTO xxCODE (CodeType, Code, Dscp) VALUES ('StoreID', '01', '板橋店')")
        Pick("生產")
        Dim f = TestApp.StartMain("MILK")
        Try
            TestApp.Press(f.pnlMenuItem, "麵團")
            ' Pressing the type button with items listed asks first; Yes clears the list and
            ' resets the type before a new one is picked.
            Sure(True)
            f.cmdProdType.PerformClick()
            Assert.Equal(1, f.fgTmp.Rows)
            Assert.Equal("輸入類型", f.cmdProdType.Text)
            ' 轉出 opens a second combo of the StoreID codes in xxCODE. The store name appears on
            ' the button's second line and is saved as the line Remark with PriceType 3.
            Pick("轉出") : Pick("板橋店")
            f.cmdProdType.PerformClick()
            Assert.Equal("轉出" & vbLf & "(板橋店)", f.cmdProdType.Text)
            Assert.Equal({"麵包"}, TestApp.Captions(f.pnlMenuType))
            TestApp.Press(f.pnlMenuItem, "吐司")
            f.CmdOK.PerformClick()
            Assert.Equal({"吐司|轉出|3|板橋店"}, QueryRows("SELECT ItemName, PriceCap, PriceType, Remark FROM PRODI"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MilkRefusesDateAndSaveWithoutTypeQueryRestoresType()
        TestApp.Reset(Menu, Items, Batch("01"), Batch("02", "轉出", "板橋店"))
        Dim msgs As New List(Of String)
        ' Cancelling the combo at start leaves no type and shows the first message; the second Msg
        ' catches the refusal to change the date.
        Pick(Nothing) : Msg(msgs)
        Dim f = TestApp.StartMain("MILK")
        Try
            Msg(msgs)
            f.cmdProdID.PerformClick()
            Assert.Equal({"未選擇生產類型,請重新選擇", vbNewLine & "不可更換日期"}, msgs)
            Pick(msToday & "01")
            f.cmdQuery.PerformClick()
            f.CmdOK.PerformClick()
            ' Batch 01 has an empty PriceCap, so querying it leaves the type unset and OK is
            ' refused.
            Assert.Equal("請選擇生產類型", f.lblMsg.Text)
            Pick(msToday & "02")
            f.cmdQuery.PerformClick()
            ' Batch 02's PriceCap and Remark restore 轉出 with its store, and the category panel
            ' switches to match.
            Assert.Equal("轉出" & vbLf & "(板橋店)", f.cmdProdType.Text)
            Assert.Equal({"麵包"}, TestApp.Captions(f.pnlMenuType))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DateOpensLogFileClockTellsErrorFileMissing()
        TestApp.Reset(Menu, Items)
        Dim f = TestApp.StartMain()
        Dim errFile = bmBase.gERRFile
        Try
            ' Double-clicking the date label opens a form titled with the gLOGFile path that shows
            ' the file's text.
            Raise(f.lblDate, "OnDoubleClick")
            Dim log = Application.OpenForms.Cast(Of Form)().Single(Function(x) x.Text = bmBase.gLOGFile)
            Assert.Equal(IO.File.ReadAllText(bmBase.gLOGFile), log.Controls(0).Text)
            log.Close()
            ' gERRFile is a shared global, so it is pointed at an absent file here and put back in
            ' Finally; double-clicking the clock then reports the file missing.
            bmBase.gERRFile = IO.Path.Combine(IO.Path.GetTempPath(), "ap403-missing.log")
            Raise(f.lblMode, "OnDoubleClick")
            Assert.Equal("沒找到檔案:" & bmBase.gERRFile, f.lblMsg.Text)
        Finally
            bmBase.gERRFile = errFile
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TitleShowsAmountsInAmountFormat()
        TestApp.Reset(Menu, Items)
        Dim f = TestApp.StartMain()
        Try
            Dim msgs As New List(Of String)
            Msg(msgs) : Msg(msgs)
            Raise(f.lblTitle, "OnClick")
            ' Clicking the title shows two message boxes, 9.9 and then 19.9, written with gAmtFmt.
            Assert.Equal({"9.9", "19.9"}, msgs)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ClockTicks()
        TestApp.Reset(Menu, Items)
        Dim f = TestApp.StartMain()
        Try
            f.lblMode.Text = ""
            Dim t = Date.Now.AddSeconds(3)
            ' The clock label is blanked, then messages are pumped for up to 3 seconds until a
            ' timer tick rewrites it as HH:mm:ss.
            Do While f.lblMode.Text = "" AndAlso Date.Now < t
                Application.DoEvents()
            Loop
            Assert.Matches("^\d\d:\d\d:\d\d$", f.lblMode.Text)
        Finally
            f.Close()
        End Try
    End Sub
End Class
