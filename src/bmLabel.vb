' Production label routines for the label printer models that fmAP403.cmdPrintLabel_Click passes.
Public Module bmLabel

    Public Sub TDP_35X25P(ByVal PrtQty As String, ByVal ItemName As String, ByVal Price As String, ByVal ItemCode As String, _
                          ByVal PriceCap1 As String, ByVal PriceCap2 As String, ByVal PriceCap3 As String, _
                          ByVal ltrm As String, ByVal WJ As String, ByVal Printer As String)
    End Sub

    Public Sub TDP_35X25B(ByVal PrtQty As String, ByVal ItemName As String, ByVal Price As String, ByVal ItemCode As String, _
                          ByVal PriceCap1 As String, ByVal PriceCap2 As String, ByVal PriceCap3 As String, _
                          ByVal ltrm As String, ByVal WJ As String, ByVal Printer As String)
    End Sub

    Public Sub TDP_35X25C(ByVal PrtQty As String, ByVal ItemName As String, ByVal Price As String, ByVal ItemCode As String, _
                          ByVal PriceCap1 As String, ByVal PriceCap2 As String, ByVal PriceCap3 As String, ByVal Printer As String)
    End Sub

    Public Sub TDP_F40(ByVal PrtQty As String, ByVal ItemName As String, ByVal Price As String, ByVal ItemCode As String, _
                       ByVal PriceCap1 As String, ByVal PriceCap2 As String, ByVal Printer As String)
    End Sub
End Module
