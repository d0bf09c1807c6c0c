' Builds the category and item buttons of a sales-entry form and turns item clicks into rows of
' the fgTmp order grid. AddButtonToPanel lays out the buttons, and SetTypeRow picks how many rows
' of category buttons to use. A category click shows that category's items. An item click runs
' AddOrderTmp, which reads the item and its category discount from the database, adds rows through
' AddFgTmp and calls CalcTotal. Paging keeps the shown type number in cmdPrevPage.Tag and the page
' number in cmdNextPage.Tag, so cmdMenuType_Click must set both before cmdNextPage_Click reads
' them.
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Color

Partial Public Class fmAP403
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up one menu item by type number and name, prices it and adds it to fgTmp. Set items
    ''' may also get component rows. On any error it goes to ErrorProc, and no total is computed.
    ''' </summary>
    Private Sub AddOrderTmp(ByVal piTypeNo As Integer, ByVal psItemName As String)
        On Error GoTo ErrHand
        Dim xRS As FitsRS
        Dim discount As Integer
        Dim vMsg As String = ""
        Dim pItem As OrderItem

        pItem = New OrderItem

        ' The join brings the category's price captions and discount onto each item row. The item
        ' name is quoted through QuotStr, and the type number is concatenated as a number.
        goFC.SQL = "SELECT t.TypeName, t.Price1Cap,t.Price2Cap,t.Price3Cap, t.Discount, i.*  From MENUITEM i LEFT JOIN MENUTYPE t On  i.TypeNo = t.TypeNo  WHERE i.TypeNo = " & piTypeNo & " and i.Itemname = " & QuotStr(psItemName, False)
        xRS = goFC.Execute("", 0)
        ' If no matching item is found, the user is warned and the sub leaves before any row is
        ' added or CalcTotal runs.
        If xRS.EOF = True Then
            vMsg = _T("本品項已經被刪除了,請跳出POS收銀作業,重新進入!", "")
            frmSure.ShowMsg(vMsg, "", True)
            Exit Sub
        End If
        ' Val turns a blank or non-numeric discount into 0, which skips the discount step below.
        discount = Val(xRS!Discount)
        pItem.ItemName = xRS("ItemName")
        pItem.TypeNo = xRS("TypeNo")
        pItem.Remark = xRS("Remark")  '--非提貨單的品項
        pItem.ItemCode = xRS("ItemCode")   '--非提貨單的品項
        pItem.CtrlFlag = xRS("CtrlFlag")  '--非提貨單的品項
        '----以上為 GridBK 欄位

        pItem.KPType = xRS("KPtype")
        pItem.ItemType = xRS("ItemType")   '資料庫中定義的
        pItem.Price1 = xRS("Price1")   '--單價
        pItem.Price2 = xRS("Price2")   '--單價
        pItem.Price3 = xRS("Price3")   '--單價
        pItem.Price1Cap = xRS("Price1Cap")
        pItem.Price2Cap = xRS("Price2Cap")
        pItem.Price3Cap = xRS("Price3Cap")

        ' A new row always starts at price level 1 with quantity 1, so its amount equals Price1.
        pItem.Price = pItem.Price1
        pItem.PriceCap = pItem.Price1Cap
        pItem.PriceType = "1"
        pItem.Qty = 1      '--數量先設定為1
        pItem.Amt = pItem.Price  '--金額 ,單價*數量


        ' A KPType that starts with "-" exempts the item from the category discount. The dash is
        ' removed, so the stored KPType never carries the marker.
        If Mid(pItem.KPType, 1, 1) = "-" Then
            pItem.KPType = Mid(pItem.KPType, 2)
        Else
            ' The discount is the percentage of the price that is charged, rounded half up. For
            ' example, Price1 99 with discount 85 gives Int(84.15 + 0.5) = 84. Discounts of 0, 100
            ' or more leave all prices unchanged.
            If discount > 0 And discount < 100 Then
                pItem.Price1 = Int(pItem.Price1 * (discount / 100) + 0.5)
                pItem.Price = pItem.Price1
                pItem.Amt = pItem.Price
                ' Price levels equal to C_ITEMPRICEOFF are not scaled, so the marker value
                ' survives.
                If pItem.Price2 <> C_ITEMPRICEOFF Then
                    pItem.Price2 = Int(pItem.Price2 * (discount / 100) + 0.5)
                End If
                If pItem.Price3 <> C_ITEMPRICEOFF Then
                    pItem.Price3 = Int(pItem.Price3 * (discount / 100) + 0.5)
                End If

            End If
        End If

        ' One pitem1 object is reused for every component row. AddFgTmp reads its fields into text
        ' at each call, so earlier rows are not changed. Fields never set in the loop keep their
        ' defaults.
        Dim pitem1 As OrderItem
        pitem1 = New OrderItem
        ' MM items only open fmSetAuto and add no row here. S1 and SN items add the parent row and
        ' select it before fmSetAuto opens. Every other type is added as a single row.
        Select Case pItem.ItemType
            Case "MM"
                fmSetAuto.ShowForm(pItem.TypeNo, pItem.ItemName, pItem.ItemType, Me.fgTmp)
            Case "S1", "SN"
                AddFgTmp(pItem)
                Me.fgTmp.Row = Me.fgTmp.Rows - 1
                fmSetAuto.ShowForm(pItem.TypeNo, pItem.ItemName, pItem.ItemType, Me.fgTmp)

                ' For these customer codes, components are menu items whose TypeNo is above 9999
                ' and whose Remark equals the parent's name, read in type and item order.
                Select Case gvCustApp
                    Case "YNK", "YZX"
                        vSQL = "Select * From menuitem "
                        vSQL = vSQL & " Where TypeNo > 9999 and remark = " & QuotStr(pItem.ItemName, False)
                        vSQL = vSQL & " Order By TypeNo, ItemNo"
                        xRS = goFC.Execute(vSQL, 0)
                        If xRS.EOF Then
                            vMsg = _T("沒有找到組合品項設定", "")
                            frmMsg.ShowMsg(vMsg, "", False)
                            Exit Select
                        End If
                        Do While xRS.EOF = False
                            pitem1.TypeNo = xRS("TypeNo") & ""
                            pitem1.ItemName = xRS("ItemName") & ""
                            pitem1.ItemType = xRS("ItemType") & ""
                            pitem1.Price = Val(xRS("Price1") & "")
                            pitem1.KPType = xRS("KPtype") & ""
                            pitem1.ItemCode = xRS("ItemCode") & ""
                            If LeftFS(pitem1.KPType, 1) = "-" Then
                                pitem1.KPType = Mid(pitem1.KPType, 2)
                            End If
                            ' The component's ItemType sets its quantity multiplier. Q1 to Q9 use
                            ' their last digit, 10 to 50 use the number itself, QA to QF use 10 to
                            ' 15, and Q0 gives zero. For example, type "12" with a parent quantity
                            ' of 1 gives a quantity of 12 and an amount of Price × 12.
                            Select Case pitem1.ItemType
                                Case "Q1", "Q2", "Q3", "Q4", "Q5", "Q6", "Q7", "Q8", "Q9"
                                    pitem1.Qty = pItem.Qty * ValFS(RightFS(pitem1.ItemType, 1))
                                Case "10", "11", "12", "13", "14", "15", "16", "17", "18", "19"
                                    pitem1.Qty = pItem.Qty * ValFS(pitem1.ItemType)
                                Case "20", "21", "22", "23", "24", "25", "26", "27", "28", "29"
                                    pitem1.Qty = pItem.Qty * ValFS(pitem1.ItemType)
                                Case "30", "31", "32", "33", "34", "35", "36", "37", "38", "39"
                                    pitem1.Qty = pItem.Qty * ValFS(pitem1.ItemType)
                                Case "40", "41", "42", "43", "44", "45", "46", "47", "48", "49"
                                    pitem1.Qty = pItem.Qty * ValFS(pitem1.ItemType)
                                Case "50"
                                    pitem1.Qty = pItem.Qty * ValFS(pitem1.ItemType)
                                ' QA..QF multiply by 10 through 15.
                                Case "QA"
                                    pitem1.Qty = pItem.Qty * 10
                                Case "QB"
                                    pitem1.Qty = pItem.Qty * 11
                                Case "QC"
                                    pitem1.Qty = pItem.Qty * 12
                                Case "QD"
                                    pitem1.Qty = pItem.Qty * 13
                                Case "QE"
                                    pitem1.Qty = pItem.Qty * 14
                                Case "QF"
                                    pitem1.Qty = pItem.Qty * 15
                                Case "Q0"
                                    pitem1.Qty = 0
                                Case Else
                                    pitem1.Qty = pItem.Qty
                            End Select
                            ' Every component is stored as S2 once its quantity is known, so the
                            ' source type is only used for the multiplier.
                            pitem1.ItemType = "S2"
                            pitem1.Amt = pitem1.Price * pitem1.Qty
                            ' Components with quantity 0, such as Q0, add no row.
                            If pitem1.Qty > 0 Then
                                AddFgTmp(pitem1)
                                Me.fgTmp.Row = Me.fgTmp.Rows - 1
                                ' RowData keeps the component quantity per combo line. Only
                                ' component rows get right-centre alignment on the name column.
                                Me.fgTmp.RowData(Me.fgTmp.Rows - 1) = pitem1.Qty
                                ' RowData keeps the component quantity. Only component rows get
                                ' right-centre alignment in the name column.
                                Me.fgTmp.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, Me.fgTmp.Rows - 1, FGTMP_ItemName) = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                            End If
                            xRS.MoveNext()
                        Loop


                End Select

            Case Else
                AddFgTmp(pItem)
                Me.fgTmp.Row = Me.fgTmp.Rows - 1
        End Select

        ' Reached after every branch, including an empty component lookup, because Exit Select
        ' only leaves the inner Select.
        CalcTotal()
ExitSub:
        On Error Resume Next
        Exit Sub
ErrHand:
        ErrorProc("AddOrderTmp")
        GoTo ExitSub
        Resume Next
    End Sub

    ''' <summary>
    ''' Writes an order item into fgTmp as one tab-separated row. The field order here must match
    ''' fgTmp's column order.
    ''' </summary>
    Private Sub AddFgTmp(ByVal puOrderItem As OrderItem, Optional ByVal piRow As Integer = 0)
        On Error GoTo ErrHand
        Dim vItemList As String

        ' The first column holds Rows before the add. For an appended row this equals the index
        ' the new row takes. For an inserted row it does not.
        vItemList = Me.fgTmp.Rows
        vItemList = vItemList & vbTab & puOrderItem.ItemName
        vItemList = vItemList & vbTab & puOrderItem.PriceCap
        vItemList = vItemList & vbTab & puOrderItem.Qty
        vItemList = vItemList & vbTab & puOrderItem.Amt
        vItemList = vItemList & vbTab & puOrderItem.Price
        vItemList = vItemList & vbTab & puOrderItem.PriceType
        vItemList = vItemList & vbTab & puOrderItem.ItemType
        vItemList = vItemList & vbTab & puOrderItem.TypeNo
        vItemList = vItemList & vbTab & puOrderItem.KPType
        vItemList = vItemList & vbTab & puOrderItem.ItemNote  '--單品重複需加入必填的自訂欄位
        ' Two columns are always written empty, and the later fields keep their positions only
        ' because of them.
        vItemList = vItemList & vbTab & ""
        vItemList = vItemList & vbTab & puOrderItem.Remark  '--非提貨單的品項
        vItemList = vItemList & vbTab & ""
        vItemList = vItemList & vbTab & puOrderItem.ItemCode   '--非提貨單的品項
        vItemList = vItemList & vbTab & puOrderItem.CtrlFlag  '--非提貨單的品項
        vItemList = vItemList & vbTab & puOrderItem.Price1
        vItemList = vItemList & vbTab & puOrderItem.Price2
        vItemList = vItemList & vbTab & puOrderItem.Price3
        vItemList = vItemList & vbTab & puOrderItem.Price1Cap
        vItemList = vItemList & vbTab & puOrderItem.Price2Cap
        vItemList = vItemList & vbTab & puOrderItem.Price3Cap
        ' A positive piRow inserts the row at that index. The default 0 appends it at the end.
        If piRow > 0 Then
            Me.fgTmp.AddItem(vItemList, piRow)
        Else
            Me.fgTmp.AddItem(vItemList)
        End If
ExitSub:
        On Error Resume Next
        Exit Sub
ErrHand:
        ErrorProc("AddFgTmp")
        GoTo ExitSub
        Resume Next

    End Sub

    ''' <summary>
    ''' Returns how many rows of category buttons to show, from the number of visible categories. It
    ''' returns 5 if the count query gives no row or fails.
    ''' </summary>
    Private Function SetTypeRow() As Integer
        On Error GoTo ErrHand
        Dim vTypeRowMaxCount As Integer = 5
        Dim xRS As FitsRS
        Dim icountType As Integer
        Dim vMenuID As String
        Dim sSQL As String
        sSQL = "Select Count(*) as TypeCount From MenuType"
        vMenuID = ""
        ' A missing MenuID parameter means no menu filter. A present one is trimmed and
        ' uppercased.
        If goFC.GetParamValue("MenuID", vMenuID) = False Then
            vMenuID = ""
        Else
            vMenuID = UCase(Trim(vMenuID))
        End If
        ' Counts categories with TypeNo below 900 and Remark not 'X'. When a MenuID is set, only
        ' categories with a blank Remark or a Remark containing the MenuID are counted.
        sSQL = "SELECT Count(TypeName) as CountType FROM MENUTYPE"
        sSQL = sSQL & " WHERE TypeNo < 900 "
        sSQL = sSQL & " and remark <> 'X' "
        If vMenuID <> "" Then
            sSQL = sSQL & " and ( remark = '' or remark like " & QuotStr("%" & vMenuID & "%", False) & " ) "
        End If

        xRS = goFC.Execute(sSQL, 0)
        If xRS.EOF Then
            GoTo ExitSub
        Else
            icountType = xRS!CountType
            ' For example, a count of 20 gives 4 rows, 31 gives 6, and 18 or fewer gives 3.
            If icountType > 30 Then     '6*6
                vTypeRowMaxCount = 6
            ElseIf icountType > 24 Then   '5*6
                vTypeRowMaxCount = 5
            ElseIf icountType > 18 Then    '4*6
                vTypeRowMaxCount = 4
            Else  '3*6
                vTypeRowMaxCount = 3
            End If
        End If
ExitSub:
        On Error Resume Next
        Return vTypeRowMaxCount
ErrHand:
        ErrorProc("SetTypeRow")
        GoTo ExitSub
        Resume Next
        Return vTypeRowMaxCount
    End Function

    ''' <summary>
    ''' Replaces the panel's controls with a piRows × piCols grid of equal buttons, leaving a
    ''' 3-pixel gap around each one. Each button is also added to pList. pList is only appended to,
    ''' so it keeps buttons from earlier calls unless the caller clears it.
    ''' </summary>
    Private Sub AddButtonToPanel(ByRef pPanel As Panel, ByVal piRows As Integer, ByVal piCols As Integer, ByRef pList As List(Of Button))
        On Error GoTo ErrHand
        Dim vGap As Integer = 3
        Dim vButtonHeight As Integer
        Dim vButtonWidth As Integer
        Dim vShowMargin As Integer = 0
        Dim xRow As Integer
        Dim xCol As Integer

        If piRows <= 0 Then
            Exit Sub
        End If
        pPanel.Controls.Clear()

        ' Each size is what is left after the gaps, split evenly and truncated by Int. For
        ' example, a height of 300 with 3 rows gives Int((300 - 12) / 3) = 96.
        vShowMargin = (piRows + 1) * vGap
        vButtonHeight = Int((pPanel.Height - vShowMargin) / piRows)
        vShowMargin = (piCols + 1) * vGap
        vButtonWidth = Int((pPanel.Width - vShowMargin) / piCols)

        For xRow = 0 To piRows - 1
            For xCol = 0 To piCols - 1
                Dim xButton As Button = New Button()
                xButton.Width = vButtonWidth
                xButton.Height = vButtonHeight
                xButton.Left = vGap + xCol * (vGap + vButtonWidth)
                xButton.Top = vGap + xRow * (vGap + vButtonHeight)
                xButton.FlatStyle = FlatStyle.Standard
                pPanel.Controls.Add(xButton)
                ' The panel's name decides the button style and which click handler it gets. A
                ' panel named pnlMenuType gets category buttons, and any other panel gets item
                ' buttons.
                If pPanel.Name = "pnlMenuType" Then
                    xButton.Font = New Font("", mvMenuTypeFontSize)
                    xButton.BackColor = Yellow
                    AddHandler xButton.Click, AddressOf cmdMenuType_Click
                Else
                    xButton.Font = New Font("", mvMenuItemFontSize)
                    xButton.BackColor = Ivory
                    AddHandler xButton.Click, AddressOf cmdMenuItem_Click
                End If
                pList.Add(xButton)

            Next

        Next

ExitSub:
        On Error Resume Next
        Exit Sub
ErrHand:
        ErrorProc("AddButtonToPanel")
        GoTo ExitSub
        Resume Next

    End Sub
    ''' <summary>
    ''' A category button's Tag holds a type number. The "next page" button's Tag holds the type
    ''' where the next page of categories starts.
    ''' </summary>
    Private Sub cmdMenuType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMenuType.Click
        On Error GoTo ErrHand
        Dim xButton As Button = TryCast(sender, Button)

        miTypeNo = Val(xButton.Tag)
        msTypeName = xButton.Text
        If xButton.Text = _T("下一頁", "") Then
            DispMENUTYPE(miTypeNo)
        Else
            ' Opens page 1 of the category's items. It stores the type for cmdNextPage_Click and
            ' hides the previous-page button while on the first page.
            DispMenuItem(miTypeNo, "", 1)
            Me.cmdPrevPage.Tag = miTypeNo
            Me.cmdNextPage.Tag = 1
            Me.cmdPrevPage.Visible = False
            Me.fgTmp.Focus()
        End If


ExitSub:
        On Error Resume Next
        Exit Sub
ErrHand:
        ErrorProc("cmdMenuType_Click")
        GoTo ExitSub
        Resume Next
    End Sub
    Private Sub cmdMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMenuItem.Click
        On Error GoTo ErrHand
        Dim xButton As Button
        Dim vItemText As String

        ' For the MILK customer code, item entry is checked against the chosen production type
        ' (msProdType) and the outlet (msOutStore) before anything is added.
        If gvCustApp = "MILK" Then
            If cmdProdType.Text = "輸入類型" Then
                vMsg = vbCrLf & "尚未輸入產銷類型" & vbCrLf & vbCrLf
                vMsg = vMsg & "請先按下上方 輸入類型 按鈕"
                frmMsg.ShowMsg(vMsg, "", False)
                Exit Sub
            End If
            ' Types in the first group may be transferred out only by the listed outlets. Types in
            ' the second group are always allowed. All other types are accepted only when
            ' msProdType is production.
            Select Case miTypeNo
                Case "1", "5", "9", "13", "17", "51", "2"
                    '麵包類
                    Select Case msOutStore
                        Case "板橋店", "榮總店", "關西店", "中和店", "林口店"
                            '不管如何都可輸入
                        Case Else
                            '非上述為製造入庫商，無法轉出
                            If msProdType = "轉出" Then
                                vMsg = vbCrLf & "非麵包類指定轉出門市 無法轉出"
                                frmMsg.ShowMsg(vMsg, "", False)
                                Exit Sub
                            End If
                    End Select
                Case "25", "29", "41", "53", "7", "11", "33", "42", "15", "61"
                    '不管如何都可輸入
                Case Else
                    If msProdType = "生產" Then
                        '不管如何都可輸入
                    Else
                        vMsg = vbCrLf & "本類別的品項無法輸入 轉出 或是 損耗資料" & vbCrLf & vbCrLf
                        vMsg = vMsg & "限定以下類別才可輸入 : " & vbCrLf & vbCrLf
                        vMsg = vMsg & "鹹麵包" & vbCrLf
                        vMsg = vMsg & "甜麵包" & vbCrLf
                        vMsg = vMsg & "吐司" & vbCrLf
                        vMsg = vMsg & "沙拉麵包" & vbCrLf
                        vMsg = vMsg & "袋裝麵包" & vbCrLf
                        vMsg = vMsg & "新品麵包" & vbCrLf
                        vMsg = vMsg & "新品西點" & vbCrLf
                        frmMsg.ShowMsg(vMsg, "", False)
                        Exit Sub
                    End If

            End Select
        End If

        ' Stops Timer1 and clears the message label before the item is added.
        Me.Timer1.Enabled = False
        Me.lblMsg.Text = ""
        ' A negative miTypeNo means no category is selected, so clicks are ignored.
        If miTypeNo >= 0 Then
            xButton = TryCast(sender, Button)
            vItemText = xButton.Text
            ' The separator text and the two order labels add nothing here. Any other button text
            ' is used as the item name to look up.
            Select Case vItemText
                Case "------"
                Case _T("訂單訂金", "")
                Case _T("訂單提貨", "")
                Case Else
                    AddOrderTmp(miTypeNo, vItemText)
            End Select
        End If

ExitSub:
        On Error Resume Next
        Exit Sub
ErrHand:
        ErrorProc("cmdMenuItem_Click")
        GoTo ExitSub
        Resume Next

    End Sub

    ''' <summary>
    ''' Moves the item buttons to the next page, using the type and page stored in the button Tags.
    ''' A blank page Tag reads as 0, so the next page shown is 1.
    ''' </summary>
    Private Sub cmdNextPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNextPage.Click
        On Error GoTo ErrHand
        Dim xNowPage As Integer
        Dim xnextPage As Integer
        Dim vTypeNo As String
        vTypeNo = Me.cmdPrevPage.Tag
        xNowPage = Val(Me.cmdNextPage.Tag)
        xnextPage = xNowPage + 1

        DispMenuItem(vTypeNo, "", xnextPage)
        Me.cmdNextPage.Tag = xnextPage
        ' The previous-page button becomes visible once the page has moved past the first one.
        Me.cmdPrevPage.Visible = True

ExitSub:
        On Error Resume Next
        Exit Sub
ErrHand:
        ErrorProc("cmdNextPage_Click")
        GoTo ExitSub
        Resume Next
    End Sub

End Class
