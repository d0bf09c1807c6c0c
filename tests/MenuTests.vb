' fmAP403's menu and line list: categories and items, adding lines, quantities, in/out types,
' notes, 組合/分解 and 訂單入庫, pressed through the window's own buttons.
Public Class MenuTests
    ' 吐司's bundle: 吐司片 x3 per 吐司 (Q3) and one 紙袋.
    Private Const Bundle As String = "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, ItemType, Price1, Remark) VALUES (10001, 1, '吐司片', 'Q3', 5, '吐司'), (10001, 2, '紙袋', '', 1, '吐司')"
    Private Const Stores As String = "INSERT INTO xxCODE (CodeType, Code, Dscp) VALUES ('StoreID', '01', '板橋店'), ('StoreID', '02', '榮總店')"

    ''' <summary>Fresh rows, then the window as the program starts it.</summary>
    Private Function Start(ByVal psCustApp As String, ByVal ParamArray psSQL() As String) As fmAP403
        TestApp.Reset(psSQL)
        Return TestApp.StartMain(psCustApp)
    End Function

    ''' <summary>One category 1 with the item 吐司 at 30 (and any more rows), its line added.</summary>
    Private Function StartWithLine(ByVal ParamArray psSQL() As String) As fmAP403
        Dim f = Start("", {"INSERT INTO MENUTYPE (TypeNo, TypeName) VALUES (1, '麵包')",
                           "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, Price1) VALUES (1, 1, '吐司', 30)"}.Concat(psSQL).ToArray())
        TestApp.Press(f.pnlMenuItem, "吐司")
        Return f
    End Function

    ''' <summary>YNK, the combo 早餐組 (S1) whose components are 吐司 x2 (Q2), 奶茶 and 果醬 (Q0).</summary>
    Private Function StartWithCombo() As fmAP403
        Dim f = Start("YNK", "INSERT INTO MENUTYPE (TypeNo, TypeName) VALUES (1, '套餐')",
                      "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, ItemType, Price1) VALUES (1, 1, '早餐組', 'S1', 80)",
                      "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, ItemType, Price1, Remark, CtrlFlag) VALUES " &
                      "(10001, 1, '吐司', 'Q2', 20, '早餐組', 'C'), (10001, 2, '奶茶', '', 30, '早餐組', 'C'), (10001, 3, '果醬', 'Q0', 5, '早餐組', 'C')")
        TestApp.Press(f.pnlMenuItem, "早餐組")
        Return f
    End Function

    ''' <summary>The given columns of a list line, joined by "|".</summary>
    Private Function Cells(ByVal f As fmAP403, ByVal piRow As Integer, ByVal ParamArray piCols() As Integer) As String
        Return String.Join("|", piCols.Select(Function(c) CStr(f.fgTmp(piRow, c))))
    End Function

    Private Sub PickRow(ByVal piRow As Integer)
        DialogAnswer.Answer(Of frmCombo)(Sub(c)
                                             c.fgCode.Row = piRow
                                             c.cmdOK.PerformClick()
                                         End Sub)
    End Sub

    ' Categories fill 6 rows of 6 buttons, the last one runs on with 下一頁; a remark &H... colours it.
    <Fact>
    Public Sub CategoryButtonsRunOnToNextPage()
        Dim f = Start("", "INSERT INTO MENUTYPE (TypeNo, TypeName, Remark) SELECT g, 'T' || g, CASE WHEN g = 2 THEN '&H0000FF' ELSE '' END FROM generate_series(1, 37) g")
        Try
            Dim vCaps = TestApp.Captions(f.pnlMenuType)
            Assert.Equal(36, vCaps.Length)
            Assert.Equal({"T1", "T35", "下一頁"}, {vCaps(0), vCaps(34), vCaps(35)})
            Assert.Equal(Color.Red.ToArgb, f.pnlMenuType.Controls.OfType(Of Button)().First(Function(b) b.Text = "T2").BackColor.ToArgb)
            TestApp.Press(f.pnlMenuType, "下一頁")
            Assert.Equal({"T36", "T37", "下一頁"}, TestApp.Captions(f.pnlMenuType))
            TestApp.Press(f.pnlMenuType, "下一頁")
            Assert.Equal("T1", TestApp.Captions(f.pnlMenuType)(0))
        Finally
            f.Close()
        End Try
    End Sub

    ' A category's items sit on buttons by ItemNo, 30 to a page, with next and previous page.
    <Fact>
    Public Sub ItemsShowByItemNoOnPagesOf30()
        Dim f = Start("", "INSERT INTO MENUTYPE (TypeNo, TypeName) VALUES (1, '麵包')",
                      "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName) SELECT 1, g, 'I' || g FROM generate_series(1, 31) g")
        Try
            Assert.Equal(30, TestApp.Captions(f.pnlMenuItem).Length)
            Assert.True(f.cmdNextPage.Visible And Not f.cmdPrevPage.Visible)
            f.cmdNextPage.PerformClick()
            Assert.Equal({"I31"}, TestApp.Captions(f.pnlMenuItem))
            Assert.True(f.cmdPrevPage.Visible And Not f.cmdNextPage.Visible)
            f.cmdPrevPage.PerformClick()
            Assert.Equal("I1", TestApp.Captions(f.pnlMenuItem)(0))
            Assert.False(f.cmdPrevPage.Visible)
        Finally
            f.Close()
        End Try
    End Sub

    ' The MenuID parameter keeps categories with an empty remark or one holding it; X hides one.
    <Fact>
    Public Sub MenuIDKeepsItsOwnAndCommonCategories()
        Dim f = Start("", "INSERT INTO xxPARAM (ParamName, ParamValue) VALUES ('MenuID', 'b')",
                      "INSERT INTO MENUTYPE (TypeNo, TypeName, Remark) VALUES (1, '共用', ''), (2, '甲', 'A'), (3, '乙', 'B,C'), (4, '停用', 'X')")
        Try
            Assert.Equal({"共用", "乙"}, TestApp.Captions(f.pnlMenuType))
        Finally
            f.Close()
        End Try
    End Sub

    ' An item button adds a line at price 1, quantity 1; the category discount goes into its
    ' prices 1-3 and the line's price and amount.
    <Fact>
    Public Sub ItemButtonAddsLineWithCategoryDiscount()
        Dim f = Start("", "INSERT INTO MENUTYPE (TypeNo, TypeName, Discount) VALUES (1, '麵包', 80)",
                      "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, ItemCode, Price1, Price2) VALUES (1, 1, '吐司', 'B01', 30, 25)")
        Try
            TestApp.Press(f.pnlMenuItem, "吐司")
            Assert.Equal("1|吐司|1|24|24|1|B01|24|20", Cells(f, 1, 0, 1, 3, 4, 5, 6, 14, 16, 17))
            Assert.Equal("數量:1  金額:24", f.lblTotal.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' A KPType starting with "-" keeps the item out of the discount; the dash is dropped.
    <Fact>
    Public Sub KPTypeDashIgnoresDiscount()
        Dim f = Start("", "INSERT INTO MENUTYPE (TypeNo, TypeName, Discount) VALUES (1, '麵包', 80)",
                      "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, KPType, Price1) VALUES (1, 1, '吐司', '-K1', 30)")
        Try
            TestApp.Press(f.pnlMenuItem, "吐司")
            Assert.Equal("K1|30", Cells(f, 1, 9, 16))
        Finally
            f.Close()
        End Try
    End Sub

    ' YNK: a combo line brings its component lines (S2), quantity scaled by Qn; Q0 adds none.
    <Fact>
    Public Sub YnkComboAddsComponentLines()
        Dim f = StartWithCombo()
        Try
            Assert.Equal(3, f.fgTmp.Rows - 1)
            Assert.Equal("早餐組|1|S1", Cells(f, 1, 1, 3, 7))
            Assert.Equal("吐司|2|S2|奶茶|1|S2", Cells(f, 2, 1, 3, 7) & "|" & Cells(f, 3, 1, 3, 7))
            Assert.Equal(2, CInt(f.fgTmp.RowData(2)))
        Finally
            f.Close()
        End Try
    End Sub

    ' +1, -1 and 數量 on a combo line scale its component lines by their RowData; at 0 they go with
    ' it, up to the next combo.
    <Fact>
    Public Sub ComboQuantityScalesItsComponentLines()
        Dim f = StartWithCombo()
        Try
            TestApp.Press(f.pnlMenuItem, "早餐組")
            f.fgTmp.Row = 1
            f.cmdQtyAdd.PerformClick()
            Assert.Equal("2|160|4|80|2|60", Cells(f, 1, 3, 4) & "|" & Cells(f, 2, 3, 4) & "|" & Cells(f, 3, 3, 4))
            f.cmdQtyMinus.PerformClick()
            Assert.Equal("1|2|1", Cells(f, 1, 3) & "|" & Cells(f, 2, 3) & "|" & Cells(f, 3, 3))
            DialogAnswer.Answer(Of frmNumKey)(Sub(k)
                                                  k.txtValue.Text = "0"
                                                  k.cmdOK.PerformClick()
                                              End Sub)
            f.cmdQty.PerformClick()
            Assert.Equal("早餐組 1|吐司 2|奶茶 1", String.Join("|", Enumerable.Range(1, f.fgTmp.Rows - 1).Select(Function(r) Cells(f, r, 1, 3).Replace("|", " "))))
        Finally
            f.Close()
        End Try
    End Sub

    ' MILK: under 耗損 only the listed categories take lines; others are refused with a message.
    <Fact>
    Public Sub MilkRefusesWriteOffInOtherCategories()
        Dim vMsg As String = ""
        PickRow(2) ' 耗損, asked at the start
        Dim f = Start("MILK", "INSERT INTO MENUTYPE (TypeNo, TypeName) VALUES (3, '雜貨'), (25, '蛋糕')",
                      "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName) VALUES (3, 1, '紙袋'), (25, 1, '乳酪蛋糕')")
        Try
            Assert.Equal("耗損", f.cmdProdType.Text)
            DialogAnswer.Answer(Of frmMsg)(Sub(m)
                                               vMsg = m.lblMsg.Text
                                               m.cmdOK.PerformClick()
                                           End Sub)
            TestApp.Press(f.pnlMenuItem, "紙袋")
            Assert.Contains("無法輸入 轉出 或是 損耗資料", vMsg)
            Assert.Equal(1, f.fgTmp.Rows)
            TestApp.Press(f.pnlMenuType, "蛋糕")
            TestApp.Press(f.pnlMenuItem, "乳酪蛋糕")
            Assert.Equal("乳酪蛋糕", Cells(f, 1, 1))
        Finally
            f.Close()
        End Try
    End Sub

    ' +1 and the number pad set the selected line's quantity and amount, and the total.
    <Fact>
    Public Sub QuantityButtonsRecomputeLineAndTotal()
        Dim f = StartWithLine()
        Try
            f.cmdQtyAdd.PerformClick()
            Assert.Equal("2|60", Cells(f, 1, 3, 4))
            DialogAnswer.Answer(Of frmNumKey)(Sub(k)
                                                  k.txtValue.Text = "5"
                                                  k.cmdOK.PerformClick()
                                              End Sub)
            f.cmdQty.PerformClick()
            Assert.Equal("5|150", Cells(f, 1, 3, 4))
            Assert.Equal("數量:5  金額:150", f.lblTotal.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' -1 on a quantity of 1 takes the line away and clears the total.
    <Fact>
    Public Sub MinusAtOneRemovesLine()
        Dim f = StartWithLine()
        Try
            f.cmdQtyMinus.PerformClick()
            Assert.Equal(1, f.fgTmp.Rows)
            Assert.Equal("", f.lblTotal.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' Each in/out button sets the line's type; 轉入 and 轉出 put the picked store in the note.
    <Fact>
    Public Sub InOutButtonsSetLineType()
        Dim f = StartWithLine(Stores)
        Try
            PickRow(2)
            f.cmdPrice2.PerformClick()
            Assert.Equal("轉入|2|榮總店", Cells(f, 1, 2, 6, 10))
            PickRow(1)
            f.cmdPrice3.PerformClick()
            Assert.Equal("轉出|3|板橋店", Cells(f, 1, 2, 6, 10))
            f.cmdPrice4.PerformClick()
            Assert.Equal("不良|4", Cells(f, 1, 2, 6))
            f.cmdPrice5.PerformClick()
            Assert.Equal("下架|5", Cells(f, 1, 2, 6))
            f.cmdHQIn.PerformClick()
            Assert.Equal("配送|1", Cells(f, 1, 2, 6))
            f.cmdPrice1.PerformClick()
            Assert.Equal("|1|", Cells(f, 1, 2, 6, 10))
        Finally
            f.Close()
        End Try
    End Sub

    ' The component lines under an S1 line take its type.
    <Fact>
    Public Sub ComboComponentsFollowComboType()
        Dim f = StartWithCombo()
        Try
            f.fgTmp.Row = 1
            f.cmdPrice4.PerformClick()
            Assert.Equal("不良|4|不良|4", Cells(f, 2, 2, 6) & "|" & Cells(f, 3, 2, 6))
        Finally
            f.Close()
        End Try
    End Sub

    ' MILK: a type set on line 1 is set on every line. MILK hides the type buttons, so one is shown here.
    <Fact>
    Public Sub MilkLineOneSetsEveryLine()
        PickRow(3) ' 生產
        Dim f = Start("MILK", "INSERT INTO MENUTYPE (TypeNo, TypeName) VALUES (901, '生產')",
                      "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName) VALUES (901, 1, '鮮奶'), (901, 2, '優格')")
        Try
            TestApp.Press(f.pnlMenuItem, "鮮奶")
            TestApp.Press(f.pnlMenuItem, "優格")
            f.fgTmp.Row = 1
            f.cmdPrice4.Visible = True
            f.cmdPrice4.PerformClick()
            Assert.Equal("不良|4|不良|4", Cells(f, 1, 2, 6) & "|" & Cells(f, 2, 2, 6))
        Finally
            f.Close()
        End Try
    End Sub

    ' 備註 on a 生產 line takes a typed note.
    <Fact>
    Public Sub NoteButtonTakesTypedNote()
        Dim f = StartWithLine()
        Try
            DialogAnswer.Answer(Of frmANumKey)(Sub(k)
                                                   k.txtValue.Text = "少糖"
                                                   k.cmdOK.PerformClick()
                                               End Sub)
            f.cmdServType.PerformClick()
            Assert.Equal("少糖", Cells(f, 1, 10))
        Finally
            f.Close()
        End Try
    End Sub

    ' 備註 on a 轉出 line picks a store instead.
    <Fact>
    Public Sub NoteOnTransferLinePicksStore()
        Dim f = StartWithLine(Stores)
        Try
            DialogAnswer.Answer(Of frmCombo)(Sub(c) c.cmdCancel.PerformClick())
            f.cmdPrice3.PerformClick()
            PickRow(2)
            f.cmdServType.PerformClick()
            Assert.Equal("轉出|榮總店", Cells(f, 1, 2, 10))
        Finally
            f.Close()
        End Try
    End Sub

    ' 組合 marks the line and inserts its components (hidden) under it. The designer hides the button.
    <Fact>
    Public Sub PackInsertsComponentLines()
        Dim f = StartWithLine(Bundle)
        Try
            f.cmdQtyAdd.PerformClick()
            f.cmdItemPack.Visible = True
            f.cmdItemPack.PerformClick()
            Assert.Equal(3, f.fgTmp.Rows - 1)
            Assert.Equal("組合|2", Cells(f, 1, 2, 6))
            Assert.Equal("吐司片|組合|6|30|3|紙袋|組合|2|2|3", Cells(f, 2, 1, 2, 3, 4, 6) & "|" & Cells(f, 3, 1, 2, 3, 4, 6))
            Assert.True(f.fgTmp.RowHidden(2))
        Finally
            f.Close()
        End Try
    End Sub

    ' 組合 on a quantity keyed with a point: each component keeps its whole multiplier (0.5 x Q3 = 1.5).
    <Fact>
    Public Sub PackAQuantityKeyedWithAPoint()
        Dim f = StartWithLine(Bundle)
        Try
            DialogAnswer.Answer(Of frmNumKey)(Sub(k)
                                                  k.txtValue.Text = "0.5"
                                                  k.cmdOK.PerformClick()
                                              End Sub)
            f.cmdQty.PerformClick()
            f.cmdItemPack.Visible = True
            f.cmdItemPack.PerformClick()
            Assert.Equal("吐司片|1.5|7.5|紙袋|0.5|0.5", Cells(f, 2, 1, 3, 4) & "|" & Cells(f, 3, 1, 3, 4))
            Assert.Equal(3, CInt(f.fgTmp.RowData(2)))
        Finally
            f.Close()
        End Try
    End Sub

    ' 分解 is 組合's mirror: the line goes out (3), its components come in (2); in/out buttons then refuse it.
    <Fact>
    Public Sub UnpackMirrorsPack()
        Dim f = StartWithLine(Bundle)
        Try
            f.cmdQtyAdd.PerformClick()
            f.cmdItemUnPack.Visible = True
            f.cmdItemUnPack.PerformClick()
            Assert.Equal("分解|3", Cells(f, 1, 2, 6))
            Assert.Equal("吐司片|分解|6|30|2|紙袋|分解|2|2|2", Cells(f, 2, 1, 2, 3, 4, 6) & "|" & Cells(f, 3, 1, 2, 3, 4, 6))
            Assert.Equal(3, CInt(f.fgTmp.RowData(2)))
            Assert.True(f.fgTmp.RowHidden(3))
            DialogAnswer.Answer(Of frmSure)(Sub(s) s.cmdYes.PerformClick())
            f.cmdPrice4.PerformClick()
            Assert.Equal("分解|3", Cells(f, 1, 2, 6))
        Finally
            f.Close()
        End Try
    End Sub

    ' 訂單入庫 picks an order and adds its lines, the line remark as note.
    <Fact>
    Public Sub ImportOrderAddsItsLines()
        Dim f = Start("", "INSERT INTO MENUTYPE (TypeNo, TypeName) VALUES (1, '麵包')",
                      "INSERT INTO ORDERI (OrderPID, OrderTime, ListNo, TypeNo, ItemName, ItemType, Price, Qty, Amt, Remark) VALUES " &
                      "('A001', '09:00', 1, 1, '可頌', '', 40, 1, 40, ''), ('A002', '10:00', 2, 1, '貝果', '', 35, 1, 35, ''), ('A002', '10:05', 1, 1, '吐司', '', 30, 3, 90, '切片')")
        Try
            PickRow(2)
            f.cmdImportPO.PerformClick()
            Assert.Equal(2, f.fgTmp.Rows - 1)
            Assert.Equal("吐司|3|90|30|1|1|切片", Cells(f, 1, 1, 3, 4, 5, 6, 8, 10))
            Assert.Equal("貝果|1|35", Cells(f, 2, 1, 3, 4))
            Assert.Equal("數量:4  金額:125", f.lblTotal.Text)
        Finally
            f.Close()
        End Try
    End Sub
End Class
