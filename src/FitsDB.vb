''' <summary>The program's database connection, opened at start.</summary>
Public Module FitsDB
    Public goFC As FitsConnection

    ''' <summary>Opens goFC on the ConnectionString setting; bmADODB.gCnt is the same connection.</summary>
    Public Sub OpenDB()
        goFC = New FitsConnection(My.Settings.ConnectionString)
        bmADODB.gCnt = goFC
    End Sub
End Module
