' Contract for a cursor over tabular results: fields are read as strings by name or position, Move
' methods navigate with EOF marking the end, and rows can be exported as delimited text.
Option Strict On
Option Explicit On

Public Interface IRecordSetBase
    ''' <summary>
    ''' Item is overloaded, so the argument type picks lookup by field name or by position.
    ''' </summary>
    ReadOnly Property Item(ByVal FieldName As String) As String
    ReadOnly Property Item(ByVal Index As Integer) As String
    ReadOnly Property EOF() As Boolean
    Function MoveNext() As Boolean
    Function MovePrevious() As Boolean
    Function MoveLast() As Boolean
    Function MoveFirst() As Boolean
    ReadOnly Property FieldCount() As Integer
    ReadOnly Property DataType(ByVal Index As Integer) As FitsDataType
    ReadOnly Property IndexOf(ByVal psFieldName As String) As Integer
    ReadOnly Property IsNull() As Boolean
    Function WriteToFile(ByVal psFileName As String, _
                Optional ByVal psTableName As String = "", _
                Optional ByVal pbAppend As Boolean = False, _
                Optional ByVal pbQuot As Boolean = True, _
                Optional ByVal psSeparator As String = ",") As Boolean
    ''' <summary>
    ''' Same as the overload above, but with an explicit text encoding for the written file.
    ''' </summary>
    Function WriteToFile(ByVal psFileName As String, ByVal pEncoding As System.Text.Encoding, _
                Optional ByVal psTableName As String = "", _
                Optional ByVal pbAppend As Boolean = False, _
                Optional ByVal pbQuot As Boolean = True, _
                Optional ByVal psSeparator As String = ",") As Boolean
    ''' <summary>
    ''' Returns delimited text rather than writing a file, with the same quoting and comma defaults.
    ''' </summary>
    Function WriteToLine( _
                Optional ByVal pbQuot As Boolean = True, _
                Optional ByVal psSeparator As String = ",") As String
    Function WriteToCSV(ByVal psFileName As String, _
                Optional ByVal psTableName As String = "", _
                Optional ByVal pbAppend As Boolean = False) As Boolean
End Interface
