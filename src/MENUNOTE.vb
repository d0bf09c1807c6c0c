''' <summary>A preset item note (table MENUNOTE).</summary>
Public Class MENUNOTE
    Inherits FitsData
    ''' <summary>
    ''' Built only from a record set's current row, so it takes every column of that row, not only
    ''' ItemNote and Remark.
    ''' </summary>
    Sub New(ByVal pRS As FitsRS)
        MyBase.New("MENUNOTE", pRS)
    End Sub
    Public Property ItemNote() As String
        Get
            ' Gives "" when the row had no such column.
            Return Item("ItemNote")
        End Get
        Set(ByVal Value As String)
            Me.Item("ItemNote") = Value
        End Set
    End Property
    Public Property Remark() As String
        Get
            Return Item("Remark")
        End Get
        Set(ByVal Value As String)
            Me.Item("Remark") = Value
        End Set
    End Property
End Class
