''' <summary>
''' Executes a statement string into an IRecordSetBase; ByRef piRecAffected lets implementations
''' pass a value back.
''' </summary>
Public Interface IConnection
    Function Execute(Optional ByVal psSQL As String = "", Optional ByRef piRecAffected As Integer = 0) As IRecordSetBase
End Interface
