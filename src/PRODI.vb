''' <summary>A production batch's line (table PRODI).</summary>
Public Class PRODI
    Inherits FitsData
    ''' <summary>
    ''' Starts with no fields. Only the properties that were set are inserted by AddNew; the row's
    ''' other columns get whatever the table gives them.
    ''' </summary>
    Sub New()
        MyBase.New("PRODI")
    End Sub
    Public Property ProdID() As String
        Get
            Return Item("ProdID")
        End Get
        Set(ByVal Value As String)
            Me.Item("ProdID") = Value
        End Set
    End Property
    Public Property OPDate() As Date
        Get
            ' Raises when OPDate was never set, because Item then gives "" and CDate cannot read
            ' it.
            Return CDate(Item("OPDate"))
        End Get
        Set(ByVal Value As Date)
            Me.Item("OPDate") = Value
        End Set
    End Property
    Public Property ProdTime() As String
        Get
            Return Item("ProdTime")
        End Get
        Set(ByVal Value As String)
            Me.Item("ProdTime") = Value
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
    Public Property TypeNo() As Integer
        Get
            ' Val reads the leading number and ignores culture: a field never set ("") gives 0,
            ' and "12abc" gives 12.
            Return Val(Item("TypeNo"))
        End Get
        Set(ByVal Value As Integer)
            ' Stored as an Integer; AddNew turns it into invariant text.
            Me.Item("TypeNo") = Value
        End Set
    End Property
    Public Property ListNo() As Integer
        Get
            Return Val(Item("ListNo"))
        End Get
        Set(ByVal Value As Integer)
            Me.Item("ListNo") = Value
        End Set
    End Property
    Public Property ItemName() As String
        Get
            Return Item("ItemName")
        End Get
        Set(ByVal Value As String)
            Me.Item("ItemName") = Value
        End Set
    End Property
    Public Property ItemType() As String
        Get
            Return Item("ItemType")
        End Get
        Set(ByVal Value As String)
            Me.Item("ItemType") = Value
        End Set
    End Property
    Public Property Price() As Decimal
        Get
            ' Val returns a Double that is converted to Decimal. A text "1,234" gives 1, because
            ' Val stops at the comma.
            Return Val(Item("Price"))
        End Get
        Set(ByVal Value As Decimal)
            ' Stored as a Decimal, which AddNew sends as invariant text, e.g. 12.5 becomes "12.5".
            Me.Item("Price") = Value
        End Set
    End Property
    Public Property Qty() As Decimal
        Get
            Return Val(Item("Qty"))
        End Get
        Set(ByVal Value As Decimal)
            Me.Item("Qty") = Value
        End Set
    End Property
    Public Property Amt() As Decimal
        Get
            ' Kept as set; nothing here derives it from Price and Qty.
            Return Val(Item("Amt"))
        End Get
        Set(ByVal Value As Decimal)
            Me.Item("Amt") = Value
        End Set
    End Property
    Public Property PriceCap() As String
        Get
            ' Text kept as given; Price keeps the number separately.
            Return Item("PriceCap")
        End Get
        Set(ByVal Value As String)
            Me.Item("PriceCap") = Value
        End Set
    End Property
    Public Property PriceType() As String
        Get
            Return Item("PriceType")
        End Get
        Set(ByVal Value As String)
            Me.Item("PriceType") = Value
        End Set
    End Property
End Class
