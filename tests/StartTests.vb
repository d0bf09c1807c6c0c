' The start: settings read, connection opened, fmAP403 up with the categories from the database.
Public Class StartTests
    <Fact>
    Public Sub StartShowsCategoriesAndFirstCategoryItems()
        TestApp.Reset("INSERT INTO MENUTYPE (TypeNo, TypeName) VALUES (1, '麵包'), (2, '蛋糕')",
                      "INSERT INTO MENUITEM (TypeNo, ItemNo, ItemName, Price1) VALUES (1, 1, '吐司', 35), (1, 2, '菠蘿', 25), (2, 1, '乳酪蛋糕', 80)")
        Dim f = TestApp.StartMain()
        Try
            Assert.Equal({"麵包", "蛋糕"}, TestApp.Captions(f.pnlMenuType))
            Assert.Equal({"吐司", "菠蘿"}, TestApp.Captions(f.pnlMenuItem))
        Finally
            f.Close()
        End Try
    End Sub
End Class
