' Lists the members of one menu group as up to 30 item buttons per page on the auto-set screen.
' The group's own MENUITEM row is found first, and it decides which rows are members and how their
' prices are worked out. The page number is then worked out and the screen cleared. The member
' rows on that page go into the parallel lists mButtonList, mQtyTextList and mKPtypeList by slot
' index, with quantities taken from the fgS2Item grid. cmdNext.Tag carries the page number from
' one call to the next, and the shared vSQL field holds each query as it is built.
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic
Partial Public Class fmSetAuto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pvChangePage "UP" or "DOWN" moves one page from pvPage, and any other value redraws pvPage.
    ''' The result stays False when no group or member is found, on a bad page, or on any error.
    ''' </summary>
    Private Function DisplayGroup(pvPage, pvCtrlFlag,
                                    pvChangePage) As Boolean
        On Error GoTo ErrHand
        Dim i As Integer
        Dim rsTmp As FitsRS
        Dim sMsg As String = ""
        Dim iRow As Integer
        Dim sItemName As String = ""
        DisplayGroup = False

        Dim sCtrlFlag As String = pvCtrlFlag
        Dim sChangePage As String = pvChangePage


        ' Finds a 'GP' group row for the current TypeNo, or for any TypeNo at or above
        ' mcAUTOSET_TYPE, with the given CtrlFlag and a Remark tied to msItemName.
        vSQL = "SELECT *  "
        vSQL = vSQL + " From MENUITEM "
        vSQL = vSQL & " WHERE ( TypeNo = " & ValFS(msTypeNo)
        vSQL = vSQL & "       OR TypeNo >= " & ValFS(mcAUTOSET_TYPE) & " ) "
        vSQL = vSQL + "   AND ItemType = 'GP' "
        vSQL = vSQL + "   AND CtrlFlag  = " & QuotStr(sCtrlFlag, False)
        ' With no mvCustItemRemark, the shared remarks 'V' and 'X' also match. Otherwise only
        ' remarks of the form msItemName followed by "/" and more text match.
        If mvCustItemRemark = "" Then
            vSQL = vSQL + "   AND ( Remark = " & QuotStr(msItemName, False)
            vSQL = vSQL + "       OR Remark IN ('V', 'X') )"
        Else
            vSQL = vSQL + "   AND ( Remark = " & QuotStr(msItemName, False)
            vSQL = vSQL + "       OR Remark like " & QuotStr(msItemName & "/%", False) & " ) "
        End If

        Dim sItemCode As String
        Dim sImgFile As String
        Dim vGroupKey
        Dim arrGroup
        Dim dPrice1 As Decimal

        rsTmp = goFC.Execute(vSQL)
        Dim sGroupWhere As String = ""
        ' When no 'GP' row exists, a row whose KPType starts with T names a whole TypeNo after the
        ' T. For example, "T12" lists every item with TypeNo = 12.
        If rsTmp.EOF Then
            vSQL = "SELECT *  "
            vSQL = vSQL + " From MENUITEM "
            vSQL = vSQL & " WHERE ( TypeNo = " & ValFS(msTypeNo)
            vSQL = vSQL & "       OR TypeNo >= " & ValFS(mcAUTOSET_TYPE) & " ) "
            vSQL = vSQL + "   AND KPType Like 'T%' "
            vSQL = vSQL + "   AND CtrlFlag  = " & QuotStr(sCtrlFlag, False)
            If mvCustItemRemark = "" Then
                vSQL = vSQL + "   AND ( Remark = " & QuotStr(msItemName, False)
                vSQL = vSQL + "       OR Remark IN ('V', 'X') )"
            Else
                vSQL = vSQL + "   AND ( Remark = " & QuotStr(msItemName, False)
                vSQL = vSQL + "       OR Remark like " & QuotStr(msItemName & "/%", False) & " ) "
            End If

            rsTmp = goFC.Execute(vSQL)
            If rsTmp.EOF Then Exit Function
            vGroupKey = Mid("" & rsTmp!KPtype, 2)
            ' Price1 of the group row is not a price but a mode, and it is read in the display
            ' loop below.
            dPrice1 = ValFS("" & rsTmp!Price1)
            If vGroupKey = "" Then Exit Function
            sGroupWhere = " Where TypeNo = " & ValFS(vGroupKey)
        Else
            vGroupKey = "" & rsTmp!ItemName
            dPrice1 = ValFS("" & rsTmp!Price1)
            ' Each non-empty piece of the group name between slashes becomes a CtrlFlag LIKE
            ' match, so "A/B" lists items whose CtrlFlag contains A or B. The first match written
            ' takes no OR, and a name with no piece returns False as a bare "T" does.
            arrGroup = Split(vGroupKey, "/")
            sGroupWhere = " Where CtrlFlag <> '' AND ( "
            For i = 0 To UBound(arrGroup)
                If arrGroup(i) <> "" Then
                    If sGroupWhere.EndsWith("( ") Then
                        sGroupWhere = sGroupWhere + " CtrlFlag like " & QuotStr("%" & arrGroup(i) & "%", False) & " "
                    Else
                        sGroupWhere = sGroupWhere + " OR CtrlFlag like " & QuotStr("%" & arrGroup(i) & "%", False) & " "
                    End If
                End If
            Next
            If sGroupWhere.EndsWith("( ") Then Exit Function

            sGroupWhere = sGroupWhere & " ) "

        End If

        '計算頁數
        Dim nPage As Integer
        ' The page check runs before ClearItem, so an "UP" from page 1 (nPage = 0) shows the
        ' message and leaves the current screen as it is.
        Select Case sChangePage
            Case "UP"

                nPage = pvPage - 1
                If nPage < 1 Then
                    sMsg = "跳頁控制錯誤.Page=" & nPage
                    frmMsg.ShowMsg(sMsg, "", False)
                    Exit Function
                End If
                Me.cmdNext.Tag = nPage      '將上頁頁號存入按鈕使用
            Case "DOWN"
                nPage = pvPage + 1
                Me.cmdNext.Tag = nPage      '將下頁頁號存入按鈕使用
            Case Else
                nPage = pvPage
        End Select

        '顯示資料
        '先清空畫面
        ClearItem()

        '當這類別有功能鍵內容,依內容Ctrlflag & TypeNo--- 08/10

        vSQL = "SELECT *  "
        vSQL = vSQL + " From MENUITEM "
        vSQL = vSQL + sGroupWhere
        ' The fixed sort order keeps page boundaries the same between calls.
        vSQL = vSQL + " order by CtrlFlag, TypeNO, itemNo "

        rsTmp = goFC.Execute(vSQL)
        If rsTmp.EOF Then Exit Function

        Dim nItemNo As Integer
        Dim i2 As Integer
        i2 = 0
        ' Skips (nPage - 1) * 30 rows. For page 2, i2 runs from 1 to 30 with 30 MoveNext calls,
        ' and it stops at i2 = 31 on the 31st row. If there are fewer rows, the loop reaches EOF,
        ' no slots are filled, and the function still returns True.
        If nPage > 1 Then
            cmdPageUP.Visible = True
            Do While Not rsTmp.EOF
                i2 = i2 + 1
                If i2 > (nPage - 1) * 30 Then
                    Exit Do
                End If
                rsTmp.MoveNext()
            Loop
        End If

        i2 = 0
        Dim dPrice As Decimal
        Dim sKPtype, sItemType As String
        Do While Not rsTmp.EOF
            ' A 31st row on this page only turns on the next-page button. Slots 0 to 29 are the
            ' only ones written.
            If i2 >= 30 Then
                '超過 30 筆會有下一頁
                Me.cmdPageDown.Visible = True
                Exit Do
            End If

            sItemName = "" & rsTmp!ItemName
            nItemNo = ValFS("" & rsTmp!ItemNo)
            sItemCode = "" & rsTmp!ItemCode
            sImgFile = "" & rsTmp!ImgFile
            ' Mode 0.01, 0.02 or 0.03 takes the member's Price1, Price2 or Price3, and 0 makes
            ' every member free. A negative mode is a discount on Price1 that never goes below
            ' zero: a mode of -5 on a Price1 of 3 gives -2, so 0 is used. Any other positive mode
            ' is a fixed price for every member.
            If dPrice1 = 0.01 Then
                dPrice = ValFS(rsTmp!Price1)
            ElseIf dPrice1 = 0.02 Then
                dPrice = ValFS(rsTmp!Price2)
            ElseIf dPrice1 = 0.03 Then
                dPrice = ValFS(rsTmp!Price3)
            ElseIf dPrice1 = 0 Then
                dPrice = 0
            ElseIf dPrice1 < 0 Then
                dPrice = ValFS(rsTmp!Price1)
                dPrice = dPrice + dPrice1
                If dPrice < 0 Then
                    dPrice = 0
                End If
            Else
                dPrice = dPrice1
            End If
            sKPtype = "" & rsTmp!KPtype
            sItemType = "" & rsTmp!ItemType
            ' Slot i2 is the same in all three lists. The button Tag holds ItemNo, the quantity
            ' box Tag holds the price, and the KPtype entry holds KPtype in its Tag and ItemType
            ' in its Text.
            mButtonList.Item(i2).Text = sItemName
            mButtonList.Item(i2).Visible = True
            mButtonList.Item(i2).Tag = nItemNo
            mQtyTextList.Item(i2).Visible = True
            mQtyTextList.Item(i2).Tag = dPrice
            mQtyTextList.Item(i2).Text = ""
            mKPtypeList.Item(i2).Tag = sKPtype
            mKPtypeList.Item(i2).Text = sItemType
            ' The search starts at row 1, and a matching ItemName fills in the quantity already
            ' chosen for that item.
            If fgS2Item.Rows > 1 Then
                iRow = fgS2Item.FindRow(sItemName, 1, fgS2Item_ItemName)
                If iRow >= 1 Then
                    mQtyTextList.Item(i2).Text = fgS2Item.Item(iRow, fgS2Item_Qty)
                End If
            End If

            '使用圖片或顏色設定
            If LeftFS(sImgFile, 1) = "&" Then
                mButtonList.Item(i2).BackColor = TransLateColor(sImgFile, Color.LightGreen)
                GoTo SKIP_SET_COLOR
            End If
            ' The loop always runs once, because every case ends with Exit Do. A one-letter
            ' ItemCode picks a colour, and any other code uses the item-name label's colour.
            Do While True
                Select Case sItemCode
                    Case "R"
                        mButtonList.Item(i2).BackColor = Color.Red
                        Exit Do
                    Case "G"
                        mButtonList.Item(i2).BackColor = Color.Green
                        Exit Do
                    Case "Y"
                        mButtonList.Item(i2).BackColor = Color.Yellow
                        Exit Do
                    Case "B"
                        mButtonList.Item(i2).BackColor = Color.Blue
                        Exit Do
                    Case "W"
                        mButtonList.Item(i2).BackColor = Color.White
                        Exit Do
                    Case "C"
                        mButtonList.Item(i2).BackColor = Color.Cyan
                        Exit Do
                    Case "M"
                        mButtonList.Item(i2).BackColor = Color.Magenta
                        Exit Do
                    Case Else
                        mButtonList.Item(i2).BackColor = lblItemName.BackColor
                        Exit Do
                End Select
            Loop

SKIP_SET_COLOR:
            '功能鍵亦設定
            '加上套票
            If LeftFS(sItemType, 1) = "G" Then
                mKPtypeList.Item(i2).Tag = sItemType
                Dim iSumQty As Integer = 0
                iRow = fgS2Item.FindRow(sItemName, 1, fgS2Item_GroupName)
                While iRow > 0
                    iSumQty += ValFS(fgS2Item.Item(iRow, fgS2Item_Qty))
                    If iRow = fgS2Item.Rows - 1 Then
                        Exit While
                    End If
                    iRow = fgS2Item.FindRow(sItemName, iRow + 1, fgS2Item_GroupName)
                End While

                mQtyTextList.Item(i2).Text = iSumQty
            End If

            i2 = i2 + 1
            rsTmp.MoveNext()
        Loop
        DisplayGroup = True
        Exit Function
' DisplayGroup only becomes True after the loop, so any runtime error returns False once ErrorProc
' has been called.
ErrHand:
        ErrorProc("fmSetAuto_DisplayGroup")
    End Function

End Class
