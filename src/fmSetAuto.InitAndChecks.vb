' Validates quantity limits for set-meal item groups, auto-adds fixed items, applies group
' permission codes, and prepares the form's controls. fgItemSetLevel holds one row per choice
' level (CtrlFlag group, MaxItem limit, Count, Type), and fgS2Item holds the items already chosen.
' The two limit checks total the quantities in fgS2Item for the current level mvLevel and compare
' them with MaxItem times the set quantity in txtSetQty. AddFixedItem adds levels with only one
' possible choice straight into fgS2Item and drops those levels from fgItemSetLevel. Each routine
' sends errors to ErrorProc and leaves through its ExitSub label.
Imports C1.Win.C1FlexGrid

Partial Public Class fmSetAuto
    Inherits System.Windows.Forms.Form

    ''*********************************************************
    Private Function MaxItemCheck(ByVal pvQty As Integer, ByRef pbNextPage As Boolean) As Boolean
        ' Returns True when adding pvQty units to the current level's group stays within its
        ' limit. It returns False when the limit would be exceeded or an error occurs, because the
        ' result is preset to False and the error path resumes at ExitSub.
        On Error GoTo ErrorHandler
        Dim lmClass As String
        Dim lmMaxItem As Integer
        Dim i, intTotalNow As Integer

        MaxItemCheck = False
        pbNextPage = False

        ' The level's CtrlFlag decides which rows of fgS2Item count toward this level's limit.
        lmClass = fgItemSetLevel(mvLevel, fgItemSetLevel_CtrlFlag)
        lmMaxItem = ValFS(fgItemSetLevel(mvLevel, fgItemSetLevel_MaxItem))

        '若無上限管制，則不檢查
        If lmMaxItem <= 0 Then
            ' A zero, negative or non-numeric MaxItem means there is no limit, so any quantity
            ' passes and pbNextPage stays False.
            MaxItemCheck = True
            Exit Function
        End If

        '計算前面項次所佔總份數 intTotalNow
        intTotalNow = 0
        ' Sums every already-chosen row in the same group, including rows that AddFixedItem added
        ' automatically.
        For i = 0 To fgS2Item.Rows - 1
            If lmClass = fgS2Item(i, fgS2Item_CtrlFlag) Then
                intTotalNow = intTotalNow + ValFS(fgS2Item(i, fgS2Item_Qty))
            End If
        Next
        lmMaxItem = ValFS(fgItemSetLevel(mvLevel, fgItemSetLevel_MaxItem))

        ' The limit scales with the number of sets. For example, MaxItem 2 with txtSetQty 3 gives
        ' a limit of 6. With 4 already chosen, pvQty 2 makes 6, which passes and sets pbNextPage;
        ' pvQty 3 makes 7, which fails.
        If lmMaxItem > 0 Then
            '有上限管制，須看是item-level的管制還是set-level的管制
            lmMaxItem = lmMaxItem * ValFS(txtSetQty.Text)

            intTotalNow = intTotalNow + ValFS(pvQty)
            ' Exceeding the limit returns the preset False result, and pbNextPage stays False.
            If lmMaxItem < intTotalNow Then Exit Function

            ' pbNextPage is raised only when the total lands exactly on the limit, so a partial
            ' total keeps the user on this level.
            If lmMaxItem = intTotalNow Then
                pbNextPage = True
            End If
        End If

        MaxItemCheck = True
ExitSub:
        On Error Resume Next
        Exit Function
ErrorHandler:
        ErrorProc("fmSetAuto_MaxItemCheck") 'ErrorProc() in bmBase.vb
        Resume ExitSub
        Resume Next
    End Function
    '上下都有份量，且整個set一個數量(這種只能買某某種只有一種數量)
    '0499_1 ST

    Private Function MaxItemCheck_STL(ByVal pvQty As Integer, ByRef pbNextPage As Boolean) As Boolean
        ' Uses the same limit arithmetic as MaxItemCheck but differs in pbNextPage. Here any
        ' accepted quantity under an active limit sets it, not only one that reaches the limit
        ' exactly. For example, with a limit of 6 and a new total of 3, it returns True and
        ' pbNextPage is True.
        On Error GoTo ErrorHandler
        Dim lmClass As String
        Dim lmMaxItem As Integer
        Dim i, intTotalNow As Integer

        MaxItemCheck_STL = False
        pbNextPage = False

        lmClass = fgItemSetLevel(mvLevel, fgItemSetLevel_CtrlFlag)
        lmMaxItem = ValFS(fgItemSetLevel(mvLevel, fgItemSetLevel_MaxItem))

        '若無上限管制，則不檢查
        If lmMaxItem <= 0 Then
            MaxItemCheck_STL = True
            Exit Function
        End If

        '計算前面項次所佔總份數 intTotalNow
        intTotalNow = 0
        For i = 0 To fgS2Item.Rows - 1
            If lmClass = fgS2Item(i, fgS2Item_CtrlFlag) Then
                intTotalNow = intTotalNow + ValFS(fgS2Item(i, fgS2Item_Qty))
            End If
        Next
        lmMaxItem = ValFS(fgItemSetLevel(mvLevel, fgItemSetLevel_MaxItem))

        If lmMaxItem > 0 Then
            '有上限管制，須看是item-level的管制還是set-level的管制
            lmMaxItem = lmMaxItem * ValFS(txtSetQty.Text)

            intTotalNow = intTotalNow + ValFS(pvQty)
            If lmMaxItem < intTotalNow Then Exit Function

            ' The level advances after a single accepted entry, matching the one-quantity-per-set
            ' case noted above.
            pbNextPage = True
        End If

        MaxItemCheck_STL = True
ExitSub:
        On Error Resume Next
        Exit Function
ErrorHandler:
        ErrorProc("fmSetAuto_MaxItemCheck_STL") 'ErrorProc() in bmBase.vb
        Resume ExitSub
        Resume Next
    End Function
    '0499_1 ED
    '**********************************************************
    Private Sub AddFixedItem()
        ' For each level whose Count is 1, looks up the single matching menu item, appends it to
        ' fgS2Item with a quantity derived from the set count, and removes the level so it is
        ' never offered as a choice.
        Dim lmTypeDscp As String
        On Error GoTo ErrorHandler
        Dim lmRS As FitsRS
        Dim lmGrp As String
        Dim lmNo, lmMenuCodeString, lmDscp, lmType As String
        Dim lmItmeType, lmPrice2 As String
        Dim lmPrice As Decimal
        Dim lmCntQty As Integer
        Dim i As Integer

        If fgItemSetLevel.Rows = 0 Then Exit Sub

        ' Walks from the last row to the first because RemoveItem(i) shifts the rows after i.
        ' Going backwards keeps the indices of rows not yet visited valid.
        For i = (fgItemSetLevel.Rows - 1) To 0 Step -1
            If CInt(ValFS(fgItemSetLevel(i, fgItemSetLevel_Count))) = 1 Then
                lmGrp = fgItemSetLevel(i, fgItemSetLevel_CtrlFlag)
                ' Matches items of this set's type or of any auto-set type at or above
                ' mcAUTOSET_TYPE within the level's CtrlFlag group, excluding the S1, SN and SS
                ' item types.
                vSQL = "SELECT *  "
                vSQL = vSQL & " From MENUITEM "
                vSQL = vSQL & " WHERE ( TypeNo = " & ValFS(msTypeNo)
                vSQL = vSQL & "       OR TypeNo >= " & ValFS(mcAUTOSET_TYPE) & " ) "
                vSQL = vSQL & "   AND ItemType <> 'S1' "
                vSQL = vSQL & "   AND ItemType <> 'SN' "
                vSQL = vSQL & "   AND ItemType <> 'SS' "
                vSQL = vSQL & "   AND CtrlFlag  = " & QuotStr(lmGrp, False)
                '123AS must Match to mvCustItemRemark
                If mvCustItemRemark = "" Then
                    vSQL = vSQL & "   AND ( Remark = " & QuotStr(msItemName, False)
                    vSQL = vSQL & "       OR Remark IN ('V', 'X') )"
                Else
                    vSQL = vSQL & "   AND ( Remark = " & QuotStr(msItemName, False)
                    vSQL = vSQL & "       OR Remark like " & QuotStr(msItemName & "/%", False) & " ) "
                End If
                lmRS = goFC.Execute(vSQL, 0)
                ' Only the first returned record is used. When nothing matches, no item is added
                ' but the level is still removed.
                If Not lmRS.EOF Then
                    lmNo = ValFS(lmRS("ItemNo") & "")
                    lmDscp = lmRS("ItemName") & ""
                    lmPrice = ValFS(lmRS("Price1") & "")
                    lmType = lmRS("KPType") & ""
                    lmItmeType = lmRS("ItemType") & ""
                    lmPrice2 = lmRS("Price2") & ""

                    ' For G item types and T KP types, the level's Type is marked and Continue For
                    ' skips both the add and the RemoveItem, so the level stays in the grid.
                    If LeftFS(lmItmeType, 1) = "G" Then
                        fgItemSetLevel(i, fgItemSetLevel_Type) = "G"
                        Continue For
                    ElseIf LeftFS(lmType, 1) = "T" Then
                        fgItemSetLevel(i, fgItemSetLevel_Type) = "T"
                        Continue For
                    Else
                        ' Falls back to the raw KPType code when no description is found.
                        If Not GetCodeDscp("KPTYPE", lmType, lmTypeDscp, "", Nothing) Then
                            lmTypeDscp = lmType
                        End If
                        ' lmCntQty is the set count times a multiplier encoded in ItemType. Q1 to
                        ' Q9 use their digit, 10 to 69 and numeric values of 70 or more use the
                        ' number itself, and QA to QF give 10 to 15. A blank or any other type
                        ' gives 1. With txtSetQty 2, "Q3" gives 6, "QB" gives 22 and "25" gives
                        ' 50.
                        Select Case lmItmeType
                            ' Q0 clears the level's Type and skips adding, leaving the level in
                            ' place like the G and T cases.
                            Case "Q0"
                                fgItemSetLevel(i, fgItemSetLevel_Type) = ""
                                Continue For
                            Case ""
                                lmCntQty = ValFS(txtSetQty.Text)
                            Case "Q1", "Q2", "Q3", "Q4", "Q5", "Q6", "Q7", "Q8", "Q9"
                                lmCntQty = ValFS(txtSetQty.Text) * ValFS(RightFS(lmItmeType, 1))
                            Case "10", "11", "12", "13", "14", "15", "16", "17", "18", "19"
                                lmCntQty = ValFS(txtSetQty.Text) * ValFS(lmItmeType)
                            Case "20", "21", "22", "23", "24", "25", "26", "27", "28", "29"
                                lmCntQty = ValFS(txtSetQty.Text) * ValFS(lmItmeType)
                            Case "30", "31", "32", "33", "34", "35", "36", "37", "38", "39"
                                lmCntQty = ValFS(txtSetQty.Text) * ValFS(lmItmeType)
                            Case "40", "41", "42", "43", "44", "45", "46", "47", "48", "49"
                                lmCntQty = ValFS(txtSetQty.Text) * ValFS(lmItmeType)
                            Case "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"
                                lmCntQty = ValFS(txtSetQty.Text) * ValFS(lmItmeType)
                            Case "60", "61", "62", "63", "64", "65", "66", "67", "68", "69"
                                lmCntQty = ValFS(txtSetQty.Text) * ValFS(lmItmeType)
                            Case "QA"
                                lmCntQty = ValFS(txtSetQty.Text) * 10
                            Case "QB"
                                lmCntQty = ValFS(txtSetQty.Text) * 11
                            Case "QC"
                                lmCntQty = ValFS(txtSetQty.Text) * 12
                            Case "QD"
                                lmCntQty = ValFS(txtSetQty.Text) * 13
                            Case "QE"
                                lmCntQty = ValFS(txtSetQty.Text) * 14
                            Case "QF"
                                lmCntQty = ValFS(txtSetQty.Text) * 15
                            Case Else
                                If ValFS(lmItmeType) >= 70 Then
                                    lmCntQty = ValFS(txtSetQty.Text) * ValFS(lmItmeType)
                                Else
                                    lmCntQty = ValFS(txtSetQty.Text)
                                End If
                        End Select
                    End If
                    ' Builds one tab-separated row for fgS2Item.AddItem, whose field order must
                    ' follow fgS2Item's column layout. The fields are: item no, name, price, KP
                    ' type, "F" flag, item type, KP description, quantity, group plus number as a
                    ' key, group, item code, two blanks, Price2, and the quantity again.
                    lmMenuCodeString = ""
                    lmMenuCodeString = lmMenuCodeString & lmNo & vbTab
                    lmMenuCodeString = lmMenuCodeString & lmDscp & vbTab
                    lmMenuCodeString = lmMenuCodeString & lmPrice & vbTab
                    lmMenuCodeString = lmMenuCodeString & lmType & vbTab
                    lmMenuCodeString = lmMenuCodeString & "F" & vbTab
                    ' A1, T1, S2, S3 and SX item types are kept as they are; every other type is
                    ' written as S2.
                    Select Case lmItmeType
                        Case "A1", "T1", "S2", "S3", "SX" ''0499_1 SX ADD
                            lmMenuCodeString = lmMenuCodeString & lmItmeType & vbTab
                        Case Else
                            lmMenuCodeString = lmMenuCodeString & "S2" & vbTab
                    End Select
                    lmMenuCodeString = lmMenuCodeString & lmTypeDscp & vbTab
                    lmMenuCodeString = lmMenuCodeString & lmCntQty & vbTab
                    ' The key joins the group code with the item number formatted as "000", so
                    ' group "B" with item 5 gives a key like "B005".
                    lmMenuCodeString = lmMenuCodeString & lmGrp & FormatFS(lmNo, "000") & vbTab
                    lmMenuCodeString = lmMenuCodeString & lmGrp & vbTab

                    lmMenuCodeString = lmMenuCodeString & lmRS("ItemCode") & vbTab
                    lmMenuCodeString = lmMenuCodeString & "" & vbTab
                    lmMenuCodeString = lmMenuCodeString & "" & vbTab
                    lmMenuCodeString = lmMenuCodeString & lmPrice2 & vbTab
                    lmMenuCodeString = lmMenuCodeString & lmCntQty & ""

                    fgS2Item.AddItem(lmMenuCodeString)
                End If

                '發現在未給定使用者時,第一個新增後,還會進下個刪除(雖說新增的grp是不一樣的)
                'removeitem的動作往下再做，否則會進不到下一層
                '原因為（找項目i來判斷)，少做會導正確加到set level fg裡
                fgItemSetLevel.RemoveItem(i)
            End If
        Next

ExitSub:
        On Error Resume Next
        Exit Sub

ErrorHandler:
        ' An error stops the whole loop; items already added and levels already removed stay as
        ' they are.
        ErrorProc("fmSetAuto_AddFixedItem")
        Resume ExitSub
        Resume Next
    End Sub

    '*******************************************************
    Private Sub ChkGrpRightCode()
        ' Reads the permission rows for the current group gGrpID and the shared ALL rows, then
        ' enables or disables controls according to each row's Dscp flag.
        On Error GoTo ErrorHandler
        vSQL = "Select * From XXCODE Where CodeType = " & QuotStr(gGrpID, False)
        vSQL = vSQL & " Or CodeType = 'ALL' "
        Dim lmVal As Boolean
        Dim rsRight As FitsRS
        Dim lmFlag, lmCode As Object
        rsRight = goFC.Execute(vSQL, 0)
        ' With no rows, every control keeps its current enabled state.
        If rsRight.EOF Then Exit Sub

        While Not rsRight.EOF
            lmCode = rsRight("Code") & ""
            lmFlag = rsRight("Dscp") & ""
            ' A V flag in either case enables and an X flag disables; any other Dscp value skips
            ' the row through NextRow.
            Select Case lmFlag
                Case "v", "V"
                    lmVal = True
                Case "x", "X"
                    lmVal = False
                Case Else
                    GoTo NextRow
            End Select
            ' Only the translated order-side-dish code is mapped here. If both a group row and an
            ' ALL row exist, the one read last wins, since the query fixes no row order.
            Select Case lmCode
                Case _T("補點副餐", "")
                    chkOrderS2.Enabled = lmVal
            End Select
NextRow:
            rsRight.MoveNext()
        End While

ExitSub:
        On Error Resume Next
        Exit Sub

ErrorHandler:
        ErrorProc("fmAP03_ChkGrpRightCode")
        Resume ExitSub
        Resume Next
    End Sub
    ''' <summary>
    ''' Public method with an empty body; calling it has no effect.
    ''' </summary>
    Public Sub DisplayPage()
    End Sub
    '*******************************************************
    Private Sub InitForm()
        ' Suspends the sizer layout and shows a wait cursor while the control lists are built,
        ' then turns the layout back on at the end.
        On Error GoTo ErrorHandler

        C1SizerLight1.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        DoEvents()
        Dim i As Integer
        Dim txtKotType As System.Windows.Forms.TextBox

        initCaption(Me, False)
        Me.Text = ""

        '06/02/2000
        mButtonList.Clear()
        ' Buttons and quantity boxes are added in slot order, so slot n uses index n-1 in both
        ' mButtonList and mQtyTextList; reordering these lines would pair the wrong controls.
        mButtonList.Add(cmdItem01)
        mButtonList.Add(cmdItem02)
        mButtonList.Add(cmdItem03)
        mButtonList.Add(cmdItem04)
        mButtonList.Add(cmdItem05)
        mButtonList.Add(cmdItem06)
        mButtonList.Add(cmdItem07)
        mButtonList.Add(cmdItem08)
        mButtonList.Add(cmdItem09)
        mButtonList.Add(cmdItem10)
        mButtonList.Add(cmdItem11)
        mButtonList.Add(cmdItem12)
        mButtonList.Add(cmdItem13)
        mButtonList.Add(cmdItem14)
        mButtonList.Add(cmdItem15)
        mButtonList.Add(cmdItem16)
        mButtonList.Add(cmdItem17)
        mButtonList.Add(cmdItem18)
        mButtonList.Add(cmdItem19)
        mButtonList.Add(cmdItem20)
        mButtonList.Add(cmdItem21)
        mButtonList.Add(cmdItem22)
        mButtonList.Add(cmdItem23)
        mButtonList.Add(cmdItem24)
        mButtonList.Add(cmdItem25)
        mButtonList.Add(cmdItem26)
        mButtonList.Add(cmdItem27)
        mButtonList.Add(cmdItem28)
        mButtonList.Add(cmdItem29)
        mButtonList.Add(cmdItem30)


        ' Clearing first keeps the list at exactly 30 entries if InitForm runs again.
        mQtyTextList.Clear()
        mQtyTextList.Add(txtQty01)
        mQtyTextList.Add(txtQty02)
        mQtyTextList.Add(txtQty03)
        mQtyTextList.Add(txtQty04)
        mQtyTextList.Add(txtQty05)
        mQtyTextList.Add(txtQty06)
        mQtyTextList.Add(txtQty07)
        mQtyTextList.Add(txtQty08)
        mQtyTextList.Add(txtQty09)
        mQtyTextList.Add(txtQty10)
        mQtyTextList.Add(txtQty11)
        mQtyTextList.Add(txtQty12)
        mQtyTextList.Add(txtQty13)
        mQtyTextList.Add(txtQty14)
        mQtyTextList.Add(txtQty15)
        mQtyTextList.Add(txtQty16)
        mQtyTextList.Add(txtQty17)
        mQtyTextList.Add(txtQty18)
        mQtyTextList.Add(txtQty19)
        mQtyTextList.Add(txtQty20)
        mQtyTextList.Add(txtQty21)
        mQtyTextList.Add(txtQty22)
        mQtyTextList.Add(txtQty23)
        mQtyTextList.Add(txtQty24)
        mQtyTextList.Add(txtQty25)
        mQtyTextList.Add(txtQty26)
        mQtyTextList.Add(txtQty27)
        mQtyTextList.Add(txtQty28)
        mQtyTextList.Add(txtQty29)
        mQtyTextList.Add(txtQty30)

        ' Creates 30 hidden text boxes on pnlMain, one per slot, so index i in mKPtypeList lines
        ' up with the same index in the button and quantity lists.
        For i = 0 To 29 Step 1
            txtKotType = New System.Windows.Forms.TextBox
            txtKotType.Visible = False
            pnlMain.Controls.Add(txtKotType)
            mKPtypeList.Add(txtKotType)
        Next i
        ' ClearItem runs only after all three slot lists have been filled.
        ClearItem()
        DoEvents()
        C1SizerLight1.Enabled = True
ExitSub:
        On Error Resume Next
        ' The cursor reset sits after ExitSub, so it runs on both the normal path and the error
        ' path.
        Me.Cursor = Cursors.Default
        Exit Sub

ErrorHandler:
        ErrorProc("InitForm")
        Resume ExitSub
        Resume Next
    End Sub

    '*******************************************************

End Class
