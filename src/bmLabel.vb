' Production label routines for the label printer models that fmAP403.cmdPrintLabel_Click passes.
' Each prints PrtQty labels, one page per label, on the printer named Printer (the setting
' AP7\KP\LabelPrinter; empty keeps the default printer) through the vsp of a frmVSPBlank that is
' never shown: labels go straight to the printer, without a preview.
Public Module bmLabel

    ' Twips per millimetre.
    Private Const MM As Double = 1440 / 25.4

    ' 35 x 25 mm: name, price, item code, the caption lines, production and expiry dates.
    Public Sub TDP_35X25P(ByVal PrtQty As String, ByVal ItemName As String, ByVal Price As String, ByVal ItemCode As String, _
                          ByVal PriceCap1 As String, ByVal PriceCap2 As String, ByVal PriceCap3 As String, _
                          ByVal ProdDate As String, ByVal EndDate As String, ByVal Printer As String)
        PrintLabel(PrtQty, Printer, 35, 25, ItemName, PriceLine(Price, ItemCode), PriceCap1, PriceCap2, PriceCap3, _
                   "製造日期:" & ProdDate, IIf(EndDate = "", "", "有效日期:" & EndDate))
    End Sub

    ' The same label as TDP_35X25P.
    Public Sub TDP_35X25B(ByVal PrtQty As String, ByVal ItemName As String, ByVal Price As String, ByVal ItemCode As String, _
                          ByVal PriceCap1 As String, ByVal PriceCap2 As String, ByVal PriceCap3 As String, _
                          ByVal ProdDate As String, ByVal EndDate As String, ByVal Printer As String)
        TDP_35X25P(PrtQty, ItemName, Price, ItemCode, PriceCap1, PriceCap2, PriceCap3, ProdDate, EndDate, Printer)
    End Sub

    ' 35 x 25 mm without the dates.
    Public Sub TDP_35X25C(ByVal PrtQty As String, ByVal ItemName As String, ByVal Price As String, ByVal ItemCode As String, _
                          ByVal PriceCap1 As String, ByVal PriceCap2 As String, ByVal PriceCap3 As String, ByVal Printer As String)
        PrintLabel(PrtQty, Printer, 35, 25, ItemName, PriceLine(Price, ItemCode), PriceCap1, PriceCap2, PriceCap3)
    End Sub

    ' 40 x 30 mm: name (with the price per kilo), price, item code, weight and packing date lines.
    Public Sub TDP_F40(ByVal PrtQty As String, ByVal ItemName As String, ByVal Price As String, ByVal ItemCode As String, _
                       ByVal PriceCap1 As String, ByVal PriceCap2 As String, ByVal Printer As String)
        PrintLabel(PrtQty, Printer, 40, 30, ItemName, PriceLine(Price, ItemCode), PriceCap1, PriceCap2)
    End Sub

    ' Price and item code share a line, so a 35 x 25 mm label takes all seven lines.
    Private Function PriceLine(ByVal Price As String, ByVal ItemCode As String) As String
        Return Trim("售價:" & Price & "  " & ItemCode)
    End Function

    ' The margins keep the text inside a piW x piH mm label at the top left of each page; the
    ' first line (the name) is bold, empty lines are left out.
    Private Sub PrintLabel(ByVal PrtQty As String, ByVal Printer As String, ByVal piW As Integer, ByVal piH As Integer, _
                           ByVal ParamArray psLines() As String)
        Dim vsp As New frmVSPBlank
        Dim i As Integer, j As Integer
        With vsp.vsp
            If Printer <> "" Then .Device = Printer
            .Preview = False
            .MarginLeft = 2 * MM
            .MarginTop = 2 * MM
            .MarginRight = .PageWidth - (piW - 2) * MM
            .MarginBottom = .PageHeight - (piH - 1) * MM
            .FontSize = 7
            .StartDoc()
            For i = 1 To ValFS(PrtQty)
                If i > 1 Then .NewPage()
                For j = 0 To UBound(psLines)
                    .FontBold = (j = 0)
                    If psLines(j) <> "" Then .Paragraph = psLines(j)
                Next
            Next
            .EndDoc()
        End With
        vsp.Dispose()
    End Sub
End Module
