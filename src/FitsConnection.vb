''' <summary>
''' The program's PostgreSQL connection (Npgsql), kept open. Parameters live in xxPARAM
''' (ParamName, ParamValue), running numbers in xxNO (NoType, Custom, LastNo).
''' </summary>
Public Class FitsConnection
    Implements IConnection

    Private mCnt As Npgsql.NpgsqlConnection

    ''' <summary>The statement Execute runs when it is given none.</summary>
    Public Property SQL As String = ""

    Public Sub New(ByVal psConnectionString As String)
        mCnt = New Npgsql.NpgsqlConnection(psConnectionString)
        mCnt.Open()
    End Sub

    ''' <summary>
    ''' Runs psSQL as written (SQL when psSQL is ""). Returns its rows, or an empty set at EOF for a
    ''' statement without rows; piRecAffected gets the rows affected. Errors are raised.
    ''' </summary>
    Public Function Execute(Optional ByVal psSQL As String = "", Optional ByRef piRecAffected As Integer = 0) As FitsRS
        If psSQL = "" Then psSQL = SQL
        Using vCmd As New Npgsql.NpgsqlCommand(psSQL, mCnt)
            Return ExecuteCmd(vCmd, piRecAffected)
        End Using
    End Function

    Private Function IConnection_Execute(Optional ByVal psSQL As String = "", Optional ByRef piRecAffected As Integer = 0) As IRecordSetBase Implements IConnection.Execute
        Return Execute(psSQL, piRecAffected)
    End Function

    Friend Function ExecuteCmd(ByVal pCmd As Npgsql.NpgsqlCommand, Optional ByRef piRecAffected As Integer = 0) As FitsRS
        pCmd.Connection = mCnt
        Using vReader = pCmd.ExecuteReader()
            Dim vRS As New FitsRS(vReader)
            Do While vReader.NextResult()
            Loop
            piRecAffected = vReader.RecordsAffected
            Return vRS
        End Using
    End Function

    Private Function NewCommand(ByVal psSQL As String, ByVal ParamArray pValues() As Object) As Npgsql.NpgsqlCommand
        Dim vCmd As New Npgsql.NpgsqlCommand(psSQL)
        Dim i As Integer
        For i = 0 To pValues.Length - 1
            vCmd.Parameters.AddWithValue("p" & i, pValues(i))
        Next
        Return vCmd
    End Function

    ''' <summary>False when the parameter is not set; psValue is then left as it was.</summary>
    Public Function GetParamValue(ByVal psName As String, ByRef psValue As String) As Boolean
        Dim vRS As FitsRS = ExecuteCmd(NewCommand("SELECT ParamValue FROM xxPARAM WHERE ParamName = @p0", psName))
        If vRS.EOF Then Return False
        psValue = vRS(0)
        Return True
    End Function

    Public Function Param(ByVal psName As String, ByVal psDefault As String) As String
        GetParamValue(psName, psDefault)
        Return psDefault
    End Function

    ''' <summary>Description of a code in xxCODE; False when there is no such code.</summary>
    Public Function GetCodeDscp(ByVal psCodeType As String, ByVal psCode As String, ByRef psDscp As String) As Boolean
        Dim vRS As FitsRS = ExecuteCmd(NewCommand("SELECT Dscp FROM xxCODE WHERE CodeType = @p0 AND Code = @p1", psCodeType, psCode))
        If vRS.EOF Then Return False
        psDscp = vRS(0)
        Return True
    End Function

    ''' <summary>
    ''' Hands out the next running number for (psNoType, psCustom), starting at 1, in one atomic
    ''' statement. piIndex gets the number, psNo its text.
    ''' </summary>
    Public Function GetNextXXNo(ByVal psNoType As String, ByVal psCustom As String, ByRef piIndex As Integer, ByRef psNo As String) As Boolean
        Dim vRS As FitsRS = ExecuteCmd(NewCommand("INSERT INTO xxNO (NoType, Custom, LastNo) VALUES (@p0, @p1, 1)" & _
            " ON CONFLICT (NoType, Custom) DO UPDATE SET LastNo = xxNO.LastNo + 1 RETURNING LastNo", psNoType, psCustom))
        piIndex = CInt(vRS(0))
        psNo = vRS(0)
        Return True
    End Function

    ''' <summary>The SQL literal of a date, e.g. '2025-01-05'.</summary>
    Public Function QuotDate(ByVal pvDate As Object) As String
        Return "'" & CDate(pvDate).ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & "'"
    End Function
End Class
