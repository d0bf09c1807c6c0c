' The three slips (出入庫單, 轉出單, 生產單): built on frmVSPBlank.vsp, read back from the spool.

Public Class SlipTests
    ' Two lines keyed with the item buttons, the second marked 轉出 to store S02 (板橋店), and a
    ' queried batch's time and number.
    Private Function StartWithLines() As fmAP403
        ' Empties the tables, then adds one category with two items priced 35 and 25 and the store
        ' code S02 that the transfer-out mark names.
        TestApp.Reset("INSERT INTO MENUTYPE (TypeNo, TypeName) VALUES (1, '麵包')",
                      "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, Price1) VALUES (1, 1, '吐司', 35), (1, 2, '菠蘿', 25)",
                      "INSERT INTO xxCODE (CodeType, Code, Dscp) VALUES ('StoreID', 'S02', '板橋店')")
        Dim f = TestApp.StartMain()
        Dim items = f.pnlMenuItem.Controls.OfType(Of Button)().ToList()
        items(0).PerformClick()
        items(1).PerformClick()
        ' The answer is armed before cmdPrice3 is clicked, because the frmCombo it opens would
        ' otherwise wait for input; choosing grid row 1 and OK gives the 板橋店 mark asserted on the
        ' 菠蘿 line.
        DialogAnswer.Answer(Of frmCombo)(Sub(c)
                                             c.fgCode.Row = 1
                                             c.cmdOK.PerformClick()
                                         End Sub)
        f.cmdPrice3.PerformClick()
        f.txtProdTime.Text = "08:30"
        ' The batch number is set on the button's Tag, not on visible text, and the header shows
        ' it as "批次: P261215-01".
        f.cmdProdID.Tag = "P261215-01"
        Return f
    End Function

    ' Prints with the button, closes the preview, returns the one spooled document.
    Private Function Print(ByVal pButton As Button) As String
        ' Clearing first lets Single() below see only this job's document.
        TestApp.ClearSpool()
        ' The preview dialog is answered with cmdExit before the print button opens it, so
        ' PerformClick returns instead of waiting.
        DialogAnswer.Answer(Of frmVSPBlank)(Sub(v) v.cmdExit.PerformClick())
        pButton.PerformClick()
        Return TestApp.Spooled().Single()
    End Function

    Private Sub AssertHeader(ByVal psText As String, ByVal psTitle As String)
        For Each s In {psTitle, "店別: " & bmBK3.gStoreID, "日期: " & bmBase.gOPDate, "時間: 08:30", "批次: P261215-01"}
            Assert.Contains(s, psText)
        Next
    End Sub

    <Fact>
    Public Sub PrintGenListsEveryLineWithTypeAndNote()
        Dim f = StartWithLines()
        Try
            Dim s = Print(f.cmdPrintGen)
            AssertHeader(s, "<< 出入庫單 >>")
            ' (?m) anchors each line, and \r? accepts CRLF endings; the 吐司 line carries no
            ' transfer text.
            Assert.Matches("(?m)^\s*吐司\s+1\r?$", s)
            Assert.Matches("(?m)^\s*菠蘿\s+1\s+轉出\s+板橋店\r?$", s)
            Assert.Contains("總數量: 2", s)
            ' 35 + 25 = 60.
            Assert.Contains("總金額: 60", s)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PrintOutListsOnlyTransferOutLines()
        Dim f = StartWithLines()
        Try
            Dim s = Print(f.cmdPrintOut)
            AssertHeader(s, "<< 轉  出  單 >>")
            ' The transfer-out slip adds the unit price, so its only line ends in 25.
            Assert.Matches("(?m)^\s*菠蘿\s+1\s+25\r?$", s)
            Assert.DoesNotContain("吐司", s)
            Assert.Contains("總數量: 1", s)
            Assert.Contains("總金額: 25", s)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PrintSOutListsEveryLineWithQuantity()
        Dim f = StartWithLines()
        Try
            Dim s = Print(f.cmdPrintSOut)
            AssertHeader(s, "<< 生  產  單 >>")
            Assert.Matches("(?m)^\s*吐司\s+1\r?$", s)
            ' On the production slip the 轉出 mark comes before the quantity.
            Assert.Matches("(?m)^\s*菠蘿\s+轉出\s+1\r?$", s)
            Assert.Contains("總數: 2", s)
            Assert.Contains("金額: 60", s)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EmptyGridPrintsHeaderAndZeroTotals()
        TestApp.Reset()
        Dim f = TestApp.StartMain()
        Try
            For Each b In {f.cmdPrintGen, f.cmdPrintOut, f.cmdPrintSOut}
                Dim s = Print(b)
                Assert.Contains("項目名稱", s)
                ' 總數量? matches both 總數量 and the production slip's 總數, and 金額 matches 總金額 too, so
                ' one pattern covers all three slips.
                Assert.Matches("總數量?: 0\r?\n", s)
                Assert.Matches("金額: 0\r?\n", s)
            Next
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SlipPrinterUsedWhenUserAgrees()
        TestApp.Reset()
        ' Naming a slip printer makes printing ask through frmSure; after Yes, the spooled file
        ' name ends with that printer name.
        SaveSetting("AP7", "KP", "CPrinter", "SlipPrn")
        Dim f = TestApp.StartMain()
        Try
            DialogAnswer.Answer(Of frmSure)(Sub(d) d.cmdYes.PerformClick())
            Print(f.cmdPrintGen)
            Assert.EndsWith("_SlipPrn.txt", IO.Directory.GetFiles(TestApp.SpoolDir).Single())
        Finally
            f.Close()
            ' Removing the setting keeps later tests from being asked about the slip printer.
            DeleteSetting("AP7", "KP", "CPrinter")
        End Try
    End Sub
End Class
