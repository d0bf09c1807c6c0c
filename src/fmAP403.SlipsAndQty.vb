' Builds and previews printed slips from the rows of the fgTmp grid and edits the quantity of the
' selected grid row. The three print handlers share the same flow: read a saved printer name,
' optionally point the report at it, lay out a header and one table row per grid line, total the
' quantity and amount columns, then show the preview dialog. The quantity handlers change the Qty
' cell of fgTmp.Row, call AdjustS2Qty, then either remove the row at zero or recompute its amount
' as quantity times price, and finally call CalcTotal.
Partial Public Class fmAP403
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints every data row of fgTmp as a four-column slip with item, quantity, price caption and
    ''' note, then totals quantity and amount across all rows.
    ''' </summary>
    Private Sub cmdPrintGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintGen.Click
        On Error GoTo ErrHand

        Dim msgTitle As String = ""
        ' GetSetting reads the per-user VB application setting; an empty result means no dedicated
        ' printer is configured and the report keeps its default device.
        Dim Dev = GetSetting("AP7", "KP", "CPrinter", "")

        Dim vsp As New frmVSPBlank
        ' The device is switched only when the user confirms the prompt; declining still prints,
        ' just to the default device.
        If Dev <> "" Then
            msgTitle = bmBase._T("使用出單機", "") & ":" & Dev & bmBase._T("列印", "") & "?"
            If frmSure.ShowMsg(msgTitle, "", True) Then
                vsp.vsp.Device = Dev
            End If
        End If

        Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Preview is turned on so the document is rendered into the frmVSPBlank dialog shown after
        ' EndDoc, rather than sent straight to the device.
        vsp.vsp.Preview = True

        Dim aLine, cFmt, hLine, pItem, pQty, pPriceCap, pTotQty, pTotAmt, pAmt

        With vsp.vsp
            .MarginLeft = 200
            .LineSpacing = 120
            .SpaceBefore = 70
            ' Wide pages are split into two columns so the narrow slip layout does not leave most
            ' of the page empty.
            If .PageWidth > 5000 Then .Columns = 2

            .StartDoc()
            ' With this separator, '#' ends a cell and ';' ends a row in the aLine, hLine and cFmt
            ' strings below.
            .TableSep = "#;"
            .FontSize = 12
            .FontBold = True
            .TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle
            .Paragraph = "     << " & bmBase._T("出入庫單", "") & " >>"
            .CurrentY = .CurrentY + 150
            .FontSize = 10
            .FontBold = False
            .Paragraph = bmBase._T("店別", "") & ": " & bmBK3.gStoreID
            .CurrentY = .CurrentY + 100
            .Paragraph = bmBase._T("日期", "") & ": " & mvProdDate
            .CurrentY = .CurrentY + 100
            .Paragraph = bmBase._T("時間", "") & ": " & txtProdTime.Text
            .CurrentY = .CurrentY + 100
            .Paragraph = bmBase._T("批次", "") & ": " & cmdProdID.Tag
            .CurrentY = .CurrentY + 100
            .FontSize = 9
            .TableBorder = VSPrinter8Lib.TableBorderSettings.tbAll
            ' Each cell spec is an alignment flag ('<' left, '^' centre) followed by a width,
            ' giving four columns; the header has an empty third title so the price caption column
            ' prints unlabelled.
            aLine = "<2000#^500#<550#700;"
            hLine = bmBase._T("項目名稱", "") & "#" & bmBase._T("數", "") & "##" & bmBase._T("備註", "") & ";"
            .AddTable(aLine, "", hLine)
            pTotQty = 0
            pTotAmt = 0
            ' Row 0 is the grid's header row, so data starts at 1; with no data rows the table is
            ' just the header and both totals print 0.
            For i As Integer = 1 To fgTmp.Rows - 1
                pPriceCap = fgTmp(i, FGTMP_PriceCap)
                pItem = fgTmp(i, FGTMP_ItemName)
                pQty = fgTmp(i, FGTMP_Qty)
                pTotQty = pTotQty + bmBase.ValFS(pQty)
                pAmt = fgTmp(i, FGTMP_Amt)
                ' ValFS turns the cell text into a number for the running totals, while the raw
                ' cell text is what is printed in the table.
                pTotAmt = pTotAmt + bmBase.ValFS(pAmt)
                cFmt = ""
                cFmt = cFmt & pItem & "#"
                cFmt = cFmt & pQty & "#"
                cFmt = cFmt & pPriceCap & "#"
                cFmt = cFmt & fgTmp(i, FGTMP_ItemNote) & ";"
                .AddTable(aLine, hLine, cFmt, " ", " ", True)
            Next
            .FontSize = 10
            .FontBold = True
            .CurrentY = .CurrentY + 200
            .TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle
            .Paragraph = bmBase._T("  總數量", "") & ": " & pTotQty
            .Paragraph = bmBase._T("  總金額", "") & ": " & pTotAmt
            .EndDoc()
        End With
        Cursor = System.Windows.Forms.Cursors.Default
        vsp.ShowDialog()
' Both the normal path and the error path end here, so the preview form is always disposed and the
' cursor restored; errors during cleanup are ignored.
ExitHere:
        On Error Resume Next
        vsp.Dispose()
        Cursor = System.Windows.Forms.Cursors.Default
        fgTmp.Focus()
        Exit Sub
ErrHand:
        ' ErrorProc receives the handler name so the reported error can be traced to this button.
        bmBase.ErrorProc("cmdPrintGen_Click")
        Resume ExitHere
        Resume Next
    End Sub

    ''' <summary>
    ''' Prints only the rows whose price caption matches the translated 轉出 text, showing the amount
    ''' column instead of the caption and adding a signature line.
    ''' </summary>
    Private Sub cmdPrintOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintOut.Click
        On Error GoTo ErrHand

        Dim msgTitle As String = ""
        Dim Dev = GetSetting("AP7", "KP", "CPrinter", "")

        Dim vsp As New frmVSPBlank
        If Dev <> "" Then
            msgTitle = bmBase._T("使用出單機", "") & ":" & Dev & bmBase._T("列印", "") & "?"
            If frmSure.ShowMsg(msgTitle, "", True) Then
                vsp.vsp.Device = Dev
            End If
        End If

        Cursor = System.Windows.Forms.Cursors.WaitCursor

        vsp.vsp.Preview = True

        Dim aLine, cFmt, hLine, pItem, pQty, pPriceCap, pTotQty, pTotAmt, pAmt
        With vsp.vsp
            .MarginLeft = 200
            .LineSpacing = 120
            .SpaceBefore = 70
            If .PageWidth > 5000 Then .Columns = 2

            .StartDoc()
            .TableSep = "#;"
            .FontSize = 12
            .FontBold = True
            .TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle
            .Paragraph = "          << " & bmBase._T("轉  出  單", "") & " >>"
            .CurrentY = .CurrentY + 150
            .FontSize = 10
            .FontBold = False
            .Paragraph = bmBase._T("店別", "") & ": " & bmBK3.gStoreID
            .CurrentY = .CurrentY + 100
            .Paragraph = bmBase._T("日期", "") & ": " & mvProdDate
            .CurrentY = .CurrentY + 100
            .Paragraph = bmBase._T("時間", "") & ": " & txtProdTime.Text
            .CurrentY = .CurrentY + 100
            .Paragraph = bmBase._T("批次", "") & ": " & cmdProdID.Tag
            .CurrentY = .CurrentY + 100
            .TableBorder = VSPrinter8Lib.TableBorderSettings.tbAll
            ' Right-aligned third column holds the amount; the fourth column is blank in both
            ' header and rows.
            aLine = "<2200#^500#>600#400;"
            hLine = bmBase._T("項目名稱", "") & "#" & bmBase._T("數", "") & "#" & bmBase._T("金額", "") & "#;"
            .AddTable(aLine, "", hLine)
            pTotQty = 0
            pTotAmt = 0
            For i As Integer = 1 To fgTmp.Rows - 1
                pPriceCap = fgTmp(i, FGTMP_PriceCap)
                ' Rows are skipped before totalling, so the printed totals cover only the matching
                ' rows, not the whole grid.
                If pPriceCap <> bmBase._T("轉出", "") Then
                    Continue For
                End If
                pItem = fgTmp(i, FGTMP_ItemName)
                pQty = fgTmp(i, FGTMP_Qty)
                pTotQty = pTotQty + bmBase.ValFS(pQty)
                pAmt = fgTmp(i, FGTMP_Amt)
                pTotAmt = pTotAmt + bmBase.ValFS(pAmt)
                cFmt = ""
                cFmt = cFmt & pItem & "#"
                cFmt = cFmt & pQty & "#"
                cFmt = cFmt & pAmt & "#"
                cFmt = cFmt & ";"
                .AddTable(aLine, hLine, cFmt, " ", " ", True)
            Next
            .FontSize = 10
            .FontBold = True
            .CurrentY = .CurrentY + 200
            .TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle
            .Paragraph = bmBase._T("  總數量", "") & ": " & pTotQty
            .Paragraph = bmBase._T("  總金額", "") & ": " & pTotAmt
            ' The signature line is printed after the totals, separated by extra vertical space.
            .CurrentY = .CurrentY + 200
            .Paragraph = bmBase._T("  簽  收", "") & ": __________"
            .EndDoc()
        End With
        Cursor = System.Windows.Forms.Cursors.Default
        vsp.ShowDialog()
ExitHere:
        On Error Resume Next
        vsp.Dispose()
        Cursor = System.Windows.Forms.Cursors.Default
        fgTmp.Focus()
        Exit Sub
ErrHand:
        bmBase.ErrorProc("cmdPrintOut_Click")
        Resume ExitHere
        Resume Next
    End Sub

    ''' <summary>
    ''' Prints all rows as a three-column slip of item, price caption and quantity, with a wider
    ''' left margin than the other slips; the amount total is still computed and printed even though
    ''' amounts are not listed per row.
    ''' </summary>
    Private Sub cmdPrintSOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintSOut.Click
        On Error GoTo ErrHand

        Dim msgTitle As String = ""
        Dim Dev = GetSetting("AP7", "KP", "CPrinter", "")

        Dim vsp As New frmVSPBlank
        If Dev <> "" Then
            msgTitle = bmBase._T("使用出單機", "") & ":" & Dev & bmBase._T("列印", "") & "?"
            If frmSure.ShowMsg(msgTitle, "", True) Then
                vsp.vsp.Device = Dev
            End If
        End If

        Cursor = System.Windows.Forms.Cursors.WaitCursor

        vsp.vsp.Preview = True

        Dim aLine, cFmt, hLine, pItem, pQty, pPriceCap, pTotQty, pTotAmt, pAmt
        With vsp.vsp
            .MarginLeft = 350
            .LineSpacing = 120
            .SpaceBefore = 70
            If .PageWidth > 5000 Then .Columns = 2

            .StartDoc()
            .TableSep = "#;"
            .FontSize = 12
            .FontBold = True
            .TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle
            .Paragraph = "          << " & bmBase._T("生  產  單", "") & " >>"
            .CurrentY = .CurrentY + 150
            .FontSize = 10
            .FontBold = False
            .Paragraph = bmBase._T("店別", "") & ": " & bmBK3.gStoreID
            .CurrentY = .CurrentY + 100
            .Paragraph = bmBase._T("日期", "") & ": " & mvProdDate
            .CurrentY = .CurrentY + 100
            .Paragraph = bmBase._T("時間", "") & ": " & txtProdTime.Text
            .CurrentY = .CurrentY + 100
            .Paragraph = bmBase._T("批次", "") & ": " & cmdProdID.Tag
            .CurrentY = .CurrentY + 100
            .TableBorder = VSPrinter8Lib.TableBorderSettings.tbAll
            ' Three columns: the caption column has no header text and the quantity column is
            ' centred.
            aLine = "<2200#<650#^650;"
            hLine = bmBase._T("項目名稱", "") & "##" & bmBase._T("數量", "") & ";"
            .AddTable(aLine, "", hLine)
            pTotQty = 0
            pTotAmt = 0
            For i As Integer = 1 To fgTmp.Rows - 1
                pPriceCap = fgTmp(i, FGTMP_PriceCap)
                pItem = fgTmp(i, FGTMP_ItemName)
                pQty = fgTmp(i, FGTMP_Qty)
                pAmt = fgTmp(i, FGTMP_Amt)
                pTotQty = pTotQty + bmBase.ValFS(pQty)
                pTotAmt = pTotAmt + bmBase.ValFS(pAmt)
                cFmt = ""
                cFmt = cFmt & pItem & "#"
                cFmt = cFmt & pPriceCap & "#"
                cFmt = cFmt & pQty & ";"
                .AddTable(aLine, hLine, cFmt, " ", " ", True)
            Next
            .FontSize = 10
            .FontBold = True
            .CurrentY = .CurrentY + 200
            .TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle
            .Paragraph = bmBase._T("    總數", "") & ": " & pTotQty
            .Paragraph = bmBase._T("    金額", "") & ": " & pTotAmt
            .CurrentY = .CurrentY + 200
            .Paragraph = bmBase._T("    簽收", "") & ": __________"
            .EndDoc()
        End With
        Cursor = System.Windows.Forms.Cursors.Default
        vsp.ShowDialog()
ExitHere:
        On Error Resume Next
        vsp.Dispose()
        Cursor = System.Windows.Forms.Cursors.Default
        fgTmp.Focus()
        Exit Sub
ErrHand:
        bmBase.ErrorProc("cmdPrintSOut_Click")
        Resume ExitHere
        Resume Next
    End Sub

    ''' <summary>
    ''' Decreases the selected row's quantity by one and either deletes the row or reprices it.
    ''' </summary>
    Private Sub cmdQtyMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQtyMinus.Click
        On Error GoTo ErrHand
        ' Row 0 is the header, so nothing happens unless a data row is selected.
        If fgTmp.Row >= 1 Then
            Dim tRow As Integer = fgTmp.Row
            Dim tQty As String = fgTmp(tRow, FGTMP_Qty)
            ' Val reads the leading number of the cell text, so an empty or non-numeric cell
            ' counts as 0.
            Dim dQty As Decimal = Val(tQty)
            Dim dPrice As Decimal = fgTmp(tRow, FGTMP_Price)
            dQty = dQty - 1
            fgTmp(tRow, FGTMP_Qty) = dQty
            ' AdjustS2Qty runs after the new quantity is written and before a zero row is removed,
            ' so it sees the row with its updated value.
            AdjustS2Qty()
            ' Only an exact zero removes the row; a row already at 0 or holding a fraction such as
            ' 0.5 becomes negative and stays, with its amount repriced.
            If dQty = 0 Then
                fgTmp.RemoveItem(tRow)
                CalcTotal()
            Else
                ' Example: quantity 3 at price 25 becomes 2, so the amount is set to 50.
                fgTmp(tRow, FGTMP_Amt) = dQty * dPrice
                CalcTotal()
            End If
        End If
ExitHere:
        On Error Resume Next
        Exit Sub
ErrHand:
        bmBase.ErrorProc("cmdQtyMinus_Click")
        Resume ExitHere
        Resume Next
    End Sub

    ''' <summary>
    ''' Increases the selected row's quantity by one; the row is never removed here.
    ''' </summary>
    Private Sub cmdQtyAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQtyAdd.Click
        On Error GoTo ErrHand
        If fgTmp.Row >= 1 Then
            Dim tRow As Integer = fgTmp.Row
            Dim tQty As String = fgTmp(tRow, FGTMP_Qty)
            Dim dQty As Decimal = Val(tQty)
            Dim dPrice As Decimal = fgTmp(tRow, FGTMP_Price)
            dQty = dQty + 1
            fgTmp(tRow, FGTMP_Qty) = dQty
            AdjustS2Qty()
            ' Example: quantity 2 at price 30 becomes 3, giving an amount of 90 before CalcTotal
            ' refreshes the totals.
            fgTmp(tRow, FGTMP_Amt) = dQty * dPrice
            CalcTotal()
        End If
ExitHere:
        On Error Resume Next
        Exit Sub
ErrHand:
        bmBase.ErrorProc("cmdQtyAdd_Click")
        Resume ExitHere
        Resume Next
    End Sub

    ''' <summary>
    ''' Replaces the selected row's quantity with a number typed on the numeric keypad form.
    ''' </summary>
    Private Sub cmdQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQty.Click
        On Error GoTo ErrHand
        Dim tRow As Integer
        Dim dQty As Decimal
        Dim dPrice As Decimal
        Dim st_out As String = ""

        If fgTmp.Row >= 1 Then
            tRow = fgTmp.Row
            ' A False result means the entry was cancelled; the routine then leaves without
            ' changing the grid.
            If frmNumKey.ShowInput(st_out, "", "") Then
                ' The typed text goes through Val, so text with no leading digits becomes 0 and
                ' removes the row; "12abc" becomes 12.
                dQty = Val(st_out)
                fgTmp(tRow, FGTMP_Qty) = dQty
                AdjustS2Qty()
                If dQty = 0 Then
                    fgTmp.RemoveItem(tRow)
                    CalcTotal()
                Else
                    ' Price is read only for a non-zero quantity, so a removed row never needs a
                    ' valid price.
                    dPrice = fgTmp(tRow, FGTMP_Price)
                    fgTmp(tRow, FGTMP_Amt) = dQty * dPrice
                    CalcTotal()
                End If
            Else
                ' Leaving here skips the cleanup section, which holds nothing needed on this path.
                Exit Sub
            End If
        End If

ExitHere:
        On Error Resume Next
        Exit Sub
ErrHand:
        bmBase.ErrorProc("cmdQty_Click")
        Resume ExitHere
        Resume Next
    End Sub

End Class
