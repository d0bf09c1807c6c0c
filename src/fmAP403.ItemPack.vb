' Expands the selected order line in grid fgTmp into its component items when either the pack or
' the unpack button is clicked. The handler reads the line's name, quantity and mark, looks up
' component setup rows in menuitem through goFC, and stamps the line with a price type and the
' mark. It then adds one hidden row per component directly below that line, or at the end when it
' is the last row. Finally it renumbers every line and restores the original selection. Runtime
' errors go through ErrorProc and leave by the same exit path.
Option Strict Off
Option Explicit On
Partial Public Class fmAP403
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdItemPack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdItemPack.Click, cmdItemUnPack.Click
		Dim OldRow As Object
		Dim j As Integer
		Dim RS As FitsRS
		Dim Msg As String

        On Error GoTo ERR1

        Msg = ""
		' Lines are numbered from 1 (see the renumbering loop), so with no row 1 or above selected
		' only the exit steps run.
		If fgTmp.Row >= 1 Then
			OldRow = fgTmp.Row
            Dim PackItemName, TypeNo, ItemName, ItemType, Price, PackMark As Object
            Dim KPtype, ItemCode, AddSType, CF, RowText As Object
            Dim nBase, nQty, nRow As Object
			PackItemName = fgTmp.Item(fgTmp.Row, FGTMP_ItemName) '品名
			nBase = ValFS(CStr(fgTmp.Item(fgTmp.Row, FGTMP_Qty))) '數量
			CF = fgTmp.Item(fgTmp.Row, FGTMP_PriceCap) '處理記號
			' 分解 (cmdItemUnPack) mirrors 組合: the line goes out (3) and its components come in (2).
			PackMark = IIf(eventSender Is cmdItemUnPack, _T("分解", ""), _T("組合", ""))
            Select Case CF
                ' A line already marked as packed (or unpacked) is refused, so its components are
                ' never inserted a second time.
                Case PackMark
                    Msg = _T("本品項已", "") & PackMark
                    frmMsg.ShowMsg(Msg, "", False)
                    GoTo ExitSub
                ' A line that carries the opposite mark goes through AdjustS2Qty(0) before its new
                ' components are added.
                Case _T("組合", ""), _T("分解", "")
                    AdjustS2Qty(0)
            End Select
            vSQL = "Select * From menuitem "
			' Component setup rows are menu items with TypeNo above 9999 whose remark equals this
			' line's item name. The ordering fixes the order in which they are inserted.
			vSQL = vSQL & " Where TypeNo > 9999 and remark = " & QuotStr(PackItemName, False)
			vSQL = vSQL & " Order By TypeNo, ItemNo"
			RS = goFC.Execute(vSQL, 0)
			If RS.EOF Then
				Msg = _T("沒有找到組合品項設定!", "")
				Call frmMsg.ShowMsg(Msg, "", False)
				GoTo ExitSub
			End If
			' The parent line and its components get opposite codes: packing gives the line price
			' type 2 and each component AddSType 3, and unpacking reverses them.
			fgTmp.Item(fgTmp.Row, FGTMP_PriceType) = IIf(PackMark = _T("組合", ""), "2", "3")
			fgTmp.Item(fgTmp.Row, FGTMP_PriceCap) = PackMark
			' A value of -1 means append at the end. Otherwise components go right after the
			' selected line, and nRow advances so they keep the query's TypeNo, ItemNo order.
			If OldRow = fgTmp.Rows - 1 Then
				nRow = -1
			Else
				nRow = OldRow + 1
			End If
			Do While Not RS.EOF
				TypeNo = RS.Item("TypeNo") & ""
				ItemName = RS.Item("ItemName") & ""
				ItemType = RS.Item("ItemType") & ""
				Price = ValFS(RS.Item("Price1") & "")
				KPtype = RS.Item("KPtype") & ""
				ItemCode = RS.Item("ItemCode") & ""
				AddSType = IIf(PackMark = _T("組合", ""), "3", "2")
				CF = PackMark
				KPtype = UCase(KPtype)
                ' For example, "-k1" becomes "K1".
                If LeftFS(KPtype, 1) = "-" Then KPtype = Mid(KPtype, 2)
                ' ItemType scales the base quantity. With nBase 2, "Q3" gives 6, "12" gives 24 and
                ' "QB" gives 22. Any unlisted type keeps 2.
                Select Case ItemType
                    Case "Q1", "Q2", "Q3", "Q4", "Q5", "Q6", "Q7", "Q8", "Q9"
                        nQty = nBase * ValFS(RightFS(ItemType, 1))
                    Case "10", "11", "12", "13", "14", "15", "16", "17", "18", "19"
                        nQty = nBase * ValFS(ItemType)
                    Case "20", "21", "22", "23", "24", "25", "26", "27", "28", "29"
                        nQty = nBase * ValFS(ItemType)
                    Case "30", "31", "32", "33", "34", "35", "36", "37", "38", "39"
                        nQty = nBase * ValFS(ItemType)
                    Case "40", "41", "42", "43", "44", "45", "46", "47", "48", "49"
                        nQty = nBase * ValFS(ItemType)
                    Case "50"
                        nQty = nBase * ValFS(ItemType)
                    Case "QA"
                        nQty = nBase * 10
                    Case "QB"
                        nQty = nBase * 11
                    Case "QC"
                        nQty = nBase * 12
                    Case "QD"
                        nQty = nBase * 13
                    Case "QE"
                        nQty = nBase * 14
                    Case "QF"
                        nQty = nBase * 15
                    Case Else
                        nQty = nBase
                End Select
                ' This serial is provisional, because every list number is rewritten after the
                ' loop. The fields must follow the grid's column order, joined by tabs.
                RowText = CStr(fgTmp.Rows) & vbTab '序號
				RowText = RowText & ItemName & vbTab '品名
				RowText = RowText & CF & vbTab '處理記號
				RowText = RowText & nQty & vbTab '數量
				RowText = RowText & Price * nQty & vbTab '金額
				RowText = RowText & Price & vbTab '單價
				RowText = RowText & AddSType & vbTab
				RowText = RowText & ItemType & vbTab
				RowText = RowText & TypeNo & vbTab ' FGTMP_TypeNo
				RowText = RowText & KPtype & vbTab ' FGTMP_KPType
				RowText = RowText & "" & vbTab ' FGTMP_ItemNote (口味)
				RowText = RowText & "" & vbTab ' FGTMP_DelMark
				RowText = RowText & ItemCode '品號
				If nRow < 0 Then
					fgTmp.AddItem(RowText)
					' Appending moves the selection to the new row, which is why OldRow is put
					' back at exit.
					fgTmp.Row = fgTmp.Rows - 1
					fgTmp.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, fgTmp.Rows - 1, FGTMP_ItemName) = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
					fgTmp.RowHidden(fgTmp.Rows - 1) = True
					' Keeps the per-bundle multiplier, e.g. 6 / 2 = 3, or 1.5 / 0.5 = 3 for a quantity
					' keyed with a point.
					fgTmp.RowData(fgTmp.Rows - 1) = nQty / nBase
				Else
					fgTmp.AddItem(RowText, CInt(nRow))
					fgTmp.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, CInt(nRow), FGTMP_ItemName) = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
					fgTmp.RowHidden(CInt(nRow)) = True
					fgTmp.RowData(CInt(nRow)) = nQty / nBase
					nRow = nRow + 1
				End If
				RS.MoveNext()
			Loop
			
			' Inserting rows in the middle shifts every later line, so all list numbers are
			' reassigned from 1.
			For j = 1 To fgTmp.Rows - 1
				fgTmp.Item(j, FGTMP_ListNo) = j
			Next 
		End If
		
ExitSub: 
		
		' Errors while restoring the selection are ignored, so the exit path always completes.
		On Error Resume Next
		
		fgTmp.Row = CInt(OldRow)
		
		Exit Sub
ERR1: 
		' After reporting the error, control resumes at ExitSub, so the selection is still
		' restored.
		ErrorProc("cmdItemPack_Click")
		Resume ExitSub
		Resume Next
	End Sub

End Class
