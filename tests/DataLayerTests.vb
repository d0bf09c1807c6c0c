''' <summary>
''' Tests the data layer directly against the database that the constructor opens before each test:
''' a PRODI record added and read back, parameter lookups with defaults, per-key numbering from
''' GetNextXXNo, recordset movement past the end and back, and CSV export. FitsRS returns fields as
''' strings, with OPDate as yyyy/MM/dd, and finds them regardless of name case.
''' </summary>
Public Class DataLayerTests
    Public Sub New()
        TestDb.OpenDB()
    End Sub

    <Fact>
    Public Sub ProdLineAddedIsReadBack()
        Dim r As New PRODI
        r.ProdID = "P250105-01"
        r.OPDate = "2025/01/05"
        r.TypeNo = 901
        r.ItemName = "吐司"
        r.Price = "9.9"
        r.Qty = "3"
        r.Amt = "29.7"
        Assert.True(r.AddNew(goFC))
        Dim rs As FitsRS = goFC.Execute("SELECT * FROM PRODI WHERE OPDate = " & goFC.QuotDate("2025/01/05"))
        Assert.Equal("P250105-01", rs!ProdID)
        Assert.Equal("吐司", rs!ItemName)
        Assert.Equal("9.9", rs("PRICE"))
        Assert.Equal("3", rs!Qty)
        Assert.Equal("2025/01/05", rs!OPDate)
        rs.MoveNext()
        Assert.True(rs.EOF)
    End Sub

    <Fact>
    Public Sub ParameterPresentAndAbsent()
        Dim n As Integer
        ' An INSERT returns a recordset already at EOF and reports the affected row count through
        ' the ByRef argument.
        Assert.True(goFC.Execute("INSERT INTO xxPARAM (ParamName, ParamValue) VALUES ('TestFlag', 'y')", n).EOF)
        Assert.Equal(1, n)
        Dim v As Object = Nothing
        Assert.True(GetParamValue("TestFlag", v, Nothing))
        Assert.Equal("y", v)
        Assert.False(goFC.GetParamValue("TestMissing", v))
        Assert.Equal("N", goFC.Param("TestMissing", "N"))
    End Sub

    <Fact>
    Public Sub NumbersCountUpPerKey()
        Dim i As Object = Nothing, s As String = ""
        ' Numbering counts up from 1 for each key, so a new date key starts again at 1.
        Assert.True(goFC.GetNextXXNo("TEST", "20250105", i, s))
        Assert.Equal(1, i)
        goFC.GetNextXXNo("TEST", "20250105", i, s)
        Assert.Equal(2, i)
        goFC.GetNextXXNo("TEST", "20250106", i, s)
        Assert.Equal(1, i)
    End Sub

    <Fact>
    Public Sub RecordSetWalksPastTheEndAndBack()
        Dim rs As FitsRS = goFC.Execute("SELECT * FROM (VALUES (1, 'a'), (2, 'b')) v(No, Name)")
        Assert.Equal("a", rs!NAME)
        Assert.True(rs.MoveNext())
        Assert.Equal("2", rs!No)
        ' MoveNext past the last row returns False and sets EOF; MovePrevious goes back to that
        ' last row.
        Assert.False(rs.MoveNext())
        Assert.True(rs.EOF)
        rs.MovePrevious()
        Assert.False(rs.EOF)
        Assert.Equal("b", rs(1))
    End Sub

    <Fact>
    Public Sub WriteToCSVWritesEveryRow()
        Dim rs As FitsRS = goFC.Execute("SELECT * FROM (VALUES (1, 'a""b'), (2, NULL)) v(No, Name)")
        Dim f As String = IO.Path.GetTempFileName()
        Assert.True(rs.WriteToCSV(f, "V"))
        ' The title becomes the first line, and every field is quoted: an embedded quote is
        ' doubled and NULL becomes an empty quoted field.
        Assert.Equal({"V", """1"",""a""""b""", """2"","""""}, IO.File.ReadAllLines(f))
        IO.File.Delete(f)
    End Sub
End Class
