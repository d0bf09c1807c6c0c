' bmBase rules the forms rest on.
Public Class BaseTests
    <Fact>
    Public Sub FormatFSTakesTheFormatsTheFilesPass()
        ' LoadSettings runs first so that gCalendar and gAmtFmt are set before the assertions
        ' below use them.
        bmBase.LoadSettings()
        Assert.Equal("2026/12/15", bmBase.FormatFS(#12/15/2026#, "YYYY/MM/DD"))
        Assert.Equal("20261215", bmBase.FormatFS("2026/12/15", "yyyyMMdd"))
        Assert.Equal("2026/12/15", bmBase.FormatFS(#12/15/2026#, bmBase.gCalendar))
        ' The pattern "hh" turns 2:05 PM into "14", so FormatFS writes hours on a 24-hour clock
        ' here.
        Assert.Equal("14:05", bmBase.FormatFS(#12/15/2026 2:05:00 PM#, "hh:mm"))
        Assert.Equal("007", bmBase.FormatFS(7, "000"))
        Assert.Equal("07", bmBase.FormatFS("7", "00"))
        Assert.Equal("9.9", bmBase.FormatFS(9.9D, bmBase.gAmtFmt))
        ' Under gAmtFmt, 9.9 stays as is and 1219.9 gains a thousands separator.
        Assert.Equal("1,219.9", bmBase.FormatFS(1219.9D, bmBase.gAmtFmt))
    End Sub

    <Fact>
    Public Sub ValFSIsZeroForEmptyAndNonNumeric()
        Assert.Equal(0.0, bmBase.ValFS(""))
        Assert.Equal(0.0, bmBase.ValFS("abc"))
        ' DBNull also reads as zero, while a leading plus sign still parses, giving 7.
        Assert.Equal(0.0, bmBase.ValFS(DBNull.Value))
        Assert.Equal(7.0, bmBase.ValFS("+7"))
    End Sub

    <Fact>
    Public Sub QuotStrDoublesQuotes()
        ' Each embedded single quote is doubled and the whole value is wrapped in single quotes,
        ' ready for SQL.
        Assert.Equal("'O''Neil'", bmBase.QuotStr("O'Neil", False))
    End Sub

    <Fact>
    Public Sub TransLateColorReadsVBColoursElseDefault()
        ' VB colour literals are in BGR order, so &HFF0000 is blue; a trailing & suffix also
        ' parses, and a colour name falls back to the default.
        Assert.Equal(Color.Blue.ToArgb(), bmBase.TransLateColor("&HFF0000", Color.Cyan).ToArgb())
        Assert.Equal(Color.Lime.ToArgb(), bmBase.TransLateColor("&H00FF00&", Color.Cyan, True).ToArgb())
        Assert.Equal(Color.Cyan, bmBase.TransLateColor("Red", Color.Cyan))
    End Sub

    <Fact>
    Public Sub WriteAPLogRecordsARow()
        TestDb.OpenDB()
        bmBase.WriteAPLog("AP403", "生產資料輸入", "APLOG test row", Nothing)
        Dim rs As FitsRS = FitsDB.goFC.Execute("SELECT APID, UserID, StoreID FROM APLOG WHERE LogMsg = 'APLOG test row'")
        Assert.False(rs.EOF)
        ' WriteAPLog takes no user or store, yet the row carries the current gUserID and gStoreID.
        Assert.Equal("AP403|" & bmBase.gUserID & "|" & bmBK3.gStoreID, rs!APID & "|" & rs!UserID & "|" & rs!StoreID)
    End Sub
End Class
