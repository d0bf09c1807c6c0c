' frmL90's kitchen labels as a caller prints them: vsp.StartDoc, a label function, vsp.EndDoc.
Public Class L90Tests
    ' Makes frmL90 on fresh rows (its settings from xxPARAM) and runs the label job in one document.
    Private Function Label(ByVal pJob As Func(Of frmL90, Object), ByVal ParamArray psSQL() As String) As String()
        ' Every call resets the rows and empties the spool, then brackets the job with StartDoc
        ' and EndDoc so exactly one document is spooled. The job must return True.
        TestApp.Reset(psSQL)
        TestApp.ClearSpool()
        Using f As New frmL90
            f.vsp.StartDoc()
            Assert.True(pJob(f))
            f.vsp.EndDoc()
        End Using
        Return Spooled()
    End Function

    ' The one spooled document's lines, the printed date and time written as their formats.
    Private Function Spooled() As String()
        Dim s = TestApp.Spooled().Single()
        ' Masks the printed date and time so the expected lines do not depend on the clock; the
        ' last pattern catches a time printed without a colon before the check number.
        s = Text.RegularExpressions.Regex.Replace(s, "\d\d/\d\d", "MM/dd")
        s = Text.RegularExpressions.Regex.Replace(s, "\d\d:\d\d", "HH:mm")
        s = Text.RegularExpressions.Regex.Replace(s, " \d{4}-", " HHmm-")
        Return s.TrimEnd().Split({vbCrLf, vbLf}, StringSplitOptions.None)
    End Function

    <Fact>
    Public Sub XBTP40CountOfTwoPrintsTwoPagesWrappedAtTheConfiguredSize()
        ' A count of 2 prints one page per copy, numbered C01-1/2 and C01-2/2. The size-20 setting
        ' wraps "Milk tea" after "Milk" and puts the [L] cap after "tea".
        Dim vPage = {"[T1]", "Milk", "tea[L]", "hot $50", "              MM/dd HH:mm", "T1"}
        Assert.Equal({"           C01-1/2"}.Concat(vPage).Concat({"==================== page 2 ====================", "           C01-2/2"}).Concat(vPage).ToArray(),
                     Label(Function(f) f.XBTP40(2, "Milk tea", 50, "L", "hot", "C01", 2, 0, "T1"),
                           "INSERT INTO xxPARAM VALUES ('PrintLabelFontSize', '20')"))
    End Sub

    <Fact>
    Public Sub WINP35DTDropsTakeOutFromTheNoteAndPrintsSlipRemark()
        ' The "外帶/" part of the note is dropped, leaving [hot], and SlipRemark1 is printed trimmed
        ' as "Shop".
        Assert.Equal({" C01-數.1/1    MM/dd", " T1           HH:mm", "Shop", "----------------",
                      Space(52) & "Tea-L [hot]"},
                     Label(Function(f) f.WINP35DT(1, "Tea", 50, "L", "外帶/hot", "C01", 1, 0, "T1"),
                           "INSERT INTO xxPARAM VALUES ('SlipRemark1', ' Shop ')"))
    End Sub

    <Fact>
    Public Sub WINP35WithPrintLabelAddSeqEndsWithTableAndCheckNo()
        ' With PrintLabelAddSeq, the label opens with table, time and check number and ends with
        ' "[T1] C01".
        Assert.Equal({"T1 HHmm-C01 數.1/1", "----------------", Space(55) & "Tea $50", "[T1] C01"},
                     Label(Function(f) f.WINP35(1, "Tea", 50, "", "", "C01", 1, 0, "T1"),
                           "INSERT INTO xxPARAM VALUES ('PrintLabelAddSeq', 'y'), ('SlipRemark1', 'Shop')"))
    End Sub

    <Fact>
    Public Sub WINP40WithKPLabelNoPriceDropsThePrice()
        ' KPLabelNoPrice set to Y leaves the price off the item line.
        Assert.Equal({"T1  HH:mm-C01 數1/1", "---------------------", "Tea-L [hot]", "[T1]"},
                     Label(Function(f) f.WINP40(1, "Tea", 50, "L", "/hot", "C01", 1, 0, "T1"),
                           "INSERT INTO xxPARAM VALUES ('KPLabelNoPrice', 'Y')"))
    End Sub

    <Fact>
    Public Sub GetA1itemsJoinsTheAddOnsAddsTheirAmountAndStampsKSMark()
        TestApp.Reset("INSERT INTO ORDERI (RNo, ItemName, ItemType, Price, Qty, Remark) VALUES " &
                      "(1, 'Tea', 'I', 50, 1, ''), (2, 'Egg', 'A1', 10, 2, 'hot'), (3, 'Rice', 'T1', 0, 1, ''), (4, 'Cake', 'I', 80, 1, '')")
        Using f As New frmL90
            Dim vRS As FitsRS = FitsDB.goFC.Execute("SELECT * FROM ORDERI ORDER BY RNo")
            Dim vAmt As Integer = 0
            ' GetA1items reads the rows after the current item while they are A1 or T1, so Egg and
            ' Rice are read and Cake stops the loop. The amount is 10 x 2 + 0 x 1 = 20, and the
            ' recordset is left on Rice.
            Assert.Equal("/Egg*2-hot/Rice", f.GetA1items(vRS, "K1", vAmt))
            Assert.Equal(20, vAmt)
            Assert.Equal("Rice", vRS!ItemName)
        End Using
        Dim vMarks = FitsDB.goFC.Execute("SELECT string_agg(ItemName || ':' || KSMark, ',' ORDER BY RNo) FROM ORDERI")
        ' Only the add-on rows that were read get the KSMark; the item itself and Cake stay
        ' unmarked.
        Assert.Equal("Tea:,Egg:K1,Rice:K1,Cake:", vMarks(0))
    End Sub

    ' The README's example: the item's label with its add-ons, price and remark.
    <Fact>
    Public Sub PrintItemLY9YP35PrintsTheItemWithItsAddOns()
        TestApp.Reset("INSERT INTO ORDERI (RNo, TblName, TblSeq, ItemName, ItemType, PriceCap, Price, Qty, Remark) VALUES " &
                      "(1, 'T1', 3, 'Milk tea latte', 'I', 'L', 50, 1, '/less.糖15'), (2, 'T1', 3, 'Egg', 'A1', '', 10, 2, 'hot'), (3, 'T1', 3, 'Rice', 'T1', '', 0, 1, '')")
        TestApp.ClearSpool()
        Dim f As New frmL90
        Dim sql = "SELECT * FROM ORDERI WHERE TblName = 'T1' ORDER BY RNo"
        Dim vItem As FitsRS = goFC.Execute(sql)
        ' The same query is opened twice: one recordset stays on the item for printing, and
        ' GetA1items uses up the other.
        Dim vRS As FitsRS = goFC.Execute(sql)
        Dim vA1Amt As Integer = 0
        Dim vA1T1 As String = f.GetA1items(vRS, "K0001", vA1Amt)
        f.vsp.StartDoc()
        f.PrintItem_LY9YP35(vItem, "K0001", 0, 1, "KP1", 1, 1, "", "", vA1T1, vA1Amt)
        f.vsp.EndDoc()
        f.Dispose()
        Assert.Equal("Rice", vRS!ItemName)
        ' The header shows table, sequence 3, count and $70, which is the item's 50 plus the
        ' add-ons' 20. Name, cap, notes and add-ons wrap across the narrow label.
        Assert.Equal({"T1-3- 1/1 $70", "Milk tea", "latteL", "less/糖 /Egg*", "2-hot/Rice", "      15 MM/dd HH:mm"}, Spooled())
    End Sub

    <Fact>
    Public Sub IsPrinterInstalledKnowsOnlyTheStandInsPrinters()
        Dim vOld = Environment.GetEnvironmentVariable("AP403_PRINTERS")
        ' IsPrinterInstalled checks names against the semicolon-separated AP403_PRINTERS list; the
        ' old value is put back in Finally.
        Environment.SetEnvironmentVariable("AP403_PRINTERS", "LBL1;KP2")
        Try
            Using f As New frmL90
                Assert.True(f.IsPrinterInstalled("KP2"))
                Assert.False(f.IsPrinterInstalled("KP3"))
            End Using
        Finally
            Environment.SetEnvironmentVariable("AP403_PRINTERS", vOld)
        End Try
    End Sub
End Class
