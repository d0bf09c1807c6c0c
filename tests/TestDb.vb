' Test helper: points the program's settings at the throwaway database that tests/run started.
Public Module TestDb
    Public ReadOnly Property ConnectionString As String
        Get
            Return Environment.GetEnvironmentVariable("AP403_TEST_CONN")
        End Get
    End Property

    ''' <summary>Reads the settings and opens FitsDB.goFC (and gCnt) on the test database, as the start does, once.</summary>
    Public Sub OpenDB()
        If FitsDB.goFC IsNot Nothing Then Exit Sub
        AP403.My.MySettings.Default("ConnectionString") = ConnectionString
        bmBase.LoadSettings()
        FitsDB.OpenDB()
    End Sub
End Module
