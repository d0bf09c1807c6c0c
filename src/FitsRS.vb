''' <summary>
''' A query's rows, all held in memory. Values are kept as strings (NULL as ""); a field is
''' found by name without regard to case, since PostgreSQL folds unquoted names to lower case.
''' </summary>
Public Class FitsRS
    Implements IRecordSetBase

    ''' <summary>
    ''' Field names in the reader's column order; position i here matches mTypes(i) and slot i of
    ''' each row array.
    ''' </summary>
    Private msNames As New List(Of String)
    Private mTypes As New List(Of FitsDataType)
    Private mRows As New List(Of String())
    ''' <summary>
    ''' Index of the current row; it starts at 0, so a new set stands on its first row, or at EOF
    ''' when it has no rows. MoveNext and MovePrevious keep it between -1 and mRows.Count.
    ''' </summary>
    Private miPos As Integer

    ''' <summary>Reads every row of the reader's current result.</summary>
    Friend Sub New(ByVal pReader As System.Data.Common.DbDataReader)
        ' Names and types are read once, before any row, and do not change afterwards.
        Dim i As Integer
        For i = 0 To pReader.FieldCount - 1
            msNames.Add(pReader.GetName(i))
            mTypes.Add(TypeOfField(pReader.GetFieldType(i)))
        Next
        ' Reads only the reader's current result; ExecuteCmd skips any later results afterwards.
        Do While pReader.Read()
            ' A VB array bound is the last index, so FieldCount - 1 gives one slot per column.
            Dim vRow(pReader.FieldCount - 1) As String
            For i = 0 To pReader.FieldCount - 1
                ' Every value becomes text here, so a NULL and an empty string both read back as
                ' "".
                vRow(i) = ValueText(pReader.GetValue(i))
            Next
            mRows.Add(vRow)
        Loop
    End Sub

    ''' <summary>
    ''' Maps the column's .NET type to a FitsDataType; any type not listed, such as Boolean, Guid or
    ''' an unsigned integer, gives Unknown.
    ''' </summary>
    Private Shared Function TypeOfField(ByVal pType As Type) As FitsDataType
        Select Case Type.GetTypeCode(pType)
            Case TypeCode.String, TypeCode.Char
                Return FitsDataType.Text
            Case TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.Decimal, TypeCode.Double, TypeCode.Single, TypeCode.Byte
                Return FitsDataType.Numeric
            Case TypeCode.DateTime
                Return FitsDataType.DateTime
            Case Else
                Return FitsDataType.Unknown
        End Select
    End Function

    ''' <summary>A date without time reads as yyyy/MM/dd; numbers in invariant form.</summary>
    Private Shared Function ValueText(ByVal pValue As Object) As String
        If pValue Is DBNull.Value Then Return ""
        If TypeOf pValue Is Date Then
            Dim d As Date = pValue
            ' Midnight drops the time: 2025-01-05 00:00 gives "2025/01/05", while 2025-01-05 14:30
            ' gives "2025/01/05 14:30:00".
            If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)
            Return d.ToString("yyyy/MM/dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        End If
        ' The invariant culture keeps a decimal point whatever the user's culture, e.g. 12.5 gives
        ' "12.5".
        Return Convert.ToString(pValue, Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Lets FitsData copy a row's columns by name.
    ''' </summary>
    Friend ReadOnly Property FieldName(ByVal Index As Integer) As String
        Get
            Return msNames(Index)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal FieldName As String) As String Implements IRecordSetBase.Item
        Get
            Dim i As Integer = IndexOf(FieldName)
            ' An unknown name raises with the name in the message.
            If i < 0 Then Throw New IndexOutOfRangeException("Field not found: " & FieldName)
            ' At EOF miPos is -1 or mRows.Count, so reading a value there raises from the list.
            Return mRows(miPos)(i)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As String Implements IRecordSetBase.Item
        Get
            Return mRows(miPos)(Index)
        End Get
    End Property

    ''' <summary>True past the last row (and before the first).</summary>
    Public ReadOnly Property EOF() As Boolean Implements IRecordSetBase.EOF
        Get
            Return miPos < 0 Or miPos >= mRows.Count
        End Get
    End Property

    ''' <summary>
    ''' With 2 rows: from 0 it moves to 1 and returns True; from 1 it moves to 2 and returns False;
    ''' further calls stay at 2.
    ''' </summary>
    Public Function MoveNext() As Boolean Implements IRecordSetBase.MoveNext
        If miPos < mRows.Count Then miPos += 1
        Return Not EOF
    End Function

    ''' <summary>
    ''' From row 0 it moves to -1 and returns False; at -1 it stays there.
    ''' </summary>
    Public Function MovePrevious() As Boolean Implements IRecordSetBase.MovePrevious
        If miPos >= 0 Then miPos -= 1
        Return Not EOF
    End Function

    ''' <summary>
    ''' On an empty set this gives -1, so it returns False.
    ''' </summary>
    Public Function MoveLast() As Boolean Implements IRecordSetBase.MoveLast
        miPos = mRows.Count - 1
        Return Not EOF
    End Function

    Public Function MoveFirst() As Boolean Implements IRecordSetBase.MoveFirst
        miPos = 0
        Return Not EOF
    End Function

    ''' <summary>
    ''' Counts columns from the names, so it holds even when there are no rows.
    ''' </summary>
    Public ReadOnly Property FieldCount() As Integer Implements IRecordSetBase.FieldCount
        Get
            Return msNames.Count
        End Get
    End Property

    Public ReadOnly Property DataType(ByVal Index As Integer) As FitsDataType Implements IRecordSetBase.DataType
        Get
            Return mTypes(Index)
        End Get
    End Property

    ''' <summary>-1 when there is no such field.</summary>
    Public ReadOnly Property IndexOf(ByVal psFieldName As String) As Integer Implements IRecordSetBase.IndexOf
        Get
            ' FindIndex gives the first match, so of two columns whose names differ only by case,
            ' the later one cannot be reached by name.
            Return msNames.FindIndex(Function(s) String.Equals(s, psFieldName, StringComparison.OrdinalIgnoreCase))
        End Get
    End Property

    ''' <summary>True when the result has no rows.</summary>
    Public ReadOnly Property IsNull() As Boolean Implements IRecordSetBase.IsNull
        Get
            ' True only for a result with no rows, not for a NULL value.
            Return mRows.Count = 0
        End Get
    End Property

    Public Function WriteToFile(ByVal psFileName As String, _
                Optional ByVal psTableName As String = "", _
                Optional ByVal pbAppend As Boolean = False, _
                Optional ByVal pbQuot As Boolean = True, _
                Optional ByVal psSeparator As String = ",") As Boolean Implements IRecordSetBase.WriteToFile
        ' Uses the platform's default text encoding.
        Return WriteToFile(psFileName, System.Text.Encoding.Default, psTableName, pbAppend, pbQuot, psSeparator)
    End Function

    ''' <summary>
    ''' Writes every row, one line each (see WriteToLine), after a line with the table name when
    ''' one is given. The current row is kept.
    ''' </summary>
    Public Function WriteToFile(ByVal psFileName As String, ByVal pEncoding As System.Text.Encoding, _
                Optional ByVal psTableName As String = "", _
                Optional ByVal pbAppend As Boolean = False, _
                Optional ByVal pbQuot As Boolean = True, _
                Optional ByVal psSeparator As String = ",") As Boolean Implements IRecordSetBase.WriteToFile
        ' The loop below moves miPos itself so that WriteToLine reads each row in turn; the saved
        ' position is put back once the file is closed.
        Dim viPos As Integer = miPos
        ' When pbAppend is False an existing file is overwritten.
        Using vFile As New IO.StreamWriter(psFileName, pbAppend, pEncoding)
            If psTableName <> "" Then vFile.WriteLine(psTableName)
            For miPos = 0 To mRows.Count - 1
                vFile.WriteLine(WriteToLine(pbQuot, psSeparator))
            Next
        End Using
        miPos = viPos
        Return True
    End Function

    ''' <summary>The current row's values joined by psSeparator; quoted with "" doubled when pbQuot.</summary>
    Public Function WriteToLine( _
                Optional ByVal pbQuot As Boolean = True, _
                Optional ByVal psSeparator As String = ",") As String Implements IRecordSetBase.WriteToLine
        ' One slot per column; with no columns the line is "".
        Dim vValues(msNames.Count - 1) As String
        Dim i As Integer
        For i = 0 To msNames.Count - 1
            vValues(i) = mRows(miPos)(i)
            ' ab"c is written as "ab""c". Without pbQuot a value holding the separator is written
            ' unchanged.
            If pbQuot Then vValues(i) = """" & vValues(i).Replace("""", """""") & """"
        Next
        Return String.Join(psSeparator, vValues)
    End Function

    Public Function WriteToCSV(ByVal psFileName As String, _
                Optional ByVal psTableName As String = "", _
                Optional ByVal pbAppend As Boolean = False) As Boolean Implements IRecordSetBase.WriteToCSV
        ' Always quoted and comma-separated, in the default encoding of the first overload.
        Return WriteToFile(psFileName, psTableName, pbAppend, True, ",")
    End Function
End Class
