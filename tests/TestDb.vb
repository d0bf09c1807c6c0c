' Test helper: points the program's settings at the throwaway database that tests/run started.
Public Module TestDb
    Public ReadOnly Property ConnectionString As String
        Get
            Return Environment.GetEnvironmentVariable("AP403_TEST_CONN")
        End Get
    End Property
End Module
