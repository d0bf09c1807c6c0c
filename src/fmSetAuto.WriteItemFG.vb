' Keeps the set-entry grid fgS2Item in step with one selection slot, where the index pvIdx picks
' the same position in the parallel lists mButtonList, mQtyTextList and mKPtypeList. When the
' slot's KP type tag starts with G or T and fmSetGroup holds a positive total, rows with a
' positive quantity are copied from fmSetGroup's grid and the grid is then sorted by its key
' column. Otherwise the slot's quantity drives the grid. WriteItemFG keeps one row per item name
' and updates or removes it. WriteItemFG_Split can add further quantity-one rows for an item
' already listed and removes one row on a minus call. New rows combine slot values with ItemCode
' and Price2 looked up in the menuitem table.
Imports VB = Microsoft.VisualBasic
Partial Public Class fmSetAuto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pvIdx must be a valid index into all three slot lists. psItemNote is written only into a
    ''' newly added row; updating or removing an existing row ignores it.
    ''' </summary>
    Private Sub WriteItemFG(ByVal pvIdx As Integer, Optional ByVal psItemNote As String = "")
        On Error GoTo ErrorHandler
        Dim vS1, vKPtype, vItemType, vItemNo_Level As String
        Dim vPrice As Decimal, vQty As Integer

        Dim vItemNo%
        Dim vItem$
        Dim vRow As Integer
        ' Level prefix for the key and level columns, taken from the control-flag cell of the
        ' fgItemSetLevel row at mvLevel, the level currently being filled.
        vItemNo_Level = fgItemSetLevel.Item(mvLevel, fgItemSetLevel_CtrlFlag)

        ' The copy happens only when fmSetGroup's TotalCount is positive; otherwise a G or T slot
        ' falls through to the single-item path below.
        If LeftFS(mKPtypeList(pvIdx).Tag, 1) = "G" And fmSetGroup.TotalCount > 0 Then
            Dim vCount As Int32
            ' Row 0 of the source grid is its header, so the loop starts at 1, and rows whose
            ' quantity is not positive are not copied.
            For vRow = 1 To fmSetGroup.fgS2Item.Rows - 1
                vCount = ValFS(fmSetGroup.fgS2Item(vRow, fgS2Item_Qty))
                If vCount > 0 Then
                    ' Reads the source row's text from column 0 to the group-name column and
                    ' appends it as a new row at the end of this grid.
                    vItem = fmSetGroup.fgS2Item.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, vRow, 0, vRow, fgS2Item_GroupName)
                    fgS2Item.AddItem(vItem)

                    ' Column 5 holds the item type, which is replaced by "SX" for buttons
                    ' whose text ends in "*NS".
                    If RightFS(mButtonList(pvIdx).Text, 3) = "*NS" Then
                        Me.fgS2Item(Me.fgS2Item.Rows - 1, fgS2Item_ItemType) = "SX"
                    End If
                End If
            Next
            If fgS2Item.Rows > 1 Then
                ' Selecting column 8 makes the sort order rows by level plus a zero-padded item
                ' number. For example, "A1002" sorts before "A1010", where unpadded "A12" would
                ' sort after "A110". The guard skips the sort when only the header row exists.
                fgS2Item.Select(1, fgS2Item_Key, fgS2Item.Rows - 1, fgS2Item_Key)
                fgS2Item.Sort = C1.Win.C1FlexGrid.Classic.SortSettings.flexSortStringAscending
            End If
            ' Returns before the quantity path, so a slot copied from fmSetGroup never reads its
            ' quantity box or queries menuitem.
            Exit Sub

        ElseIf LeftFS(mKPtypeList(pvIdx).Tag, 1) = "T" And fmSetGroup.TotalCount > 0 Then
            Dim vCount As Int32
            For vRow = 1 To fmSetGroup.fgS2Item.Rows - 1
                vCount = ValFS(fmSetGroup.fgS2Item(vRow, fgS2Item_Qty))
                If vCount > 0 Then
                    vItem = fmSetGroup.fgS2Item.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, vRow, 0, vRow, fgS2Item_GroupName)
                    fgS2Item.AddItem(vItem)

                    If RightFS(mButtonList(pvIdx).Text, 3) = "*NS" Then
                        Me.fgS2Item(Me.fgS2Item.Rows - 1, fgS2Item_ItemType) = "SX"
                    End If
                End If
            Next
            ' Same header-only guard and key-column sort as the G branch.
            If fgS2Item.Rows > 1 Then
                fgS2Item.Select(1, fgS2Item_Key, fgS2Item.Rows - 1, fgS2Item_Key)
                fgS2Item.Sort = C1.Win.C1FlexGrid.Classic.SortSettings.flexSortStringAscending
            End If
            Exit Sub
        End If

        ' The quantity box text is the wanted quantity; the same control's Tag carries the unit
        ' price read further down.
        vQty = ValFS(mQtyTextList(pvIdx).Text)

        vItem = mButtonList(pvIdx).Text
        ' The search starts at row 1, so the header is never matched; a result that is not
        ' positive means no row holds this item name.
        vRow = Me.fgS2Item.FindRow(vItem, 1, fgS2Item_ItemName)

        If vRow > 0 Then
            ' A quantity of zero clears the item, and any other value overwrites the row's
            ' quantity, so this path keeps one row per item name. For example, changing 2 to 3
            ' edits the row, and 2 to 0 deletes it.
            If vQty = 0 Then
                Me.fgS2Item.RemoveItem(vRow)
            Else
                fgS2Item(vRow, fgS2Item_Qty) = vQty
            End If
        ElseIf vQty > 0 Then
            ' A new row is added only for a positive quantity. The button Tag gives the item
            ' number, and the KP type control's Tag and Text give the KP type and item type.
            vItemNo = ValFS(mButtonList(pvIdx).Tag)
            vPrice = ValFS(mQtyTextList(pvIdx).Tag)
            vKPtype = mKPtypeList(pvIdx).Tag
            vItemType = mKPtypeList(pvIdx).Text

            Dim vKPtypeDscp As String
            ' When no description is found for the KP type code, the code itself fills the
            ' description column.
            If Not bmADODB.GetCodeDscp("KPTYPE", vKPtype, vKPtypeDscp, "", Nothing) Then
                vKPtypeDscp = vKPtype
            End If

            Dim vItemCode As String                 '001 a
            Dim vPrice2 As String

            ' The query narrows menuitem to this set's type or to automatic-set types, drops item
            ' types S1, SN and SS, keeps control flags that start with LV or are empty, and
            ' matches the button's item name.
            bmADODB.vSQL = "select Price2, itemCode from menuitem "
            bmADODB.vSQL &= " WHERE ( TypeNo = " & msTypeNo
            bmADODB.vSQL &= "       OR TypeNo >= " & ValFS(mcAUTOSET_TYPE) & " ) "
            '-- 2014/05/12
            bmADODB.vSQL &= "   AND ItemType <> 'S1' "              '單杯餐 除了
            bmADODB.vSQL &= "   AND ItemType <> 'SN' "    '不點A或B Rpt T, S1, S2, SA, SB, SC, S4, 白菜
            bmADODB.vSQL &= "   AND ItemType <> 'SS' "  ' 飲料
            '--
            bmADODB.vSQL &= "   And ( CtrlFlag like 'LV%' or CtrlFlag = '' ) "

            ' With no customer remark, Remark must equal the set name or be V or X; otherwise it
            ' must equal the set name or begin with it plus a slash. For example, set name AB
            ' matches AB/1.
            If mvCustItemRemark = "" Then
                bmADODB.vSQL &= "   AND ( Remark = " & QuotStr(msItemName, False)
                bmADODB.vSQL &= "       OR Remark IN ('V', 'X') )"
            Else
                bmADODB.vSQL &= "   AND ( Remark = " & QuotStr(msItemName, False)
                bmADODB.vSQL &= "       OR Remark like " & QuotStr(msItemName & "/%", False) & " ) "
            End If

            '001-----------------------------
            bmADODB.vSQL &= "   and itemname =  " & bmBase.QuotStr(vItem, False)

            ' Only the first record is read. With no match, ItemCode is empty and Price2 stays
            ' unset, and an unset string concatenates as empty into the last column.
            With goFC.Execute(bmADODB.vSQL, 0)
                If .EOF Then
                    vItemCode = ""
                Else
                    vItemCode = .Item("ItemCode") & ""
                    vPrice2 = .Item("Price2") & ""
                End If
            End With
            '001 z
            '----------------------------------
            vS1 = ""
            ' Column layout is: 0 item no, 1 name, 2 price, 3 KP type, 4 "V", 5 item type,
            ' 6 KP type description, 7 quantity, 8 level+item no, 9 level, 10 item code, 11 empty,
            ' 12 psItemNote, 13 Price2. Other code reads columns 2, 5, 7 and 8 by these positions.
            vS1 = vS1 + CStr(vItemNo) + vbTab
            vS1 += vItem + vbTab
            vS1 += CStr(vPrice) + vbTab
            vS1 += vKPtype + vbTab

            vS1 += "V" + vbTab
            vS1 += vItemType + vbTab + vKPtypeDscp + vbTab

            vS1 = vS1 & vQty & vbTab
            ' For example, level "B" with item number 5 gives "B005".
            vS1 = vS1 & vItemNo_Level & FormatFS(vItemNo, "000") & vbTab    'LEVEL1+Subclass
            vS1 = vS1 & vItemNo_Level & vbTab
            vS1 = vS1 & vItemCode & vbTab
            vS1 = vS1 & "" & vbTab

            vS1 = vS1 & psItemNote & vbTab                              '001
            vS1 = vS1 & vPrice2

            ' AddItem places the tab-separated parts in successive columns from column 0, so the
            ' build order above must match the grid's column constants.
            Me.fgS2Item.AddItem(vS1)
        End If

ExitHandler:
        On Error Resume Next
        Exit Sub
ErrorHandler:
        ' After logging, the rest is skipped, so no row is added or changed with values left
        ' unset by the failed step.
        ErrorProc("fmSetAuto_WriteItemFG")
        Resume ExitHandler
        Resume Next
    End Sub

    ''' <summary>
    ''' Takes the same inputs as WriteItemFG plus pbMinus. For an item already listed, pbMinus
    ''' removes a row; otherwise a second row of quantity one is appended instead of updating the
    ''' first, so units can be kept as separate lines.
    ''' </summary>
    Private Sub WriteItemFG_Split(ByVal pvIdx As Integer, Optional ByVal psItemNote As String = "", Optional ByVal pbMinus As Boolean = False)
        On Error GoTo ErrorHandler
        Dim vS1, vKPtype, vItemType, vItemNo_Level As String
        Dim vPrice As Decimal, vQty As Integer

        Dim vItemNo%
        Dim vItem$
        Dim vRow As Integer
        vItemNo_Level = fgItemSetLevel.Item(mvLevel, fgItemSetLevel_CtrlFlag)

        ' The G and T handling matches WriteItemFG and does not look at pbMinus.
        If LeftFS(mKPtypeList(pvIdx).Tag, 1) = "G" And fmSetGroup.TotalCount > 0 Then
            Dim vCount As Int32
            For vRow = 1 To fmSetGroup.fgS2Item.Rows - 1
                vCount = ValFS(fmSetGroup.fgS2Item(vRow, fgS2Item_Qty))
                If vCount > 0 Then
                    vItem = fmSetGroup.fgS2Item.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, vRow, 0, vRow, fgS2Item_GroupName)
                    fgS2Item.AddItem(vItem)

                    If RightFS(mButtonList(pvIdx).Text, 3) = "*NS" Then
                        Me.fgS2Item(Me.fgS2Item.Rows - 1, fgS2Item_ItemType) = "SX"
                    End If
                End If
            Next
            If fgS2Item.Rows > 1 Then
                fgS2Item.Select(1, fgS2Item_Key, fgS2Item.Rows - 1, fgS2Item_Key)
                fgS2Item.Sort = C1.Win.C1FlexGrid.Classic.SortSettings.flexSortStringAscending
            End If
            Exit Sub

        ElseIf LeftFS(mKPtypeList(pvIdx).Tag, 1) = "T" And fmSetGroup.TotalCount > 0 Then
            Dim vCount As Int32
            For vRow = 1 To fmSetGroup.fgS2Item.Rows - 1
                vCount = ValFS(fmSetGroup.fgS2Item(vRow, fgS2Item_Qty))
                If vCount > 0 Then
                    vItem = fmSetGroup.fgS2Item.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, vRow, 0, vRow, fgS2Item_GroupName)
                    fgS2Item.AddItem(vItem)

                    If RightFS(mButtonList(pvIdx).Text, 3) = "*NS" Then
                        Me.fgS2Item(Me.fgS2Item.Rows - 1, fgS2Item_ItemType) = "SX"
                    End If
                End If
            Next
            If fgS2Item.Rows > 1 Then
                fgS2Item.Select(1, fgS2Item_Key, fgS2Item.Rows - 1, fgS2Item_Key)
                fgS2Item.Sort = C1.Win.C1FlexGrid.Classic.SortSettings.flexSortStringAscending
            End If
            Exit Sub
        End If

        vQty = ValFS(mQtyTextList(pvIdx).Text)

        vItem = mButtonList(pvIdx).Text
        ' FindRow returns the first row with this name, so when several split rows exist a minus
        ' call removes the topmost one.
        vRow = Me.fgS2Item.FindRow(vItem, 1, fgS2Item_ItemName)

        ' When a row already exists, the quantity box value is not used to decide: pbMinus removes
        ' one row, and any other call adds a quantity-one row.
        If vRow > 0 Then
            If pbMinus Then
                Me.fgS2Item.RemoveItem(vRow)
            Else
                vItemNo = ValFS(mButtonList(pvIdx).Tag)
                vPrice = ValFS(mQtyTextList(pvIdx).Tag)   '單價
                vKPtype = mKPtypeList(pvIdx).Tag
                vItemType = mKPtypeList(pvIdx).Text
                '要分開來的帳
                vQty = 1

                ' The KP type description, menuitem lookup and row layout here are the same as in
                ' WriteItemFG; only the quantity column differs.
                Dim vKPtypeDscp As String
                If Not bmADODB.GetCodeDscp("KPTYPE", vKPtype, vKPtypeDscp, "", Nothing) Then
                    vKPtypeDscp = vKPtype
                End If

                Dim vItemCode As String                 '001 a
                Dim vPrice2 As String

                bmADODB.vSQL = "select Price2, itemCode from menuitem "
                bmADODB.vSQL &= " WHERE ( TypeNo = " & msTypeNo
                bmADODB.vSQL &= "       OR TypeNo >= " & ValFS(mcAUTOSET_TYPE) & " ) "
                '-- 2014/05/12
                bmADODB.vSQL &= "   AND ItemType <> 'S1' "              '單杯餐 除了
                bmADODB.vSQL &= "   AND ItemType <> 'SN' "    '不點A或B Rpt T, S1, S2, SA, SB, SC, S4, 白菜
                bmADODB.vSQL &= "   AND ItemType <> 'SS' "  ' 飲料
                '--
                bmADODB.vSQL &= "   And ( CtrlFlag like 'LV%' or CtrlFlag = '' ) "

                If mvCustItemRemark = "" Then
                    bmADODB.vSQL &= "   AND ( Remark = " & QuotStr(msItemName, False)
                    bmADODB.vSQL &= "       OR Remark IN ('V', 'X') )"
                Else
                    bmADODB.vSQL &= "   AND ( Remark = " & QuotStr(msItemName, False)
                    bmADODB.vSQL &= "       OR Remark like " & QuotStr(msItemName & "/%", False) & " ) "
                End If

                '001-----------------------------
                bmADODB.vSQL &= "   and itemname =  " & bmBase.QuotStr(vItem, False)

                With goFC.Execute(bmADODB.vSQL, 0)
                    If .EOF Then
                        vItemCode = ""
                    Else
                        vItemCode = .Item("ItemCode") & ""
                        vPrice2 = .Item("Price2") & ""
                    End If
                End With
                '----------------------------------

                vS1 = ""
                vS1 = vS1 + CStr(vItemNo) + vbTab
                vS1 += vItem + vbTab
                vS1 += CStr(vPrice) + vbTab
                vS1 += vKPtype + vbTab

                vS1 += "V" + vbTab
                vS1 += vItemType + vbTab + vKPtypeDscp + vbTab

                vS1 = vS1 & vQty & vbTab
                vS1 = vS1 & vItemNo_Level & FormatFS(vItemNo, "000") & vbTab    'LEVEL1+Subclass
                vS1 = vS1 & vItemNo_Level & vbTab
                vS1 = vS1 & vItemCode & vbTab
                vS1 = vS1 & "" & vbTab

                vS1 = vS1 & psItemNote & vbTab                              '001
                vS1 = vS1 & vPrice2

                ' The appended row carries quantity 1, while the earlier row for the item keeps
                ' its own quantity.
                Me.fgS2Item.AddItem(vS1)

            End If
        ElseIf vQty > 0 Then

            ' For an item not yet listed, one row with the full box quantity is added, as in
            ' WriteItemFG, and pbMinus has no effect.
            vItemNo = ValFS(mButtonList(pvIdx).Tag)
            vPrice = ValFS(mQtyTextList(pvIdx).Tag)   '單價
            vKPtype = mKPtypeList(pvIdx).Tag
            vItemType = mKPtypeList(pvIdx).Text

            Dim vKPtypeDscp As String
            If Not bmADODB.GetCodeDscp("KPTYPE", vKPtype, vKPtypeDscp, "", Nothing) Then
                vKPtypeDscp = vKPtype
            End If

            Dim vItemCode As String                 '001 a
            Dim vPrice2 As String

            bmADODB.vSQL = "select Price2, itemCode from menuitem "
            bmADODB.vSQL &= " WHERE ( TypeNo = " & msTypeNo
            bmADODB.vSQL &= "       OR TypeNo >= " & ValFS(mcAUTOSET_TYPE) & " ) "
            '-- 2014/05/12
            bmADODB.vSQL &= "   AND ItemType <> 'S1' "              '單杯餐 除了
            bmADODB.vSQL &= "   AND ItemType <> 'SN' "    '不點A或B Rpt T, S1, S2, SA, SB, SC, S4, 白菜
            bmADODB.vSQL &= "   AND ItemType <> 'SS' "  ' 飲料
            '--
            bmADODB.vSQL &= "   And ( CtrlFlag like 'LV%' or CtrlFlag = '' ) "

            If mvCustItemRemark = "" Then
                bmADODB.vSQL &= "   AND ( Remark = " & QuotStr(msItemName, False)
                bmADODB.vSQL &= "       OR Remark IN ('V', 'X') )"
            Else
                bmADODB.vSQL &= "   AND ( Remark = " & QuotStr(msItemName, False)
                bmADODB.vSQL &= "       OR Remark like " & QuotStr(msItemName & "/%", False) & " ) "
            End If

            '001-----------------------------
            bmADODB.vSQL &= "   and itemname =  " & bmBase.QuotStr(vItem, False)

            With goFC.Execute(bmADODB.vSQL, 0)
                If .EOF Then
                    vItemCode = ""
                Else
                    vItemCode = .Item("ItemCode") & ""
                    vPrice2 = .Item("Price2") & ""
                End If
            End With
            '----------------------------------

            vS1 = ""
            vS1 = vS1 + CStr(vItemNo) + vbTab
            vS1 += vItem + vbTab
            vS1 += CStr(vPrice) + vbTab
            vS1 += vKPtype + vbTab

            vS1 += "V" + vbTab
            vS1 += vItemType + vbTab + vKPtypeDscp + vbTab


            vS1 = vS1 & vQty & vbTab
            vS1 = vS1 & vItemNo_Level & FormatFS(vItemNo, "000") & vbTab    'LEVEL1+Subclass
            vS1 = vS1 & vItemNo_Level & vbTab
            vS1 = vS1 & vItemCode & vbTab
            vS1 = vS1 & "" & vbTab

            vS1 = vS1 & psItemNote & vbTab                              '001
            vS1 = vS1 & vPrice2

            Me.fgS2Item.AddItem(vS1)
        End If

ExitHandler:
        On Error Resume Next
        Exit Sub
ErrorHandler:
        ' The name passed to ErrorProc identifies this routine in the log. Control then leaves
        ' without adding or removing further rows.
        ErrorProc("fmSetAuto_WriteItemFG_Split")
        Resume ExitHandler
        Resume Next
    End Sub

End Class
