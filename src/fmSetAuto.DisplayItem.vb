' Fills the form's item buttons with menu items for one set level, either moving the level down or
' up or paging within it, and seeds each button's quantity box with a default. The level row in
' fgItemSetLevel supplies the control flag that filters MENUITEM, and a level holding a single
' typed entry goes to DisplayGroup instead. Paging state lives in the Tag of cmdPageUP and
' cmdPageDown as item numbers, which the next call reads back. Quantities already recorded in
' fgS2Item override the defaults, and group items show the sum of their member rows there.
Option Strict Off
Option Explicit On

Imports ADODB
Imports C1.Win.C1FlexGrid
Partial Public Class fmSetAuto
    Inherits System.Windows.Forms.Form
#Region "Private Function"
	''' <summary>
	''' Returns True only when a page was filled. It returns False for a level outside
	''' fgItemSetLevel, for the DisplayGroup path, for a page down with nothing left, and after an
	''' error. An empty pvChangePage means a level move, while "UP" or "DOWN" pages within the same
	''' level.
	''' </summary>
	Private Function DisplayItem(Optional ByVal pbNextLevel As Boolean = True, Optional ByVal pvChangePage As String = "") As Boolean
		On Error GoTo ErrHand
		Dim J, I, iSeq, iFirstItemNo, iItemNo As Integer
		Dim tmpRs As FitsRS
        Dim vItemCode, vSearchStr As String
        vSearchStr = ""
        Dim vRemark As String
		vRemark = ""
		
		DisplayItem = False
		' Paging keeps mvLevel. A level move clears both page tags so the new level starts on its
		' first page.
		If pvChangePage = "" Then
			If pbNextLevel Then
				mvLevel = mvLevel + 1
			Else
				mvLevel = mvLevel - 1
			End If
			Me.cmdPageUP.Tag = ""
			Me.cmdPageDown.Tag = ""
		End If
		
		' On a level move, mvLevel has already been changed when this check fails, so it stays out
		' of range, for example -1 after moving back from level 0.
		If mvLevel < 0 Or mvLevel >= fgItemSetLevel.Rows Then Exit Function
		
		Dim vCtrlFlag, vPageEvent As String
        Dim vImgFile As String
        vCtrlFlag = fgItemSetLevel.Item(mvLevel, fgItemSetLevel_CtrlFlag)
		If pvChangePage = "" Then
			vPageEvent = ""
		Else
			vPageEvent = pvChangePage
		End If
        ' A level whose Count is 1 and whose Type is set is shown by DisplayGroup, and the jump
        ' skips the True result.
        If bmBase.ValFS(fgItemSetLevel.Item(mvLevel, fgItemSetLevel_Count)) = 1 Then
            If fgItemSetLevel.Item(mvLevel, fgItemSetLevel_Type) <> "" Then
                DisplayGroup(bmBase.ValFS(Me.cmdNext.Tag), vCtrlFlag, vPageEvent)
                GoTo CloseRS
            End If
		End If
		
		Select Case vPageEvent
			Case "UP"
				' The stored tag is the item number of slot 0 on the page being left, set by an
				' earlier page down.
				iFirstItemNo = CInt(bmBase.ValFS(Me.cmdPageUP.Tag))
                ' All three queries build the same filter: the form's type or any type from
                ' mcAUTOSET_TYPE up, no S1, SN or SS items, the level's control flag, and remarks
                ' tied to msItemName. A change to one must go into the others, or the page checks
                ' and the shown page disagree.
                bmADODB.vSQL = "SELECT *  "
                bmADODB.vSQL = bmADODB.vSQL & " From MENUITEM "
                bmADODB.vSQL = bmADODB.vSQL & " WHERE ( TypeNo = " & msTypeNo
                bmADODB.vSQL = bmADODB.vSQL & "       OR TypeNo >= " & bmBase.ValFS(mcAUTOSET_TYPE) & " ) "
                bmADODB.vSQL = bmADODB.vSQL & "   AND ItemType <> 'S1' "
                bmADODB.vSQL = bmADODB.vSQL & "   AND ItemType <> 'SN' "
                bmADODB.vSQL = bmADODB.vSQL & "   AND ItemType <> 'SS' "
                bmADODB.vSQL = bmADODB.vSQL & "   AND CtrlFlag  = " & bmBase.QuotStr(vCtrlFlag, False)
                ' With mvCustItemRemark empty, rows marked V or X are taken along with the item
                ' name. Otherwise remarks of the form name/suffix are taken, and they are trimmed
                ' further down.
                If mvCustItemRemark = "" Then
                    bmADODB.vSQL = bmADODB.vSQL & "   AND ( Remark = " & bmBase.QuotStr(msItemName, False)
                    bmADODB.vSQL = bmADODB.vSQL & "       OR Remark IN ('V', 'X') )"
                Else
                    bmADODB.vSQL = bmADODB.vSQL & "   AND ( Remark = " & bmBase.QuotStr(msItemName, False)
                    bmADODB.vSQL = bmADODB.vSQL & "       OR Remark like " & bmBase.QuotStr(msItemName & "/%", False) & " ) "
                End If
                bmADODB.vSQL = bmADODB.vSQL & "   AND ItemNo < " & iFirstItemNo
                tmpRs = FitsDB.goFC.Execute(bmADODB.vSQL, 0)
                ' With items before the stored start, that start is the previous page. It is
                ' then cleared, so the next page up goes to the first page.
                If tmpRs.EOF Then
                    iFirstItemNo = 0
                Else
                    Me.cmdPageUP.Tag = ""
                End If
            Case "DOWN"
                ' The down tag is the number of the first item that did not fit on the current
                ' page.
                iFirstItemNo = CInt(bmBase.ValFS(Me.cmdPageDown.Tag))
				'* 檢查第二頁有無資料
                bmADODB.vSQL = "select * from menuitem "
                bmADODB.vSQL = bmADODB.vSQL & " WHERE ( TypeNo = " & msTypeNo
                bmADODB.vSQL = bmADODB.vSQL & "       OR TypeNo >= " & bmBase.ValFS(mcAUTOSET_TYPE) & " ) "
                bmADODB.vSQL = bmADODB.vSQL & "   AND ItemType <> 'S1' "
                bmADODB.vSQL = bmADODB.vSQL & "   AND ItemType <> 'SN' "
                bmADODB.vSQL = bmADODB.vSQL & "   AND ItemType <> 'SS' "
                bmADODB.vSQL = bmADODB.vSQL & "   AND CtrlFlag  = " & bmBase.QuotStr(vCtrlFlag, False)
                If mvCustItemRemark = "" Then
                    bmADODB.vSQL = bmADODB.vSQL & "   AND ( Remark = " & bmBase.QuotStr(msItemName, False)
                    bmADODB.vSQL = bmADODB.vSQL & "       OR Remark IN ('V', 'X') )"
                Else
                    bmADODB.vSQL = bmADODB.vSQL & "   AND ( Remark = " & bmBase.QuotStr(msItemName, False)
                    bmADODB.vSQL = bmADODB.vSQL & "       OR Remark like " & bmBase.QuotStr(msItemName & "/%", False) & " ) "
                End If
                bmADODB.vSQL = bmADODB.vSQL & "   AND itemno >= " & iFirstItemNo
                tmpRs = FitsDB.goFC.Execute(bmADODB.vSQL, 0)
                ' With no rows left, the buttons stay as they are and False is returned.
                If tmpRs.EOF Then GoTo CloseRS
                ' The first visible button gives the page's slot origin: its tag minus its index
                ' is the item number of slot 0. For example, a first visible button at index 2
                ' holding item 14 stores 12 for the next page up.
                For I = 0 To mButtonList.Count - 1
                    If mButtonList(I).Visible Then
                        Exit For
                    End If
                Next
                Me.cmdPageUP.Tag = bmBase.ValFS(mButtonList(I).Tag) - I
            Case Else
                ' Zero lets the first row fetched set the page start.
                iFirstItemNo = 0
        End Select
        ClearItem()
        ' iFirstItemNo is above zero only after a page down or a page up to a later page, so this
        ' line never turns page-up on for the first page.
        If iFirstItemNo > 0 Then Me.cmdPageUP.Visible = True
		'* 為了要表示可上下頁的設計|所以要抓多于30筆(當發現有30+1筆時|表示可以下一頁)
        bmADODB.vSQL = "SELECT *  "
        bmADODB.vSQL = bmADODB.vSQL & " From MENUITEM "
        bmADODB.vSQL = bmADODB.vSQL & " WHERE ( TypeNo = " & msTypeNo
        bmADODB.vSQL = bmADODB.vSQL & "       OR TypeNo >= " & bmBase.ValFS(mcAUTOSET_TYPE) & " ) "
        bmADODB.vSQL = bmADODB.vSQL & "   AND ItemType <> 'S1' "
        bmADODB.vSQL = bmADODB.vSQL & "   AND ItemType <> 'SN' "
        bmADODB.vSQL = bmADODB.vSQL & "   AND ItemType <> 'SS' "
        bmADODB.vSQL = bmADODB.vSQL & "   AND CtrlFlag  = " & bmBase.QuotStr(vCtrlFlag, False)
        If mvCustItemRemark = "" Then
            bmADODB.vSQL = bmADODB.vSQL & "   AND ( Remark = " & bmBase.QuotStr(msItemName, False)
            bmADODB.vSQL = bmADODB.vSQL & "       OR Remark IN ('V', 'X') )"
        Else
            bmADODB.vSQL = bmADODB.vSQL & "   AND ( Remark = " & bmBase.QuotStr(msItemName, False)
            bmADODB.vSQL = bmADODB.vSQL & "       OR Remark like " & bmBase.QuotStr(msItemName & "/%", False) & " ) "
        End If
        bmADODB.vSQL = bmADODB.vSQL & "   AND ItemNo >= " & iFirstItemNo
        ' Ordering by item number keeps slots ascending, so the loop can stop at the first item
        ' past slot 29. Rows sharing an item number land in the same slot, and the last one,
        ' lowest in Remark order, is what stays shown.
        bmADODB.vSQL = bmADODB.vSQL & " order by itemNo , remark desc "
        ' Every button starts hidden with tag -1, so slots with no matching item number stay
        ' blank.
        For I = 0 To mButtonList.Count - 1
			mButtonList(I).Tag = - 1
			mButtonList(I).Visible = False
		Next
        tmpRs = FitsDB.goFC.Execute(bmADODB.vSQL, 0)
        Do Until tmpRs.EOF
            iItemNo = bmBase.ValFS(tmpRs("ItemNo") & "")
            vItemCode = tmpRs("ItemCode") & ""
            vImgFile = tmpRs("ImgFile") & ""
			' iFirstItemNo is fixed by the first row, so iSeq is the same for every row. iSeq
			' rounds the start down to its block of six (1, 7, 13, ...): a start of 10 gives 10 -
			' 9 Mod 6 = 7, so item 10 goes to slot 3. A page-down start is then a block start too:
			' slot 30 from origin 7 is item 37, and 37 - 36 Mod 6 = 37.
			If iFirstItemNo = 0 Then iFirstItemNo = iItemNo
			'2011/04/13 因改變siItemNo, IiIndex在數10或20就會跳到第二頁
			'原本定3個一組, 所以改成6個一組
            iSeq = iFirstItemNo - (iFirstItemNo - 1) Mod 6
			'End 2011/04/13

            I = iItemNo - iSeq
            ' Slots follow item numbers directly, so gaps in the numbering leave hidden buttons
            ' between items.
            If I >= 0 Then
                ' Thirty slots, 0 to 29, fit on a page. The first item beyond them turns page-down
                ' on, and its number becomes the next page's start.
                If I > 29 Then
                    Me.cmdPageDown.Visible = True
                    Me.cmdPageDown.Tag = iItemNo
                    Exit Do
                End If
                If tmpRs.EOF Then Exit Do

                vSearchStr = tmpRs("ItemName") & ""
                vRemark = tmpRs("Remark") & ""

                Dim tmpPrice1 As Decimal = bmBase.ValFS(tmpRs("Price1") & "")
                Dim vKPType, vItemType As String
                vKPType = tmpRs("KPType") & ""
                vItemType = tmpRs("ItemType") & ""

                ' The button tag holds the item number and the quantity box tag holds Price1. The
                ' KP box keeps KPType in its tag and the item type in its text.
                mButtonList.Item(I).Text = vSearchStr
                mButtonList.Item(I).Visible = True
                mButtonList.Item(I).Tag = iItemNo
                mQtyTextList.Item(I).Visible = True
                mQtyTextList.Item(I).Tag = tmpPrice1
                mQtyTextList.Item(I).Text = ""
                mKPtypeList.Item(I).Tag = vKPType
                mKPtypeList.Item(I).Text = vItemType
				
                ' Cuts a remark such as name/extra down to the part before the first slash, so it
                ' can match msItemName in the Select below. A slash in first position leaves the
                ' remark whole.
                If mvCustItemRemark <> "" Then
                    J = InStr(1, vRemark, "/")
                    If J > 1 Then vRemark = bmBase.LeftFS(vRemark, J - 1)
                End If
                ' An ImgFile starting with & is a color passed to TransLateColor, with LightGreen
                ' as the fallback. Otherwise ItemCode letters pick a fixed color, and any other
                ' code takes the item-name label's back color.
                If bmBase.LeftFS(vImgFile, 1) = "&" Then
                    mButtonList.Item(I).BackColor = bmBase.TransLateColor(vImgFile, Color.LightGreen)
                Else
                    Select Case vItemCode
                        Case "R"
                            mButtonList.Item(I).BackColor = Color.Red
                        Case "G"
                            mButtonList.Item(I).BackColor = Color.Green
                        Case "Y"
                            mButtonList.Item(I).BackColor = Color.Yellow
                        Case "B"    ' 深蓝色
                            mButtonList.Item(I).BackColor = Color.Blue
                        Case "W"
                            mButtonList.Item(I).BackColor = Color.White
                        Case "C"
                            mButtonList.Item(I).BackColor = Color.Cyan
                        Case "M"
                            mButtonList.Item(I).BackColor = Color.Magenta
                        Case Else
                            mButtonList.Item(I).BackColor = Me.lblItemName.BackColor
                    End Select
                End If

                ' Defaults apply only to rows whose remark is the set's item name or V, and only
                ' when mvSetItemType is not MM. F rows always get the set quantity, and X rows get
                ' none.
                Select Case vRemark
                    Case msItemName, "V"
                        If mvSetItemType = "MM" Then
                        Else
                            ' The item type scales the set quantity: with txtSetQty at 2, Q3 gives
                            ' 6, QB gives 22 (QA to QF stand for 10 to 15), and 25 gives 50. Each
                            ' default is then passed on through WriteItemFG.
                            Select Case vItemType
                                ' These types get no default quantity.
                                Case "-", "", "S3", "Q0", "A1", "T1"
                                Case "Q1", "Q2", "Q3", "Q4", "Q5", "Q6", "Q7", "Q8", "Q9" '組數量
                                    mQtyTextList.Item(I).Text = bmBase.ValFS(Me.txtSetQty.Text) * bmBase.ValFS(bmBase.RightFS(vItemType, 1))
                                    WriteItemFG(I, "")
                                Case "10", "11", "12", "13", "14", "15", "16", "17", "18", "19"
                                    mQtyTextList.Item(I).Text = bmBase.ValFS(Me.txtSetQty.Text) * bmBase.ValFS(vItemType)
                                    WriteItemFG(I, "")
                                Case "20", "21", "22", "23", "24", "25", "26", "27", "28", "29"
                                    mQtyTextList.Item(I).Text = bmBase.ValFS(Me.txtSetQty.Text) * bmBase.ValFS(vItemType)
                                    WriteItemFG(I, "")
                                Case "30", "31", "32", "33", "34", "35", "36", "37", "38", "39"
                                    mQtyTextList.Item(I).Text = bmBase.ValFS(Me.txtSetQty.Text) * bmBase.ValFS(vItemType)
                                    WriteItemFG(I, "")
                                Case "40", "41", "42", "43", "44", "45", "46", "47", "48", "49"
                                    mQtyTextList.Item(I).Text = bmBase.ValFS(Me.txtSetQty.Text) * bmBase.ValFS(vItemType)
                                    WriteItemFG(I, "")
                                Case "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"
                                    mQtyTextList.Item(I).Text = bmBase.ValFS(Me.txtSetQty.Text) * bmBase.ValFS(vItemType)
                                    WriteItemFG(I, "")
                                Case "60", "61", "62", "63", "64", "65", "66", "67", "68", "69"
                                    mQtyTextList.Item(I).Text = bmBase.ValFS(Me.txtSetQty.Text) * bmBase.ValFS(vItemType)
                                    WriteItemFG(I, "")
                                Case "QA"
                                    mQtyTextList.Item(I).Text = bmBase.ValFS(Me.txtSetQty.Text) * 10
                                    WriteItemFG(I, "")
                                Case "QB"
                                    mQtyTextList.Item(I).Text = bmBase.ValFS(Me.txtSetQty.Text) * 11
                                    WriteItemFG(I, "")
                                Case "QC"
                                    mQtyTextList.Item(I).Text = bmBase.ValFS(Me.txtSetQty.Text) * 12
                                    WriteItemFG(I, "")
                                Case "QD"
                                    mQtyTextList.Item(I).Text = bmBase.ValFS(Me.txtSetQty.Text) * 13
                                    WriteItemFG(I, "")
                                Case "QE"
                                    mQtyTextList.Item(I).Text = bmBase.ValFS(Me.txtSetQty.Text) * 14
                                    WriteItemFG(I, "")
                                Case "QF"
                                    mQtyTextList.Item(I).Text = bmBase.ValFS(Me.txtSetQty.Text) * 15
                                    WriteItemFG(I, "")
                                Case Else
                                    ' Any other numeric type of 70 or more is also a multiplier.
                                    ' Below that, names ending in - and G types get nothing, and
                                    ' the rest take the set quantity unscaled.
                                    If bmBase.ValFS(vItemType) >= 70 Then
                                        mQtyTextList.Item(I).Text = bmBase.ValFS(Me.txtSetQty.Text) * bmBase.ValFS(vItemType)
                                        WriteItemFG(I, "")
                                    Else
                                        If bmBase.RightFS(vSearchStr, 1) = "-" Or bmBase.LeftFS(vItemType, 1) = "G" Then
                                        Else
                                            '中西餐一起套|數量沒有* 組數量
                                            mQtyTextList.Item(I).Text = Me.txtSetQty.Text
                                            WriteItemFG(I, "")
                                        End If
                                    End If
                            End Select
                        End If
                    Case "F"
                        mQtyTextList.Item(I).Text = Me.txtSetQty.Text
                        WriteItemFG(I, "")
                    Case "X"
                End Select
                ' Rows from 1 on hold items already chosen for the set. A match by name replaces
                ' the default quantity just shown.
                If fgS2Item.Rows > 1 Then
                    J = fgS2Item.FindRow(vSearchStr, 1, fgS2Item_ItemName)
                    If J >= 1 Then
                        mQtyTextList.Item(I).Text = fgS2Item.Item(J, fgS2Item_Qty)
                    End If
                End If

                ' Colors are applied a second time, after the quantity steps, using the same rules
                ' as above.
                If bmBase.LeftFS(vImgFile, 1) = "&" Then
                    mButtonList.Item(I).BackColor = bmBase.TransLateColor(vImgFile, Color.LightGreen)
                Else
                    Select Case vItemCode
                        Case "R"
                            mButtonList.Item(I).BackColor = Color.Red
                        Case "G"
                            mButtonList.Item(I).BackColor = Color.Green
                        Case "Y"
                            mButtonList.Item(I).BackColor = Color.Yellow
                        Case "B"    ' 深蓝色
                            mButtonList.Item(I).BackColor = Color.Blue
                        Case "W"
                            mButtonList.Item(I).BackColor = Color.White
                        Case "C"
                            mButtonList.Item(I).BackColor = Color.Cyan
                        Case "M"
                            mButtonList.Item(I).BackColor = Color.Magenta
                        Case Else
                            mButtonList.Item(I).BackColor = Me.lblItemName.BackColor
                    End Select
                End If

                ' A G type item shows the total quantity of all fgS2Item rows whose group name is
                ' this item's name, so members with 1 and 2 show 3. Its KP tag is also replaced by
                ' the item type.
                If bmBase.LeftFS(vItemType, 1) = "G" Then
                    mKPtypeList.Item(I).Tag = vItemType
                    Dim iQty As Integer
                    iQty = 0
                    J = fgS2Item.FindRow(vSearchStr, 1, fgS2Item_GroupName)
                    Do While J > 0
                        iQty = CInt(iQty + bmBase.ValFS(fgS2Item.Item(J, fgS2Item_Qty)))
                        ' Ends at the last grid row instead of searching from a row past the end.
                        If J = fgS2Item.Rows - 1 Then Exit Do
                        J = fgS2Item.FindRow(vSearchStr, J + 1, fgS2Item_GroupName)
                    Loop
                    mQtyTextList.Item(I).Text = iQty
                End If
            End If
            tmpRs.MoveNext()
        Loop
		
		' Reached when the rows run out or page-down was set.
		DisplayItem = True
		GoTo CloseRS
	
' The error goes to bmBase.ErrorProc under this function's name, and the call ends with False.
ErrHand: 
		Call bmBase.ErrorProc("fmSetAuto_DisplayItem")
		Resume CloseRS
CloseRS: 
        On Error Resume Next
	End Function
    #End Region
End Class
