' Records a production batch from the rows in the fgTmp grid and lets the user reload, rewrite or
' delete a saved batch. cmdProdID_Click picks the date and clears the batch ID kept in
' cmdProdID.Tag. cmdQuery_Click loads a saved batch's ProdI lines and stores its ID in that Tag.
' cmdImportPO_Click appends an order's lines to the grid. CmdOK_Click then saves: an empty Tag
' creates a numbered PRODH header, while a set Tag deletes the batch's lines through DelProdID and
' writes them again. gvCustApp values MILK and LORROREN switch the type rules, the captions and
' whether OK is shown.
Imports ADODB

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Sizer

Partial Public Class fmAP403
    Inherits System.Windows.Forms.Form

    Private Sub CmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOK.Click
        Dim mvIndex, mvNoType, mvFgRow, mvCustom2 As Object
        Dim mvMsg, mvNo As String
        Dim mrProdH As PRODH
        Dim mrProdI As PRODI
        Dim mvProdDateC, mvProdIDC, mvProdTimeC As Object

        ' Every error jumps to ErrHandle, which reports it and goes to EndProc, so the form is
        ' enabled again on each exit path.
        On Error GoTo ErrHandle
        mvMsg = ""
        mvNo = ""

        ' Row 0 is the grid's header, so a count of 1 or less means no data lines.
        If fgTmp.Rows <= 1 Then
            mvMsg = bmBase._T("沒有菜式資料", "") & "?"
            DisplblMsg(lblMsg, mvMsg, 0)
            GoTo EndProc
        End If
        If gvCustApp = "MILK" Then
            If msProdType = "" Then
                mvMsg = bmBase._T("請選擇生產類型", "")
                DisplblMsg(lblMsg, mvMsg, 0)
                GoTo EndProc
            End If
        End If

        If gvCustApp = "MILK" Then
            Dim lvRow1 As Integer
            Dim mvTypeNo As Integer
            Dim msItemName As String
            For lvRow1 = 1 To fgTmp.Rows - 1
                mvTypeNo = ValFS(fgTmp(lvRow1, FGTMP_TypeNo))  'Type
                msItemName = fgTmp(lvRow1, FGTMP_ItemName)
                If msProdType = "生產" Then
                    ' With type 生產, a row with TypeNo 850 stops the save before anything is
                    ' written, while TypeNo 900 or more passes.
                    If mvTypeNo < 900 Then
                        mvMsg = "生產類型:生產" & vbNewLine
                        mvMsg = mvMsg & "未允許的品項類別編號:" & mvTypeNo & vbNewLine
                        mvMsg = mvMsg & "品項名稱:" & msItemName & vbNewLine
                        mvMsg = mvMsg & "無法寫入生產資料,請檢查!"
                        frmMsg.ShowMsg(mvMsg, "", False)
                        GoTo EndProc
                    End If
                End If
            Next
        End If

        mrProdH = New PRODH
        mrProdI = New PRODI
        mvProdDateC = CVDate(mvProdDate)
        mvProdTimeC = FormatFS(Now, "hh:mm")

        ' The current time is shown and later stamped on every line, so rewriting a queried batch
        ' replaces its original time as well.
        txtProdTime.Text = mvProdTimeC

        ' An empty Tag means a new batch. cmdProdID_Click clears it, and cmdQuery_Click sets it to
        ' the picked batch ID.
        mvProdIDC = cmdProdID.Tag

        ' The form is disabled during the save so no second click can start another write; EndProc
        ' undoes this.
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        mvNoType = "PROD"
        If cmdProdID.Tag = "" Then
            If mvProdTimeC = "" Then
                mvProdTimeC = FormatFS(Now, "hh:mm")
            End If
            ' The production date goes to the numbering call as yyyyMMdd, and mvIndex comes back
            ' as the batch's sequence.
            mvCustom2 = FormatFS(mvProdDate, "yyyyMMdd")
            '取自動編號
            If FitsDB.goFC.GetNextXXNo(mvNoType, mvCustom2, mvIndex, mvNo) = False Then
                mvMsg = bmBase._T("自動編號程序錯誤", "")
                DisplblMsg(lblMsg, mvMsg, 0)
                GoTo EndProc
            End If

            ' Mid takes 6 characters from position 3, dropping the century, so yyyyMMdd with index
            ' 7 gives "P" & yyMMdd & "-07".
            mvProdIDC = "P" & Mid(mvCustom2, 3, 6) & "-" & FormatFS(mvIndex, "00")
            ' The amount check runs before the header is added, so a bad row leaves no header
            ' written.
            If CheckProdAmt(mvProdIDC) = False Then GoTo EndProc

            mrProdH.OPDate = mvProdDate
            mrProdH.ProdID = mvProdIDC
            mrProdH.ProdTime = mvProdTimeC
            mrProdH.UserID = gUserID
            mrProdH.POSID = gPOSID
            mrProdH.StoreID = gStoreID
            mrProdH.Remark = ""
            If mrProdH.AddNew(FitsDB.goFC) = False Then
                mvMsg = bmBase._T("寫入生產記錄主檔失敗", "")
                DisplblMsg(lblMsg, mvMsg, 0)
                GoTo EndProc
            End If
        Else
            mvMsg = bmBase._T("是否確定要修改本批次資料", "") & "?"
            If frmSure.ShowMsg(mvMsg, "", 1) = False Then
                GoTo EndProc
            End If
            If CheckProdAmt(mvProdIDC) = False Then GoTo EndProc
            ' Only the ProdI lines for this ID are deleted. The existing header stays, and the
            ' loop below writes the lines again under the same ID.
            DelProdID(mvProdIDC)
        End If
        '逐項寫入狀化檔
        ' Rows are written one at a time with nothing here undoing earlier rows, so a stop partway
        ' through leaves the rows before it saved.
        For mvFgRow = 1 To fgTmp.Rows - 1
            ' The single mrProdI object is reused for every row, with each field assigned again
            ' before its AddNew.
            mrProdI.ProdID = mvProdIDC
            mrProdI.OPDate = mvProdDate
            mrProdI.ProdTime = mvProdTimeC
            mrProdI.POSID = gPOSID
            mrProdI.StoreID = gStoreID
            mrProdI.Remark = ""
            mrProdI.TypeNo = ValFS(fgTmp(mvFgRow, FGTMP_TypeNo))   '類別ID
            mrProdI.ListNo = ValFS(fgTmp(mvFgRow, FGTMP_ListNo))   '順序號
            mrProdI.ItemName = fgTmp(mvFgRow, FGTMP_ItemName)
            mrProdI.ItemType = fgTmp(mvFgRow, FGTMP_ItemType)
            mrProdI.Price = fgTmp(mvFgRow, FGTMP_Price)
            mrProdI.Qty = fgTmp(mvFgRow, FGTMP_Qty)
            mrProdI.Amt = fgTmp(mvFgRow, FGTMP_Amt)
            ' For MILK the stored cap and price type come from the batch type: 耗損 stores 下架 with
            ' 5, 轉出 with 3, and 生產 with 1. Any other type keeps the grid's PriceType. A batch
            ' reloaded by cmdQuery as 下架 takes that last branch.
            If gvCustApp = "MILK" Then
                If msProdType = "耗損" Then
                    mrProdI.PriceCap = "下架"
                    mrProdI.PriceType = "5"
                Else
                    If msProdType = "轉出" Then
                        mrProdI.PriceCap = msProdType
                        mrProdI.PriceType = "3"
                    Else
                        If msProdType = "生產" Then
                            mrProdI.PriceCap = msProdType
                            mrProdI.PriceType = "1"
                        Else
                            '輸入類型(原計算項PriceCap對應PriceType)
                            mrProdI.PriceCap = msProdType
                            mrProdI.PriceType = fgTmp(mvFgRow, FGTMP_PriceType)
                        End If
                    End If
                End If
            Else
                mrProdI.PriceCap = fgTmp(mvFgRow, FGTMP_PriceCap)
                mrProdI.PriceType = fgTmp(mvFgRow, FGTMP_PriceType)
            End If
            If gvCustApp = "MILK" Then
                ' msOutStore is set by the type choice or, after a query, from the loaded lines'
                ' Remark, so every MILK line gets the same remark.
                mrProdI.Remark = msOutStore
            Else
                mrProdI.Remark = fgTmp(mvFgRow, FGTMP_ItemNote)
            End If
            ' Rows with zero quantity are not written. When an existing batch is rewritten, its
            ' old lines were already deleted, so such rows drop out of the batch.
            If ValFS(mrProdI.Qty) = 0 Then
                GoTo NextRow
            End If
            ' Price times Qty must equal Amt exactly. CheckProdAmt has already checked every row
            ' before the header or any line was written.
            If mrProdI.Price * mrProdI.Qty <> mrProdI.Amt Then
                mvMsg = "生產批次:" & mvProdIDC & "/金額錯誤-品項:" & mrProdI.ItemName
                DisplblMsg(lblMsg, mvMsg, 0)
                WriteLog(mvMsg)
                GoTo EndProc
            End If
            If mrProdI.AddNew(FitsDB.goFC) = False Then
                mvMsg = bmBase._T("新增生產記錄明細檔失敗", "") & "."
                DisplblMsg(lblMsg, mvMsg, 0)
                GoTo EndProc
            End If
NextRow:
        Next mvFgRow
        mvMsg = bmBase._T("新增生產記錄明細", "") & ":" & mvProdIDC
        WriteAPLog("AP403", bmBase._T("生產資料輸入", ""), mvMsg, Nothing)
        '資料已寫入庫
        ClearWorkData()
        ' After a save, the working date returns to the operating date gOPDate.
        mvProdDate = gOPDate

        mvMsg = bmBase._T("生產批次", "") & ":" & mvProdIDC & bmBase._T("已寫入", "")
        DisplblMsg(lblMsg, mvMsg, 0)

EndProc:
        ' Errors during cleanup are ignored so the handler cannot be entered a second time from
        ' here.
        On Error Resume Next
        Me.Enabled = True
        Me.Cursor = Cursors.Default
        fgTmp.Focus()
        ' Only the caption is reset here; msProdType keeps its value for the next batch.
        If gvCustApp = "MILK" Then
            cmdProdType.Text = "輸入類型"
        End If
        Exit Sub
ErrHandle:
        ErrorProc("CmdOK_Click")
        GoTo EndProc
        Resume Next
    End Sub

    ''' <summary>
    ''' Checks every row with a quantity, as the save loop does, before anything is written: Price
    ''' times Qty must equal Amt. The first row that fails is shown and logged, and False returned.
    ''' </summary>
    Private Function CheckProdAmt(ByVal psProdID As String) As Boolean
        ' A single PRODI object holds each row's values in turn, so the comparison uses the same
        ' property types as the save loop.
        Dim vLine As New PRODI
        For vRow As Integer = 1 To fgTmp.Rows - 1
            vLine.Price = fgTmp(vRow, FGTMP_Price)
            vLine.Qty = fgTmp(vRow, FGTMP_Qty)
            vLine.Amt = fgTmp(vRow, FGTMP_Amt)
            ' And does not short-circuit, so the product is also computed for rows with zero
            ' quantity, though only rows with a quantity can fail.
            If ValFS(vLine.Qty) <> 0 And vLine.Price * vLine.Qty <> vLine.Amt Then
                Dim vMsg As String = "生產批次:" & psProdID & "/金額錯誤-品項:" & fgTmp(vRow, FGTMP_ItemName)
                DisplblMsg(lblMsg, vMsg, 0)
                WriteLog(vMsg)
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub cmdProdID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProdID.Click
        Dim mvMsg As String
        Dim mvDate As Object
        On Error GoTo ErrHandle
        mvMsg = ""

        ' MILK batches stay on the date the form already has.
        If gvCustApp = "MILK" Then
            mvMsg = vbNewLine & "不可更換日期"
            frmMsg.ShowMsg(mvMsg, "", False)
            GoTo EndProc
        End If
        If frmDate.PickDate("", "") = False Then
            GoTo EndProc
        End If

        mvDate = frmDate.DatePicked
        If IsDate(mvDate) = False Then
            GoTo EndProc
        End If
        ' mvProdDate follows the gCalendar format for display and queries, while gvNoByDate keeps
        ' the compact yyyyMMdd form.
        mvProdDate = FormatFS(mvDate, gCalendar)
        gvNoByDate = FormatFS(mvDate, "yyyyMMdd")
        cmdProdID.Text = bmBase._T("生產日期", "") & ":" & vbNewLine & mvProdDate
        ' Clearing the Tag and the grid makes the next OK create a new batch on the picked date.
        cmdProdID.Tag = ""

        fgTmp.Rows = 1
        txtProdTime.Text = ""
        CalcTotal()
        ' For LORROREN this shows OK again after a queried batch hid it.
        If gvCustApp = "LORROREN" Then
            CmdOK.Visible = True
            lblMsg.Text = ""
        End If
EndProc:
        On Error Resume Next
        fgTmp.Focus()
        Exit Sub
ErrHandle:
        ErrorProc("cmdProdID_Click")
        GoTo EndProc
        Resume Next
    End Sub
    Private Sub cmdQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuery.Click
        Dim mvMsg As String
        Dim mvRs As FitsRS
        Dim mvIDByDay, mvProdTime As Object
        Dim mvPriceCap As Object
        On Error GoTo ErrHandle
        mvMsg = ""

        ' One entry per batch and time on the working date is listed for picking. With no entries,
        ' nothing is loaded and only the totals are recalculated.
        vSQL = "Select Distinct ProdID, ProdTime From ProdI "
        vSQL = vSQL & " Where OPDate = " & goFC.QuotDate(mvProdDate)

        mvRs = goFC.Execute(vSQL, 0)
        If mvRs.EOF Then
        Else
            If frmCombo.PickRST(mvRs, mvIDByDay, mvProdTime, bmBase._T("生產批次", ""), bmBase._T("時間", "")) = False Then
                GoTo EndProc
            End If
            cmdProdID.Text = bmBase._T("生產批次", "") & ":" & vbNewLine & mvIDByDay
            cmdProdID.Tag = mvIDByDay
            txtProdTime.Text = mvProdTime
            vSQL = "Select *"
            vSQL = vSQL & " FROM PRODI"
            '修改1.0011-->按日期取出狀化資料
            vSQL = vSQL & " Where OPDate = " & goFC.QuotDate(mvProdDate)
            ' The lines are filtered by date and batch ID together and sorted by ListNo, which
            ' keeps the saved order.
            vSQL = vSQL & "   AND ProdID = " & QuotStr(mvIDByDay, False)
            vSQL = vSQL & " Order By ListNo "

            mvRs = goFC.Execute(vSQL, 0)

            fgTmp.Rows = 1
            Dim mvRowCap As Object
            While mvRs.EOF = False
                If gvCustApp = "MILK" Then
                    ' mvPriceCap is overwritten on each line, so the batch type set below comes
                    ' from the last line read.
                    mvPriceCap = mvRs!PriceCap
                    msOutStore = mvRs!Remark
                    If mvRs!PriceCap = "下架" Then
                        mvRowCap = "損耗"
                    Else
                        mvRowCap = mvRs!PriceCap
                    End If
                Else
                    mvRowCap = mvRs!PriceCap
                End If
                '顯示資料
                Dim mvRowText As Object
                ' The fields are joined with tabs in grid column order: ListNo, name, cap, Qty,
                ' Amt, Price, PriceType, ItemType, TypeNo, the "P" column, and Remark. Changing
                ' the grid's columns needs the same change here.
                mvRowText = mvRs!ListNo & vbTab
                mvRowText = mvRowText & mvRs!ItemName & vbTab
                mvRowText = mvRowText & mvRowCap & vbTab
                mvRowText = mvRowText & mvRs!Qty & vbTab
                mvRowText = mvRowText & mvRs!Amt & vbTab
                mvRowText = mvRowText & mvRs!Price & vbTab
                mvRowText = mvRowText & mvRs!PriceType & vbTab
                mvRowText = mvRowText & mvRs!ItemType & vbTab
                mvRowText = mvRowText & mvRs!TypeNo & vbTab
                mvRowText = mvRowText & "P" & vbTab
                mvRowText = mvRowText & mvRs!Remark

                fgTmp.AddItem(mvRowText)
                fgTmp.Row = fgTmp.Rows - 1
                ' Past row 6 the grid scrolls so the newest row is at the top.
                If fgTmp.Row > 6 Then
                    fgTmp.TopRow = fgTmp.Row
                End If
                mvRs.MoveNext()
            End While
            ' For LORROREN, a queried batch is read-only because OK is hidden; picking a date shows
            ' it again.
            If gvCustApp = "LORROREN" Then
                CmdOK.Visible = False
                mvMsg = bmBase._T("批次無法修改", "") & "."
                DisplblMsg(lblMsg, mvMsg, 0)
            End If

            If gvCustApp = "MILK" Then
                ' A cap not listed here leaves msProdType as it was.
                Select Case mvPriceCap
                    Case "轉出"
                        msProdType = "轉出"
                        cmdProdType.Text = msProdType & vbLf & "(" & msOutStore & ")"
                    Case "下架"
                        msProdType = "下架"
                        cmdProdType.Text = "損耗"
                    Case "生產"
                        msProdType = "生產"
                        cmdProdType.Text = "生產"
                End Select
                DispMENUTYPE("")
            End If
        End If
EndProc:
        On Error Resume Next
        ' The totals are recalculated on every exit, including errors and an empty list.
        CalcTotal()
        Exit Sub
ErrHandle:
        ErrorProc("cmdQuery_Click")
        GoTo EndProc
        Resume Next
    End Sub
    ''' <summary>
    ''' Picks an order from ORDERI, as cmdQuery picks a batch, and adds its lines to the list at
    ''' price type 1, with the order line's remark as the note.
    ''' </summary>
    Private Sub cmdImportPO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImportPO.Click
        Dim mvRs As FitsRS
        Dim mvOrderPID, mvOrderTime As Object
        Dim mvCmd As Npgsql.NpgsqlCommand
        Dim mvItem As OrderItem
        On Error GoTo ErrHandle

        ' An order's lines can carry different times, so each order is listed once, with its first.
        vSQL = "Select OrderPID, Min(OrderTime) From ORDERI Group By OrderPID Order By OrderPID"
        mvRs = goFC.Execute(vSQL, 0)
        If mvRs.EOF Then GoTo EndProc
        If frmCombo.PickRST(mvRs, mvOrderPID, mvOrderTime, bmBase._T("訂單編號", ""), bmBase._T("時間", "")) = False Then
            GoTo EndProc
        End If
        ' The order ID is passed as a parameter instead of being joined into the SQL text.
        mvCmd = New Npgsql.NpgsqlCommand("Select * From ORDERI Where OrderPID = @OrderPID Order By ListNo, RNo")
        mvCmd.Parameters.AddWithValue("OrderPID", CStr(mvOrderPID))
        mvRs = goFC.ExecuteCmd(mvCmd)
        ' The lines are appended to whatever the grid already holds, so importing two orders
        ' combines them.
        While mvRs.EOF = False
            mvItem = New OrderItem
            mvItem.TypeNo = mvRs!TypeNo
            mvItem.ItemName = mvRs!ItemName
            mvItem.ItemType = mvRs!ItemType
            mvItem.PriceCap = mvRs!PriceCap
            ' Price type 1 is set on every imported line, whatever the order line held.
            mvItem.PriceType = "1"
            mvItem.Price = mvRs!Price
            mvItem.Qty = mvRs!Qty
            ' CmdOK saves a line only when Price * Qty equals Amt.
            mvItem.Amt = mvItem.Price * mvItem.Qty
            mvItem.ItemNote = mvRs!Remark
            AddFgTmp(mvItem)
            fgTmp.Row = fgTmp.Rows - 1
            mvRs.MoveNext()
        End While
EndProc:
        On Error Resume Next
        CalcTotal()
        Exit Sub
ErrHandle:
        ErrorProc("cmdImportPO_Click")
        GoTo EndProc
        Resume Next
    End Sub
    Private Function DelProdID(ByVal pvProdID As Object) As Boolean
        Dim mvMsg As String
        On Error GoTo ErrHandle
        mvMsg = ""
        DelProdID = False
        'Delete ProdI
        vSQL = " Delete From ProdI"
        vSQL = vSQL & " Where ProdID = " & QuotStr(pvProdID, False)
        goFC.Execute(vSQL, 0)

        mvMsg = bmBase._T("刪除生產資料", "") & ":" & pvProdID
        WriteAPLog("AP403", bmBase._T("生產資料輸入", ""), mvMsg, Nothing)

        ' True is returned only when the delete and the log both finished without an error.
        DelProdID = True
EndProc:
        On Error Resume Next
        Exit Function
ErrHandle:
        ErrorProc("fmBK0403_DelProdID")
        GoTo EndProc
        Resume Next
        Exit Function
    End Function
    Private Sub cmdReturn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReturn.Click
        Dim mvMsg As String, mvProdID As Object
        On Error GoTo ErrHandle
        mvMsg = ""

        ' A row must be selected, and the batch must have been picked through cmdQuery so that the
        ' Tag holds its ID.
        If fgTmp.Row < 1 Then
            GoTo EndProc
        End If
        mvProdID = cmdProdID.Tag
        If mvProdID = "" Then
            mvMsg = bmBase._T("請先用查詢選出要取消的批次", "")
            DisplblMsg(lblMsg, mvMsg, 0)
            GoTo EndProc
        End If
        mvMsg = bmBase._T("確定要刪除本批次資料", "") & ":" & mvProdID & "?"
        If frmSure.ShowMsg(mvMsg, "", 1) = False Then
            GoTo EndProc
        End If

        ' Only the batch's lines are removed. The grid and the working state are then cleared.
        DelProdID(mvProdID)
        '清除資料
        ClearWorkData()
EndProc:
        On Error Resume Next
        fgTmp.Focus()
        Exit Sub
ErrHandle:
        ErrorProc("cmdReturn_Click")
        GoTo EndProc
        Resume Next
    End Sub
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        On Error GoTo ErrHandle

        '清除本處理日期資料
        ClearWorkData()

EndProc:
        On Error Resume Next
        Exit Sub
ErrHandle:
        ErrorProc("cmdClear_Click")
        GoTo EndProc
        Resume Next
    End Sub


End Class
