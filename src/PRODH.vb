''' <summary>A production batch's header (table PRODH).</summary>
Public Class PRODH
    Inherits FitsData
    ''' <summary>
    ''' Starts with no fields. AddNew inserts only the properties that were set, so the row's other
    ''' columns get whatever the table gives them.
    ''' </summary>
    Sub New()
        MyBase.New("PRODH")
    End Sub
    Public Property OPDate() As Date
        Get
            ' Item gives "" for a field never set, so reading OPDate before setting it raises in
            ' CDate.
            Return CDate(Item("OPDate"))
        End Get
        Set(ByVal Value As Date)
            ' Kept as a Date, so AddNew sends it as "yyyy-MM-dd HH:mm:ss" text.
            Me.Item("OPDate") = Value
        End Set
    End Property
    Public Property ProdID() As String
        Get
            Return Item("ProdID")
        End Get
        Set(ByVal Value As String)
            Me.Item("ProdID") = Value
        End Set
    End Property
    ''' <summary>
    ''' Kept as the text given; nothing here checks its form.
    ''' </summary>
    Public Property ProdTime() As String
        Get
            Return Item("ProdTime")
        End Get
        Set(ByVal Value As String)
            Me.Item("ProdTime") = Value
        End Set
    End Property
    Public Property UserID() As String
        Get
            Return Item("UserID")
        End Get
        Set(ByVal Value As String)
            Me.Item("UserID") = Value
        End Set
    End Property
    Public Property POSID() As String
        Get
            Return Item("POSID")
        End Get
        Set(ByVal Value As String)
            Me.Item("POSID") = Value
        End Set
    End Property
    Public Property StoreID() As String
        Get
            Return Item("StoreID")
        End Get
        Set(ByVal Value As String)
            Me.Item("StoreID") = Value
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
