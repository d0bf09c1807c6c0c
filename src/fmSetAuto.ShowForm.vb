' Opens a modal picker for the components of a set menu item and then writes the chosen components
' as sub-rows under the set's row in the caller's order grid. Levels are built from the database
' into fgItemSetLevel, with per-level limits taken from the set item's CtrlFlag or Remark. The
' dialog fills fgS2Item and clears or keeps mbCancel. Afterwards the set row is removed on cancel,
' or it is rescaled by the set quantity and each fgS2Item row is appended to pGrid with row data
' and colours.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports ADODB

Partial Public Class fmSetAuto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pGrid's last row must already be the set item itself, because cancel removes it and the set
    ''' quantity, price and item type are read from it. The result is True only when the component
    ''' rows were written.
    ''' </summary>
    Public Function ShowForm(ByVal psTypeNo As String, ByVal psItemName As String, ByVal psItemType As String _
                            , ByRef pGrid As C1FlexGridClassic) As Boolean
        ' The set's MenuItem name and TypeNo come in psItemName and psTypeNo.
        Dim i As Integer
        Dim vWK As String = ""
        Dim mPriceCap As String
        Dim vSplit() As String
        Dim mcITemPrice2 As Decimal
        Dim rsMenu As FitsRS
        Dim vSplitChar As String
        Dim mvS2ItemName As String
        Dim mvS2KPType As String
        Dim vsItemCode As String

        Dim MyCtrlFlag As String
        Dim vExtraCopies As Integer
        Dim mvNextItem As String
        Dim vQty As Integer
        Dim mc As Decimal
        Dim mcS2Price As Decimal
        Dim mvItemNote As String
        Dim mvS2CtrlFlag As String
        Dim vParentType As String
        Dim vQtyData As Integer
        Dim vRowBase As Integer
        Dim j As Integer

        ' Any runtime error jumps to ErrorHandler, whose Resume Next continues with the statement
        ' after the failing one, so later steps still run.
        On Error GoTo ErrorHandler

        ShowForm = False
        ' mbCancel starts True, so closing the dialog counts as a cancel unless it is cleared
        ' while the dialog is open.
        mbCancel = True      '結帳
        chkOrderS2.Checked = False

        ' A non-empty CustItemRemark switches the component query below from the V/X remark match
        ' to a "setname/..." prefix match.
        If FitsDB.goFC.GetParamValue("CustItemRemark", mvCustItemRemark) = False Then
            mvCustItemRemark = ""
        Else
            mvCustItemRemark = Trim(mvCustItemRemark)
        End If
        If Not FitsDB.goFC.GetParamValue("CheckSetQty", mvCheckSetQty) Then
            mvCheckSetQty = ""
        End If

        Call ChkGrpRightCode()  '-- V1.00.011 2011/01/24 add 廚房別再細分權限 AP00311  
        mvCheckSetQty = UCase(mvCheckSetQty)

        msAddS2ItemSplit = FitsDB.goFC.Param("AddS2ItemSplit", "")

        Me.cmdQtyAdd1.Visible = False
        Me.cmdQtyMinus1.Visible = False
        Me.cmdNext.Visible = True
        Me.cmdNext.Tag = 1
        Me.cmdPrev.Visible = False

        Me.Text = ""
        ' For "MM" sets the quantity box is hidden, so txtSetQty keeps the "1" set later and no
        ' set rescaling happens.
        Select Case psItemType
            Case "MM"
                Me.cmdQty.Visible = False
                Me.txtSetQty.Visible = False
            Case Else
                Me.cmdQty.Visible = True
                Me.txtSetQty.Visible = True
        End Select
        mvSetItemType = psItemType  '--  V2.00.027 2012/07/31 

        If gvCustApp = "STL" Then
            '-- 2.00.021 2012/06/03 因S2有份量及名稱等大小問題 故不是套點時不用到S2
            Me.cmdQty.Visible = False
            Me.chkOrderS2.Visible = False
        End If

        vSplitChar = ""
        vSQL = "Select * from menutype "
        vSQL = vSQL & " Where TypeNo = " & ValFS(psTypeNo)
        rsMenu = FitsDB.goFC.Execute(vSQL, 0)
        If Not rsMenu.EOF Then
            vSplitChar = rsMenu("Price1Cap") & ""
        End If
        vSQL = "Select * from menuitem "
        vSQL = vSQL & " Where TypeNo = " & ValFS(psTypeNo)
        vSQL = vSQL & "   AND itemname = " & QuotStr(psItemName, False)
        rsMenu = FitsDB.goFC.Execute(vSQL, 0)
        ' An unknown type/name pair only shows a message; ShowForm stays False and pGrid is not
        ' touched.
        If rsMenu.EOF Then
            vWK = _T("資料查詢錯誤:", "") & psTypeNo & "/" & psItemName
            frmMsg.ShowMsg(vWK, "", False)
        Else
            MyCtrlFlag = rsMenu("CtrlFlag") & ""
            vSplitChar = FitsDB.goFC.Param("RemarkCtrlFlag", "")
            ' Unless CtrlFlag starts with a digit or "=", the limits come from Remark. With
            ' RemarkCtrlFlag "Y", a Remark of "2:=1/abc" becomes "2/=1".
            If MyCtrlFlag <> "" And IsNumeric(Mid(MyCtrlFlag, 1, 1)) = False And Mid(MyCtrlFlag, 1, 1) <> "=" Then
                MyCtrlFlag = rsMenu("Remark") & ""
                If UCase(vSplitChar) = "Y" Then
                    vSplit = Split(MyCtrlFlag, "/")
                    MyCtrlFlag = vSplit(0)
                    MyCtrlFlag = Replace(MyCtrlFlag, ":", "/")
                End If
            End If

            Call ClearItem()
            mvLevel = -1
            ' Only the header row is kept, so the loop over fgS2Item starting at row 1 sees just
            ' what this showing adds.
            fgS2Item.Rows = 1
            Me.lblItemName.Text = psItemName
            msTypeNo = psTypeNo
            msItemName = psItemName

            Me.txtSetQty.Text = "1"

            ' Candidate components are grouped by CtrlFlag, one fgItemSetLevel row per distinct
            ' flag in ascending order, with RecCnt counting items and empty MaxItem, LevelType and
            ' FixItem columns for the code below to fill.
            vSQL = "SELECT CtrlFlag ,count(*) as RecCnt, '' as MaxItem, '' as LevelType, '' as FixItem  "
            vSQL = vSQL & " From MENUITEM "
            vSQL = vSQL & " WHERE ( TypeNo = " & ValFS(psTypeNo)
            vSQL = vSQL & "       OR TypeNo >= " & ValFS(mcAUTOSET_TYPE) & " ) "
            vSQL = vSQL & "   AND ItemType <> 'S1' "
            vSQL = vSQL & "   AND ItemType <> 'SN' "
            vSQL = vSQL & "   AND ItemType <> 'SS' "
            vSQL = vSQL & "   And ( CtrlFlag like 'LV%' or CtrlFlag = '' ) "
            If mvCustItemRemark = "" Then
                vSQL = vSQL & "   AND ( Remark = " & QuotStr(psItemName, False)
                vSQL = vSQL & "       OR Remark IN ('V', 'X') )"
            Else
                vSQL = vSQL & "   AND ( Remark = " & QuotStr(psItemName, False)
                vSQL = vSQL & "       OR Remark like " & QuotStr(psItemName & "/%", False) & " ) "
            End If

            vSQL = vSQL & " group by CtrlFlag "
            vSQL = vSQL & " order by CtrlFlag "
            Call FGLoad(fgItemSetLevel, vSQL)

            If MyCtrlFlag <> "" Then
                ' The i-th "/" part sets the limit of row i. "2/=1" gives row 0 MaxItem 2 and row
                ' 1 MaxItem 1 with FixItem "=". Parts beyond the loaded rows are ignored.
                vSplit = Split(MyCtrlFlag, "/")
                For i = 0 To UBound(vSplit)
                    If i <= fgItemSetLevel.Rows - 1 Then
                        If InStr(1, vSplit(i), "=") > 0 Then
                            fgItemSetLevel.Item(i, fgItemSetLevel_FixItem) = "="
                            vSplit(i) = Replace(vSplit(i), "=", "")
                        End If
                        fgItemSetLevel.Item(i, fgItemSetLevel_MaxItem) = ValFS(vSplit(i))
                    End If
                Next
            End If

            ' Runs only after the MaxItem and FixItem marks are stored in fgItemSetLevel.
            Call AddFixedItem()

            If fgItemSetLevel.Rows > 0 Then
                Call DisplayItem(True, "")
                ' With a single level there is nothing to step through, so navigation is hidden
                ' and OK is shown at once.
                If fgItemSetLevel.Rows = 1 Then
                    Me.cmdNext.Visible = False
                    Me.cmdPrev.Visible = False
                    Me.cmdOK.Visible = True
                End If

                Call CCenterForm(Me)

                Me.ShowDialog()
            Else
                ' With no levels the dialog is skipped and the flow continues as confirmed with
                ' whatever fgS2Item already holds.
                mbCancel = False
            End If

            If mbCancel = True Then
                '取消
                Select Case psItemType
                    Case "MM"
                    Case Else
                        ' Removes the set row the caller appended. "MM" sets keep theirs.
                        pGrid.RemoveItem(pGrid.Rows - 1)
                End Select
            Else
                If fgS2Item.Rows > 1 Then
                    '合併相同品項
                    fgS2Item.Select(1, fgS2Item_Key, fgS2Item.Rows - 1, fgS2Item_Key)
                    fgS2Item.Sort = SortSettings.flexSortStringAscending
                End If

                If chkOrderS2.Checked = True Then
                    ' With chkOrderS2 ticked the set row itself is dropped, so only the component
                    ' rows are appended.
                    pGrid.RemoveItem(pGrid.Rows - 1)
                End If

                '套餐處理
                If ValFS(txtSetQty.Text) > 1 Then
                    ' The last row's quantity and amount follow the set quantity, e.g. set
                    ' quantity 3 at price 120 gives amount 360.
                    vQty = Convert.ToInt32(ValFS(txtSetQty.Text))
                    mc = ValFS(pGrid.Item(pGrid.Rows - 1, FGTMP_Price))
                    pGrid.Item(pGrid.Rows - 1, FGTMP_Qty) = vQty
                    pGrid.Item(pGrid.Rows - 1, FGTMP_Amt) = vQty * mc
                End If

                '將S2 items 寫到grid

                vSplitChar = FitsDB.goFC.Param("S2ItemCap", "")
                vParentType = pGrid.Item(pGrid.Rows - 1, FGTMP_ItemType)
                ' An "SD" parent gets the price caption "ND", and every component below gets "ND"
                ' too, which overrides the S2ItemCap caption.
                If vParentType = "SD" Then
                    pGrid.Item(pGrid.Rows - 1, FGTMP_PriceCap) = "ND"
                End If

                For i = 1 To fgS2Item.Rows - 1
                    mvS2ItemName = fgS2Item.Item(i, fgS2Item_ItemName)
                    mPriceCap = ""
                    If vSplitChar = "Y" Then
                        mPriceCap = _T("(附)", "")
                    End If

                    If vParentType = "SD" Then
                        mPriceCap = "ND"
                    End If
                    vQty = Convert.ToInt32(ValFS(fgS2Item.Item(i, fgS2Item_Qty)))
                    mcS2Price = ValFS(fgS2Item.Item(i, fgS2Item_Price))
                    vWK = fgS2Item.Item(i, fgS2Item_ItemType)
                    mvS2KPType = fgS2Item.Item(i, fgS2Item_KPType)

                    vsItemCode = fgS2Item.Item(i, fgS2Item_ItemCode)
                    mvItemNote = fgS2Item.Item(i, fgS2Item_ItemNote)
                    mvS2CtrlFlag = fgS2Item.Item(i, fgS2Item_CtrlFlag)
                    mcITemPrice2 = ValFS(fgS2Item.Item(i, fgS2Item_Price2))

                    vExtraCopies = 0   '稍後一起給數
                    ' A "稍後" item with quantity 3 becomes one row of quantity 1 plus 2 identical
                    ' copies.
                    If LeftFS(mvS2ItemName, 2) = _T("稍後", "") And vQty > 1 Then
                        vExtraCopies = vQty - 1
                        vQty = 1
                    End If
                    ' Line amount is quantity times unit price, e.g. 2 at 15 gives 30; a "稍後" row
                    ' and each copy carry the amount of one.
                    mc = vQty * mcS2Price

                    ' Column 5 holds a code: "Q3" or "3" sets quantity data 3 and makes the row
                    ' S2, empty or "-" makes it S2, and codes starting with A, T or S are kept as
                    ' they are. Each item starts with no quantity data of its own.
                    vQtyData = 0
                    Select Case Mid(vWK, 1, 1)
                        Case "Q"
                            vQtyData = Convert.ToInt32(ValFS(Mid(vWK, 2)))
                            vWK = "S2"
                        Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
                            vQtyData = Convert.ToInt32(ValFS(vWK))
                            vWK = "S2"
                        Case "", "-"
                            vWK = "S2"
                        Case "A"
                        Case "T"
                        Case "S"
                        Case Else
                    End Select
                    ' pGrid.Tag holds the row base. Since Rows is read before AddItem, column 0 is
                    ' the new row's index minus the base, e.g. Rows 5 and Tag 1 give 4.
                    vRowBase = Convert.ToInt32(ValFS(pGrid.Tag))
                    mvNextItem = pGrid.Rows - vRowBase
                    ' AddItem splits this tab-separated text into columns in order: number, name,
                    ' caption, quantity, amount, unit price, "1", type, parent TypeNo, KPType,
                    ' note, empty, set name, empty, item code, CtrlFlag, price, Price2, "0.01",
                    ' "(附)", an optional "原價", and an empty last column.
                    mvNextItem = mvNextItem & vbTab & mvS2ItemName
                    mvNextItem = mvNextItem & vbTab & mPriceCap
                    mvNextItem = mvNextItem & vbTab & vQty
                    mvNextItem = mvNextItem & vbTab & mc
                    mvNextItem = mvNextItem & vbTab & mcS2Price
                    mvNextItem = mvNextItem & vbTab & "1"  '數量
                    mvNextItem = mvNextItem & vbTab & vWK    'S2/AN
                    mvNextItem = mvNextItem & vbTab & msTypeNo  '父套餐項目
                    mvNextItem = mvNextItem & vbTab & mvS2KPType
                    mvNextItem = mvNextItem & vbTab & mvItemNote     '需要給 SubGrid 的備註值
                    mvNextItem = mvNextItem & vbTab
                    mvNextItem = mvNextItem & vbTab & psItemName
                    mvNextItem = mvNextItem & vbTab
                    mvNextItem = mvNextItem & vbTab & vsItemCode
                    mvNextItem = mvNextItem & vbTab & mvS2CtrlFlag
                    mvNextItem = mvNextItem & vbTab & mcS2Price
                    mvNextItem = mvNextItem & vbTab & mcITemPrice2
                    mvNextItem = mvNextItem & vbTab & "0.01"
                    mvNextItem = mvNextItem & vbTab & _T("(附)", "")
                    ' The "原價" column is filled only when the item has a non-zero Price2.
                    If mcITemPrice2 <> 0 Then
                        mvNextItem = mvNextItem & vbTab & _T("原價", "")
                    Else
                        mvNextItem = mvNextItem & vbTab
                    End If
                    mvNextItem = mvNextItem & vbTab

                    pGrid.AddItem(mvNextItem)
                    ' Quantity data from a "Q"/digit code wins. Otherwise the row quantity is
                    ' stored only when the set quantity is 1.
                    If vQtyData > 0 Then
                        pGrid.RowData(pGrid.Rows - 1) = vQtyData
                    ElseIf ValFS(Me.txtSetQty.Text) = 1 Then
                        pGrid.RowData(pGrid.Rows - 1) = ValFS(vQty)
                    End If
                    Select Case gvCustApp
                        Case "STL"
                            If ValFS(Me.txtSetQty.Text) > 0 Then
                                Console.WriteLine("row:" & pGrid.Rows - 1 & "/" & Me.txtSetQty.Text & "/" & vQty)
                                ' For "STL" the row data becomes the per-set quantity, e.g. 4
                                ' items in a set of 2 gives 2, replacing any value stored just
                                ' above.
                                pGrid.RowData(pGrid.Rows - 1) = ValFS(vQty) / ValFS(Me.txtSetQty.Text)
                            End If
                    End Select

                    ' Component rows are blue and plus-set rows red, both right-aligned in the
                    ' name column. Other types keep the default look.
                    Select Case vWK.ToUpper
                        Case "S2", "SX"
                            pGrid.Cell(CellPropertySettings.flexcpForeColor, pGrid.Rows - 1, 1) = Color.Blue
                            pGrid.Cell(CellPropertySettings.flexcpAlignment, pGrid.Rows - 1, 1) = TextAlignEnum.RightCenter
                        Case "A1", "AN", "T1", "TN"
                            pGrid.Cell(CellPropertySettings.flexcpAlignment, pGrid.Rows - 1, 1) = TextAlignEnum.RightCenter
                            pGrid.Cell(CellPropertySettings.flexcpForeColor, pGrid.Rows - 1, 1) = Color.Red
                    End Select

                    ' Copies reuse the same row text and get only column 0 renumbered (row index
                    ' minus the base, as the first row) and their colours set again.
                    For j = 1 To vExtraCopies
                        pGrid.AddItem(mvNextItem)
                        pGrid.Item(pGrid.Rows - 1, 0) = pGrid.Rows - 1 - vRowBase

                        Select Case vWK.ToUpper
                            Case "S2", "SX"
                                pGrid.Cell(CellPropertySettings.flexcpForeColor, pGrid.Rows - 1, 1) = Color.Blue
                                pGrid.Cell(CellPropertySettings.flexcpAlignment, pGrid.Rows - 1, 1) = TextAlignEnum.RightCenter
                            Case "A1", "AN", "T1", "TN"
                                pGrid.Cell(CellPropertySettings.flexcpAlignment, pGrid.Rows - 1, 1) = TextAlignEnum.RightCenter
                                pGrid.Cell(CellPropertySettings.flexcpForeColor, pGrid.Rows - 1, 1) = Color.Red
                        End Select

                    Next

                Next

                ' Reached only on the confirmed path. The cancel path leaves the False set at the
                ' start.
                ShowForm = True   '代表正常結帳，不用再做 Auto取消
            End If
        End If
        ' Errors after this point are ignored so the exit cannot re-enter the handler.
        On Error Resume Next
        Exit Function
ErrorHandler:
        ' After logging, Resume Next goes back into the body at the statement after the failing
        ' one.
        ErrorProc("ShowForm")
        Resume Next
    End Function

End Class
