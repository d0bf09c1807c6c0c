' Production labels (fmAP403.cmdPrintLabel_Click): the model from the setting or the FitsTSCPRN
' parameter, fmProdLabel, the TDP label routines and the FitsTSCPrn program.
Public Class LabelTests
    ''' <summary>
    ''' 吐司's CtrlFlag of +3 is the day span the TDP_35 test expects between the dialog's two dates,
    ''' and the test expects it rewritten as +5. 菠蘿 has no code, flag or remark, which the
    ''' FitsTSCPRN test needs.
    ''' </summary>
    Private Const ITEMS As String = "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, ItemCode, CtrlFlag, Remark, Price1) VALUES (1, 1, '吐司', 'A001', '+3', '全麥/低糖', 35), (1, 2, '菠蘿', '', '', '', 25)"

    ' Starts fmAP403 with the model set (none when psModel is ""), puts the item in the list and selects it.
    Private Function StartWithItem(ByVal psModel As String, ByVal psItem As String, ByVal ParamArray psSQL() As String) As fmAP403
        ' An empty model writes nothing, so the unset-model test relies on Done having removed
        ' PrintLabel after every earlier test.
        If psModel <> "" Then SaveSetting("AP7", "KP", "PrintLabel", psModel)
        ' The category and both items go in first and the test's own statements follow, so extra
        ' rows such as the xxPARAM switch land in the same fresh database.
        TestApp.Reset({"INSERT INTO MENUTYPE (TypeNo, TypeName) VALUES (1, '麵包')", ITEMS}.Concat(psSQL).ToArray())
        ' After this, Spooled() holds only this test's output, which the Single() and Empty checks
        ' depend on.
        TestApp.ClearSpool()
        Dim f = TestApp.StartMain()
        TestApp.Press(f.pnlMenuItem, psItem)
        ' Row 0 is the grid's header, so row 1 is the line the press just added.
        f.fgTmp.Row = 1
        Return f
    End Function

    Private Sub Done(ByVal f As fmAP403)
        f.Close()
        ' DeleteSetting raises an error when the key or setting is missing, as after a test that
        ' saved no model or printer, so errors are skipped from here on.
        On Error Resume Next
        DeleteSetting("AP7", "KP", "PrintLabel")
        DeleteSetting("AP7", "KP", "LabelPrinter")
    End Sub

    Private Shared Function Day(ByVal d As Date) As String
        ' In a custom format '/' is the culture's date separator; the invariant culture keeps it a
        ' slash so the result matches the 2025/01/10 form on the label.
        Return d.ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' With no model saved, the click should only show a message in lblMsg and spool nothing.
    ''' </summary>
    <Fact>
    Public Sub UnsetModelSaysSo()
        Dim f = StartWithItem("", "吐司")
        Try
            f.cmdPrintLabel.PerformClick()
            Assert.Equal("生產標籤印表機型未設定", f.lblMsg.Text)
            Assert.Empty(TestApp.Spooled())
        Finally
            Done(f)
        End Try
    End Sub

    ' TDP_35: fmProdLabel opens with the remark and dates, picks dates, refuses bad ones, stores
    ' remark and shelf life, and the label prints on the label printer.
    <Fact>
    Public Sub Tdp35AsksDatesStoresRemarkAndPrints()
        ' The spool file is expected to carry this printer name, which the _LabelPrn.txt ending is
        ' checked for below.
        SaveSetting("AP7", "KP", "LabelPrinter", "LabelPrn")
        Dim f = StartWithItem("TDP_35", "吐司")
        ' opened and picked record the dialog's fields at its first and second answers, and msgs
        ' the two refusals, so all the asserts can run after the click returns.
        Dim opened() As String = Nothing, picked() As String = Nothing
        Dim msgs As New List(Of String)
        Try
            ' The answers run in the order queued: record the opening fields and post a click on
            ' the start-date button, set 2025/01/10 in frmDate, record the moved dates and print
            ' with no start date, acknowledge that refusal, print with the end before the start,
            ' acknowledge again, then print valid dates with a longer remark.
            DialogAnswer.Answer(Of fmProdLabel)(Sub(d)
                                                    opened = {d.txtItemName.Text, d.txtRemark.Text, d.txtDateB.Text, d.txtDateE.Text}
                                                    ' BeginInvoke posts the click to the UI message
                                                    ' loop, so this handler returns before the click
                                                    ' opens another modal dialog.
                                                    d.BeginInvoke(Sub() d.cmdDateB.PerformClick())
                                                End Sub)
            DialogAnswer.Answer(Of frmDate)(Sub(d)
                                                d.mcDate.SetDate(#1/10/2025#)
                                                d.cmdOK.PerformClick()
                                            End Sub)
            DialogAnswer.Answer(Of fmProdLabel)(Sub(d)
                                                    picked = {d.txtDateB.Text, d.txtDateE.Text}
                                                    d.txtDateB.Text = ""
                                                    d.BeginInvoke(Sub() d.cmdPrint.PerformClick())
                                                End Sub)
            DialogAnswer.Answer(Of frmMsg)(Sub(m)
                                               msgs.Add(m.lblMsg.Text)
                                               m.cmdOK.PerformClick()
                                           End Sub)
            DialogAnswer.Answer(Of fmProdLabel)(Sub(d)
                                                    d.txtDateB.Text = "2025/01/10"
                                                    ' 2025/01/09 is one day before the start date, which
                                                    ' should give the second refusal.
                                                    d.txtDateE.Text = "2025/01/09"
                                                    d.BeginInvoke(Sub() d.cmdPrint.PerformClick())
                                                End Sub)
            DialogAnswer.Answer(Of frmMsg)(Sub(m)
                                               msgs.Add(m.lblMsg.Text)
                                               m.cmdOK.PerformClick()
                                           End Sub)
            DialogAnswer.Answer(Of fmProdLabel)(Sub(d)
                                                    d.txtDateE.Text = "2025/01/15"
                                                    d.txtRemark.Text = "全麥/低糖/無蛋"
                                                    d.BeginInvoke(Sub() d.cmdPrint.PerformClick())
                                                End Sub)
            ' The asserts below rely on this click returning only after fmProdLabel has closed for
            ' good, by which time every queued answer has run.
            f.cmdPrintLabel.PerformClick()

            ' The end date opens three days after today because of 吐司's +3 flag.
            Assert.Equal({"吐司", "全麥/低糖", Day(Date.Today), Day(Date.Today.AddDays(3))}, opened)
            ' Picking the start date moves the end date with it: 01/10 plus 3 days gives 01/13.
            Assert.Equal({"2025/01/10", "2025/01/13"}, picked)
            Assert.Equal({"生產日期一定要輸入", "有效日期早於生產日期"}, msgs.ToArray())
            Dim rs = FitsDB.goFC.Execute("SELECT Remark, CtrlFlag FROM MENUITEM WHERE ItemName = '吐司'")
            Assert.Equal("全麥/低糖/無蛋", rs("Remark"))
            ' The stored flag is the new span: 2025/01/15 minus 2025/01/10 is 5 days, written as
            ' +5.
            Assert.Equal("+5", rs("CtrlFlag"))
            Assert.EndsWith("_LabelPrn.txt", IO.Directory.GetFiles(TestApp.SpoolDir).Single())
            Dim s = TestApp.Spooled().Single()
            ' A quantity of 1 gives one label, so there must be no second page.
            Assert.DoesNotContain("page 2", s)
            ' Every part of the remark split at '/' must appear, and the price and the code share
            ' one line.
            For Each t In {"吐司", "售價:35  A001", "全麥", "低糖", "無蛋", "製造日期:2025/01/10", "有效日期:2025/01/15"}
                Assert.Contains(t, s)
            Next
        Finally
            Done(f)
        End Try
    End Sub

    ' TDP_35B prints the dates, TDP_35C leaves them out.
    <Theory>
    <InlineData("TDP_35B", True)>
    <InlineData("TDP_35C", False)>
    Public Sub Tdp35BAndCPrintWithAndWithoutDates(ByVal psModel As String, ByVal pbDates As Boolean)
        ' Both models get the dialog, answered by printing its defaults at once, so the dates are
        ' the ones it opens with, starting today.
        Dim f = StartWithItem(psModel, "吐司")
        Try
            DialogAnswer.Answer(Of fmProdLabel)(Sub(d) d.BeginInvoke(Sub() d.cmdPrint.PerformClick()))
            f.cmdPrintLabel.PerformClick()
            Dim s = TestApp.Spooled().Single()
            Assert.Contains("吐司", s)
            Assert.Contains("全麥", s)
            ' Comparing with pbDates checks both ways: TDP_35B must print today's production date
            ' and TDP_35C must not.
            Assert.Equal(pbDates, s.Contains("製造日期:" & Day(Date.Today)))
        Finally
            Done(f)
        End Try
    End Sub

    ' After 列印 and after 離開 the main window takes clicks again; after a label is printed,
    ' closing the dialog with its close box or 離開 prints nothing.
    <Fact>
    Public Sub AfterAPrintCloseBoxAndCancelPrintNothing()
        Dim f = StartWithItem("TDP_35C", "吐司")
        Try
            ' The first showing prints, the second is shut by its close box and the third by 離開;
            ' the single spooled output at the end shows that only the first printed.
            DialogAnswer.Answer(Of fmProdLabel)(Sub(d) d.BeginInvoke(Sub() d.cmdPrint.PerformClick()))
            f.cmdPrintLabel.PerformClick()
            Assert.True(f.Enabled)
            DialogAnswer.Answer(Of fmProdLabel)(Sub(d) d.BeginInvoke(Sub() d.Close()))
            f.cmdPrintLabel.PerformClick()
            DialogAnswer.Answer(Of fmProdLabel)(Sub(d) d.BeginInvoke(Sub() d.cmdCancel.PerformClick()))
            f.cmdPrintLabel.PerformClick()
            Assert.True(f.Enabled)
            Assert.Single(TestApp.Spooled())
        Finally
            Done(f)
        End Try
    End Sub

    ' Two in the list's quantity: two labels, one a page.
    <Fact>
    Public Sub TdpF40PrintsWeightAndPricePerKilo()
        ' No fmProdLabel answer is queued here, so this model's print must finish without that
        ' dialog.
        Dim f = StartWithItem("TDP_F40", "吐司")
        Try
            ' Column 10 holds the weight note, 11 the price per kilo and 3 the quantity; the '+ '
            ' before the weight is expected not to appear in the printed 重量 line.
            f.fgTmp(1, 10) = "+ 1.2kg"
            f.fgTmp(1, 11) = "350"
            f.fgTmp(1, 3) = "2"
            f.cmdPrintLabel.PerformClick()
            Dim s = TestApp.Spooled().Single()
            ' Counting by Split: two occurrences of 重量:1.2kg cut the text into three pieces, and 3
            ' - 1 = 2, one per label.
            Assert.Equal(2, s.Split({"重量:1.2kg"}, StringSplitOptions.None).Length - 1)
            Assert.Contains("page 2", s)
            For Each t In {"吐司(350元/公斤)", "售價:35", "重量:1.2kg", "包裝日期:" & Day(Date.Today)}
                Assert.Contains(t, s)
            Next
        Finally
            Done(f)
        End Try
    End Sub

    ' The parameter overrides the setting; an item without a code goes as XXXXX, its name in XXXXX.txt.
    <Fact>
    Public Sub FitsTscPrnRunsTheLabelProgram()
        ' XXXXX.txt in App.Path is deleted first so its last line can only come from this run.
        Dim xFile = IO.Path.Combine(App.Path, "XXXXX.txt")
        IO.File.Delete(xFile)
        ' No fmProdLabel answer is queued: with the parameter on, the click must not open that
        ' dialog.
        Dim f = StartWithItem("TDP_35", "菠蘿", "INSERT INTO xxPARAM (ParamName, ParamValue) VALUES ('FitsTSCPRN', 'y')")
        Try
            f.cmdPrintLabel.PerformClick()
            ' The label program writes its spool output on its own time, so the test polls every
            ' 100 ms for up to 20 seconds instead of checking right after the click.
            Dim t0 = Date.Now
            Do While TestApp.Spooled().Length = 0 And Date.Now < t0.AddSeconds(20)
                Threading.Thread.Sleep(100)
            Loop
            ' Reading with Encoding.Default must give back the Chinese name intact, so the file is
            ' expected in that encoding.
            Assert.Equal("菠蘿", IO.File.ReadAllLines(xFile, Text.Encoding.Default).Last())
            ' CRs are stripped and the ends trimmed so the comparison holds with either line
            ' ending; Count is 1 from the line's quantity.
            Assert.Equal("ItemCode: XXXXX" & vbLf & "Count: 1" & vbLf & "ItemName: 菠蘿", TestApp.Spooled().Single().Replace(vbCr, "").Trim())
        Finally
            Done(f)
            ' Deleted again after Done so the file does not outlive the test.
            IO.File.Delete(xFile)
        End Try
    End Sub
End Class
