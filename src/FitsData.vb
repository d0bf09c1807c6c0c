''' <summary>
''' One record of a table, its fields by name without regard to case. AddNew inserts the fields
''' that were set (or read from a record set) as a new row.
''' </summary>
Public Class FitsData
    Private msTable As String
    Private mCnt As FitsConnection
    Private mFields As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(ByVal psTable As String)
        msTable = psTable
    End Sub

    Public Sub New(ByVal psTable As String, ByVal pCnt As FitsConnection)
        msTable = psTable
        mCnt = pCnt
    End Sub

    ''' <summary>Takes the current record's values.</summary>
    Public Sub New(ByVal psTable As String, ByVal pRS As FitsRS)
        msTable = psTable
        Dim i As Integer
        For i = 0 To pRS.FieldCount - 1
            mFields(pRS.FieldName(i)) = pRS(i)
        Next
    End Sub

    ''' <summary>A field's value as it was set; "" for a field never set.</summary>
    Public Property Item(ByVal psField As String) As Object
        Get
            If mFields.ContainsKey(psField) Then Return mFields(psField)
            Return ""
        End Get
        Set(ByVal Value As Object)
            mFields(psField) = Value
        End Set
    End Property

    ''' <summary>
    ''' Inserts the fields set, on pCnt (or the connection given to New). Each value goes as an
    ''' untyped text parameter that PostgreSQL casts to its column's type. Errors are raised.
    ''' </summary>
    Public Function AddNew(ByVal pCnt As FitsConnection) As Boolean
        If pCnt Is Nothing Then pCnt = mCnt
        Dim vCmd As New Npgsql.NpgsqlCommand()
        Dim vNames As New List(Of String)
        Dim vParams As New List(Of String)
        For Each vField In mFields
            Dim vParam = vCmd.Parameters.Add("p" & vParams.Count, NpgsqlTypes.NpgsqlDbType.Unknown)
            If vField.Value Is Nothing Then
                vParam.Value = DBNull.Value
            ElseIf TypeOf vField.Value Is Date Then
                vParam.Value = CDate(vField.Value).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
            Else
                vParam.Value = Convert.ToString(vField.Value, Globalization.CultureInfo.InvariantCulture)
            End If
            vNames.Add(vField.Key)
            vParams.Add("@" & vParam.ParameterName)
        Next
        vCmd.CommandText = "INSERT INTO " & msTable & " (" & String.Join(", ", vNames) & ") VALUES (" & String.Join(", ", vParams) & ")"
        Dim viRecAffected As Integer
        pCnt.ExecuteCmd(vCmd, viRecAffected)
        Return viRecAffected = 1
    End Function
End Class
