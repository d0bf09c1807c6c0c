' Handles the item, quantity, paging and navigation events of a form that walks the user through
' the levels listed in fgItemSetLevel and records each pick as a row in the fgS2Item grid. Item
' buttons, quantity boxes and KPtype boxes sit in three parallel lists that share one index, taken
' from the last two digits of a control's name minus one, so cmdItem07 and txtQty07 both map to
' slot 6. A pick or removal first changes the shown quantity. It then rewrites the grid through
' WriteItemFG, or WriteItemFG_Split when msAddS2ItemSplit is "Y", while MaxItemCheck guards the
' level's limits. cmdNext and cmdPrev hand level changes to DisplayItem; changing the set quantity
' resets mvLevel to -1 and starts the walk again, and cmdOK validates, settles the selection flags
' and closes the form with OK.
Partial Public Class fmSetAuto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Item slots: a button's Text is the item or group name matched against fgS2Item_GroupName,
    ''' and its Tag is passed to the group popups; the index always matches mQtyTextList and
    ''' mKPtypeList.
    ''' </summary>
    Dim mButtonList As New List(Of System.Windows.Forms.Button)
    ''' <summary>
    ''' Quantity slots: Text holds the count chosen for the slot, and Tag is converted with CDec and
    ''' handed to the group and type popups.
    ''' </summary>
    Dim mQtyTextList As New List(Of System.Windows.Forms.TextBox)
    ''' <summary>
    ''' KPtype slots: only the first character of Tag is read, and it picks the branch in the item,
    ''' quantity-click and double-click handlers.
    ''' </summary>
    Dim mKPtypeList As New List(Of System.Windows.Forms.TextBox)

    Dim msTypeNo As String = ""
    Dim msItemName As String = ""

    '   計算目前的層級

    '   定義AP403_Item_DataSet內欄名

    Private Sub ClearItem()
        ' Blanks and hides every slot in the three lists plus both page buttons so a new page can
        ' be filled; quantity boxes are also made read-only and reset to white.
        On Error GoTo ErrProc

        '   品項名列
        For vIndex As Integer = 0 To mButtonList.Count - 1
            mButtonList(vIndex).Text = ""
            mButtonList(vIndex).Visible = False
        Next

        '   數量列
        For vIndex As Integer = 0 To mQtyTextList.Count - 1
            mQtyTextList(vIndex).Text = ""
            mQtyTextList(vIndex).ReadOnly = True
            mQtyTextList(vIndex).BackColor = Color.White
            mQtyTextList(vIndex).Visible = False
        Next

        '   KPtype
        For vIndex As Integer = 0 To mKPtypeList.Count - 1
            mKPtypeList(vIndex).Text = ""
            mKPtypeList(vIndex).Visible = False
        Next

        '   換頁按鈕
        cmdPageUP.Visible = False
        cmdPageDown.Visible = False

ExitProc:
        On Error Resume Next
        Exit Sub

' ErrorProc reports the error under this routine's name, then Resume ExitProc clears it and leaves
' through the On Error Resume Next exit, so a second failure there cannot loop back here.
ErrProc:
        Call ErrorProc("fmSetAuto_ClearItem")
        Resume ExitProc
        Resume Next
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        On Error GoTo ErrProc
        Dim sMsg As String = ""
        Dim i As Integer

        '   定義臨時變數
        Dim sSelectFlag As String

        Dim vTotalQty As Integer

        '   先檢查數量
        If fgItemSetLevel.Item(mvLevel, fgItemSetLevel_FixItem) = "=" Then
            Dim v As Boolean = False
            Call MaxItemCheck(0, v)
            If Not v Then
                sMsg = _T("數量不足", "")
                frmMsg.ShowMsg(sMsg, "", False)
                GoTo ExitProc
            End If
        End If

        ' For "STL" the set must be finished first: while cmdNext is still shown, meaning levels
        ' remain, OK is refused unless chkOrderS2 is ticked.
        If gvCustApp = "STL" Then
            If chkOrderS2.Checked = False And cmdNext.Visible = True Then
                sMsg = _T("還沒有完成選擇", "")
                frmMsg.ShowMsg(sMsg, "", False)
                GoTo ExitProc
            End If
        End If

        '   檢查是否有非第二份的第二份
        If chkOrderS2.Checked = True Then
            ' Walks from the last row down to row 1 so RemoveItem never shifts a row not yet
            ' visited; when chkOrderS2 is ticked, every "F" row is dropped.
            For i = fgS2Item.Rows - 1 To 1 Step -1
                sSelectFlag = fgS2Item.Item(i, fgS2Item_SELECTFLAG)
                If sSelectFlag = "F" Then
                    fgS2Item.RemoveItem(i)
                End If
            Next
        End If

        '   計算總和
        vTotalQty = 0
        ' Any "F" rows left are promoted to "V", then the Qty of every "V" row is summed; for
        ' example, V rows with Qty 1 and 2 give vTotalQty 3.
        For i = 1 To fgS2Item.Rows - 1
            If fgS2Item.Item(i, fgS2Item_SELECTFLAG) = "F" Then
                fgS2Item(i, fgS2Item_SELECTFLAG) = "V"
            End If
            If fgS2Item.Item(i, fgS2Item_SELECTFLAG) = "V" Then
                vTotalQty = vTotalQty + ValFS(fgS2Item.Item(i, fgS2Item_Qty))
            End If
        Next

        '   取消回傳值
        mbCancel = False
        Me.DialogResult = Windows.Forms.DialogResult.OK   ' not Hide(): under Mono that leaves fmAP403 disabled


ExitProc:
        On Error Resume Next
        Exit Sub

ErrProc:
        Call ErrorProc("fmSetAuto_cmdOK_Click")
        Resume ExitProc
        Resume Next
    End Sub

    ''' <summary>
    ''' Only hides the form; mbCancel and DialogResult are left as they are.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        On Error GoTo ErrProc

        '   取消回傳值
        Me.Hide()

ExitProc:
        On Error Resume Next
        Exit Sub

ErrProc:
        Call ErrorProc("cmdCancel_Click")
        Resume ExitProc
        Resume Next
    End Sub

    Private Sub cmdPrev_Click(sender As Object, e As EventArgs) Handles cmdPrev.Click
        On Error GoTo ErrProc

        '   檢查是否已在第一層
        If mvLevel <= 0 Then GoTo ExitProc
        ' The Tag is set before DisplayItem runs so that the level change it makes skips the
        ' quantity check.
        cmdNext.Tag = 1 '   返回時不須檢查數量

        Call DisplayItem(False, "")
        ' After stepping back, Next is offered again whenever mvLevel is still within
        ' fgItemSetLevel's rows, and Prev disappears at level 0.
        If mvLevel <= fgItemSetLevel.Rows - 1 Then
            cmdNext.Visible = True
        End If
        If mvLevel = 0 Then
            cmdPrev.Visible = False
        End If

ExitProc:
        On Error Resume Next
        Exit Sub

ErrProc:
        Call ErrorProc("fmSetAuto_cmdPrev_Click")
        Resume ExitProc
        Resume Next
    End Sub

    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click
        On Error GoTo ErrProc

        Dim sMsg As String = ""

        '   檢查必選數量
        If fgItemSetLevel.Item(mvLevel, fgItemSetLevel_FixItem) = "=" Then
            Dim v As Boolean = False
            Call MaxItemCheck(0, v)
            If Not v Then
                sMsg = _T("數量不足", "")
                frmMsg.ShowMsg(sMsg, "", False)
                GoTo ExitProc
            End If
        End If

        '   檢查第二份量
        If gvCustApp = "STL" Then
            ' Only for "STL": MaxItemCheck_STL validates the second-portion quantities before the
            ' level may advance.
            Dim v As Boolean = False
            Call MaxItemCheck_STL(0, v)
            If Not v Then
                sMsg = _T("超過數量", "")
                frmMsg.ShowMsg(sMsg, "", False)
                GoTo ExitProc
            End If

        End If

        cmdNext.Tag = 1 '   返回時不須檢查數量

        Call DisplayItem(True, "")
        cmdPrev.Visible = True
        ' Reaching the last row index ends the walk; with 3 level rows, mvLevel 2 shows OK and
        ' hides Next.
        If mvLevel = fgItemSetLevel.Rows - 1 Then
            cmdOK.Visible = True
            cmdNext.Visible = False
        End If

ExitProc:
        On Error Resume Next
        Exit Sub

ErrProc:
        Call ErrorProc("fmSetAuto_cmdNext_Click")
        Resume ExitProc
        Resume Next
    End Sub

    Private Sub cmdItem01_Click(sender As Object, e As EventArgs) Handles cmdItem01.Click, cmdItem02.Click, cmdItem03.Click, cmdItem04.Click, cmdItem05.Click, cmdItem06.Click, cmdItem07.Click, cmdItem08.Click, cmdItem09.Click, cmdItem10.Click, cmdItem11.Click, cmdItem12.Click, cmdItem13.Click, cmdItem14.Click, cmdItem15.Click, cmdItem16.Click, cmdItem17.Click, cmdItem18.Click, cmdItem19.Click, cmdItem20.Click, cmdItem21.Click, cmdItem22.Click, cmdItem23.Click, cmdItem24.Click, cmdItem25.Click, cmdItem26.Click, cmdItem27.Click, cmdItem28.Click, cmdItem29.Click, cmdItem30.Click
        Dim bCheckMaxItem As Boolean

        '   定義臨時變數
        Dim sMsg As String
        Dim vNumber As Integer

        On Error GoTo ErrProc

        ' The same handler serves all thirty item buttons; for "cmdItem12" the suffix "12" gives
        ' vIndex 11.
        Dim obj As Button = TryCast(sender, Button)

        '   計算List的Index
        Dim vIndex As Integer
        Dim ss As String
        ss = RightFS(obj.Name, 2)
        vIndex = ValFS(ss) - 1

        '   計算目前的層級
        Dim vGroupNo As String
        Dim sNote As String
        ' The CtrlFlag of the current level becomes vGroupNo and is passed to both popups.
        vGroupNo = fgItemSetLevel(mvLevel, fgItemSetLevel_CtrlFlag)
        sNote = ""

        '   判斷是選取Group/Type/還是Item
        '   KPtype
        If LeftFS(CStr(mKPtypeList(vIndex).Tag), 1) = "G" Then
            '   點選Group
            '   在彈出組合列表（容許數量）
            ' The first letter of the KPtype tag picks the branch: "G" group popup, "T" type
            ' popup, "-" item not on sale, anything else a single item. A False return from the
            ' popup leaves everything unchanged.
            If fmSetGroup.ShowForm(CStr(mButtonList(vIndex).Tag), mButtonList(vIndex).Text, CStr(mKPtypeList(vIndex).Tag), CDec(mQtyTextList(vIndex).Tag), vGroupNo, fgS2Item) = False Then GoTo ExitProc
            ' The popup's TotalCount replaces the slot quantity, and all fgS2Item rows whose
            ' GroupName equals this button's text are removed so the later write rebuilds the
            ' group from scratch.
            vNumber = fmSetGroup.TotalCount

            mQtyTextList(vIndex).Text = ""

            ' bCheckMaxItem starts False and is handed to MaxItemCheck below, which may set it;
            ' only True triggers the automatic Next or OK at the end.
            bCheckMaxItem = False

            For i As Integer = fgS2Item.Rows - 1 To 1 Step -1
                If fgS2Item.Item(i, fgS2Item_GroupName) = mButtonList(vIndex).Text Then
                    fgS2Item.RemoveItem(i)
                End If
            Next
        ElseIf LeftFS(CStr(mKPtypeList(vIndex).Tag), 1) = "T" Then
            '   點選Type
            '   在彈出組合列表（容許數量）
            If fmSetGroup.ShowFormType(CStr(mButtonList(vIndex).Tag), mButtonList(vIndex).Text, CStr(mKPtypeList(vIndex).Tag), CDec(mQtyTextList(vIndex).Tag), vGroupNo, fgS2Item) = False Then
                GoTo ExitProc
            End If

            vNumber = fmSetGroup.TotalCount

            mQtyTextList(vIndex).Text = ""
            bCheckMaxItem = False

            '   取消第二份
            For i As Integer = fgS2Item.Rows - 1 To 1 Step -1
                If fgS2Item.Item(i, fgS2Item_GroupName) = mButtonList(vIndex).Text Then
                    fgS2Item.RemoveItem(i)
                End If
            Next
        Else
            If LeftFS(CStr(mKPtypeList(vIndex).Tag), 1) = "-" Then
                '   對出 則警告告知用戶
                sMsg = _T("本品項已暫停出售...", "")
                frmMsg.ShowMsg(sMsg, "", False)
                GoTo ExitProc
            Else

                '   點選Item
                If ValFS(mQtyTextList(vIndex).Text) = 0 Or msAddS2ItemSplit = "Y" Then
                    Dim sItemName As String = mButtonList(vIndex).Text
                    Dim rsNote As FitsRS
                    ' The item name goes through QuotStr before it is joined into the SQL text.
                    vSQL = "SELECT ItemNote, '' as Remark "
                    vSQL = vSQL & " From MENUNOTE"
                    vSQL = vSQL & " Where TypeNo = 1001 "
                    vSQL = vSQL & "   And Remark = " & QuotStr(sItemName, False)
                    vSQL = vSQL & " ORDER BY ListNo"
                    rsNote = goFC.Execute(vSQL, 0)
                    If Not rsNote.EOF Then
                        If Not fmItemNote.ShowForm("1001", sNote, ss, sItemName) Then
                            sNote = ""
                        End If
                    End If

                End If

                '   檢查必選、選1money
                If ValFS(txtSetQty.Text) > 5 Then
                    '   數量大於5時, 彈出數量輸入
                    If frmNumKey.ShowInput(ss, "", "") = False Then
                        GoTo ExitProc
                    End If

                    ' When the set quantity is above 5, ss is reused as the keypad buffer and
                    ' holds the new total for the slot, so shown 2 and typed 5 give vNumber 3; a
                    ' total at or below the current count exits.
                    vNumber = ValFS(ss) - ValFS(mQtyTextList(vIndex).Text)

                    '   數量至少為1
                    If vNumber < 1 Then GoTo ExitProc

                    bCheckMaxItem = False
                Else
                    ' Otherwise each tap adds 1, or 3 for "CDXF" when lblItemName contains "任選".
                    If gvCustApp = "CDXF" And InStr(lblItemName.Text, "任選") > 0 Then
                        vNumber = 3
                    Else
                        vNumber = 1
                    End If
                End If
            End If
        End If

        '   檢查數量是否超過要求
        If MaxItemCheck(vNumber, bCheckMaxItem) = False Then
            ' When the limit is exceeded only the message is shown: the quantity box and the grid
            ' stay unchanged.
            sMsg = _T("輸入數量超過限制", "")
            sMsg = sMsg & vbCrLf
            frmMsg.ShowMsg(sMsg, "", False)
        Else
            '   計算
            If LeftFS(CStr(mKPtypeList(vIndex).Tag), 1) = "G" Then
                ' Group and type slots take the popup total as is, while a plain item adds to its
                ' count: shown 2 plus vNumber 1 gives 3.
                mQtyTextList(vIndex).Text = CStr(vNumber)
            ElseIf LeftFS(CStr(mKPtypeList(vIndex).Tag), 1) = "T" Then
                mQtyTextList(vIndex).Text = CStr(vNumber)
            Else
                mQtyTextList(vIndex).Text = CStr(ValFS(mQtyTextList(vIndex).Text) + vNumber)
            End If

            ' Split mode passes the note with False; a removal in the quantity-box click passes
            ' True instead.
            If msAddS2ItemSplit = "Y" Then
                Call WriteItemFG_Split(vIndex, sNote, False)
            Else
                '   寫入整個LIST內容
                Call WriteItemFG(vIndex, sNote)
            End If

            '   檢查是否自動換頁
            If bCheckMaxItem = True Then
                ' Auto-advance goes through PerformClick, so the checks in cmdNext_Click or
                ' cmdOK_Click still run.
                If cmdNext.Visible = True Then
                    cmdNext.PerformClick()
                Else
                    cmdOK.PerformClick()
                End If
            End If

        End If


ExitProc:
        On Error Resume Next
        Exit Sub

ErrProc:
        Call ErrorProc("cmdItem_Click")
        Resume ExitProc
        Resume Next
    End Sub

    Private Sub txtQty01_Click(sender As Object, e As EventArgs) Handles txtQty01.Click, txtQty02.Click, txtQty03.Click, txtQty04.Click, txtQty05.Click, txtQty06.Click, txtQty07.Click, txtQty08.Click, txtQty09.Click, txtQty10.Click, txtQty11.Click, txtQty12.Click, txtQty13.Click, txtQty14.Click, txtQty15.Click, txtQty16.Click, txtQty17.Click, txtQty18.Click, txtQty19.Click, txtQty20.Click, txtQty21.Click, txtQty22.Click, txtQty23.Click, txtQty24.Click, txtQty25.Click, txtQty26.Click, txtQty27.Click, txtQty28.Click, txtQty29.Click, txtQty30.Click
        On Error GoTo ErrProc

        Dim obj As TextBox = TryCast(sender, TextBox)

        Dim iIdx As Integer
        ' A click on a quantity box takes one away; "txtQty05" maps to slot 4.
        iIdx = CInt(ValFS(RightFS(obj.Name, 2))) - 1

        '   檢查數量
        Dim iNum As Integer
        iNum = ValFS(mQtyTextList(iIdx).Text)
        ' An empty or zero slot has nothing to remove.
        If iNum <= 0 Then GoTo ExitProc

        '   判斷是選取Group/Type/還是Item
        '   KPtype
        If LeftFS(CStr(mKPtypeList(iIdx).Tag), 1) = "G" Then
            '   如果為最後一項，才清除第二份序列
            If iNum = 1 Then
                '   當選中最後，才把Group整組清除
                Dim i As Integer
                ' A group slot is cleared only when its count is 1: all rows for the group are
                ' dropped and the box shows "0", while larger counts are left unchanged.
                For i = fgS2Item.Rows - 1 To 1 Step -1
                    If fgS2Item.Item(i, fgS2Item_GroupName) = mButtonList(iIdx).Text Then
                        fgS2Item.RemoveItem(i)
                    End If
                Next
                '   數量欄清成0
                mQtyTextList(iIdx).Text = "0"

            End If
        ElseIf LeftFS(CStr(mKPtypeList(iIdx).Tag), 1) = "T" Then
            '   如果為最後一項，才清除第二份序列
            If iNum = 1 Then
                '   當選中最後，才把Group整組清除
                Dim i As Integer
                ' Same rule for type slots, matching rows by the button text as well.
                For i = fgS2Item.Rows - 1 To 1 Step -1
                    If fgS2Item.Item(i, fgS2Item_GroupName) = mButtonList(iIdx).Text Then
                        fgS2Item.RemoveItem(i)
                    End If
                Next
                '   數量欄清成0
                mQtyTextList(iIdx).Text = "0"
            End If
        Else
            '   最新的一項
            iNum = iNum - 1

            ' A plain item loses one unit, and the slot's rows are written again from the new
            ' count.
            mQtyTextList(iIdx).Text = CStr(iNum)
            '   寫入整個LIST內容
            If msAddS2ItemSplit = "Y" Then
                Call WriteItemFG_Split(iIdx, "", True)
            Else
                Call WriteItemFG(iIdx, "")
            End If
        End If

ExitProc:
        On Error Resume Next
        Exit Sub

ErrProc:
        ErrorProc("txtQty_Click")
        Resume ExitProc
        Resume Next
    End Sub

    Private Sub cmdPageUP_Click(sender As Object, e As EventArgs) Handles cmdPageUP.Click
        On Error GoTo ErrProc

        ' Page up and page down reuse DisplayItem at the current level, passing "UP" or "DOWN"
        ' without advancing.
        Call DisplayItem(False, "UP")

ExitProc:
        On Error Resume Next
        Exit Sub

ErrProc:
        Call ErrorProc("fmSetAuto_cmdPageUP_Click")
        Resume ExitProc
        Resume Next
    End Sub

    Private Sub cmdPageDown_Click(sender As Object, e As EventArgs) Handles cmdPageDown.Click
        On Error GoTo ErrProc

        Call DisplayItem(False, "DOWN")

ExitProc:
        On Error Resume Next
        Exit Sub

ErrProc:
        Call ErrorProc("fmSetAuto_cmdPageDown_Click")
        Resume ExitProc
        Resume Next
    End Sub

    Private Sub cmdQtyMinus1_Click(sender As Object, e As EventArgs) Handles cmdQtyMinus1.Click
        On Error GoTo ErrProc

        '   定義內部變數
        Dim i As Integer
        Dim sSelectFlag As String = ""

        Dim vQty As Integer
        ' The set quantity never goes below 0: 1 becomes 0, and 0 stays 0.
        vQty = ValFS(txtSetQty.Text)
        If vQty > 0 Then
            vQty = vQty - 1
        End If
        txtSetQty.Text = CStr(vQty)

        ' DisplayItem(True, "") moves forward one level, so starting from -1 restarts the walk at
        ' level 0.
        mvLevel = -1
        For i = fgS2Item.Rows - 1 To 1 Step -1
            '   計算每次數量
            sSelectFlag = fgS2Item.Item(i, fgS2Item_SELECTFLAG)

            ' Rows flagged "F" survive a set-quantity change and take the new set quantity as
            ' their Qty, while every other pick is discarded.
            If sSelectFlag = "F" Then
                '   "F"表示超過數量，必須容許補足數量
                fgS2Item(i, fgS2Item_Qty) = ValFS(txtSetQty.Text)
            Else
                fgS2Item.RemoveItem(i)
            End If
        Next
        Call DisplayItem(True, "")
        cmdPrev.Visible = False
        ' After the restart Prev is hidden, and Next is shown only when more than one level row
        ' exists.
        cmdNext.Visible = fgItemSetLevel.Rows > 1

ExitProc:
        On Error Resume Next
        Exit Sub

ErrProc:
        Call ErrorProc("fmSetAuto_cmdQtyMinus1_Click")
        Resume ExitProc
        Resume Next
    End Sub

    Private Sub cmdQtyAdd1_Click(sender As Object, e As EventArgs) Handles cmdQtyAdd1.Click
        On Error GoTo ErrProc

        '   定義內部變數
        Dim sSelectFlag As String = ""
        Dim i As Integer
        Dim vQty As Integer

        vQty = ValFS(txtSetQty.Text)
        vQty = vQty + 1
        ' Unlike the minus button there is no upper bound here; 3 becomes 4.
        txtSetQty.Text = CStr(vQty)

        ' As in cmdQtyMinus1_Click, -1 makes the DisplayItem call below restart at level 0 once
        ' the rows are rebuilt.
        mvLevel = -1

        '   將數量設定在第二份table
        '   但這時LEVEL為０，故無需計算每層數量百份比

        For i = fgS2Item.Rows - 1 To 1 Step -1
            sSelectFlag = fgS2Item.Item(i, fgS2Item_SELECTFLAG)

            If sSelectFlag = "F" Then
                '   "F"表示超過數量，必須容許補足數量
                fgS2Item(i, fgS2Item_Qty) = ValFS(txtSetQty.Text)
            Else
                fgS2Item.RemoveItem(i)
            End If
        Next

        Call DisplayItem(True, "")
        cmdPrev.Visible = False
        cmdNext.Visible = fgItemSetLevel.Rows > 1

ExitProc:
        On Error Resume Next
        Exit Sub

ErrProc:
        Call ErrorProc("fmSetAuto_cmdQtyAdd1_Click")
        Resume ExitProc
        Resume Next
    End Sub

    Private Sub cmdQty_Click(sender As Object, e As EventArgs) Handles cmdQty.Click
        On Error GoTo ErrProc

        '   定義內部變數
        Dim i As Integer
        Dim sSelectFlag As String = ""

        Dim vQty As Integer

        ' Keypad entry of a new set quantity; a cancelled keypad or a value below 1 leaves
        ' everything as it was.
        If frmNumKey.ShowInput(vQty, "", "") = False Then
            GoTo ExitProc
        End If

        If ValFS(vQty) < 1 Then GoTo ExitProc

        txtSetQty.Text = CStr(vQty)
        mvLevel = -1

        ' Same rebuild as the plus and minus buttons: "F" rows take the new quantity, and all
        ' other rows are removed.
        For i = fgS2Item.Rows - 1 To 1 Step -1
            sSelectFlag = fgS2Item.Item(i, fgS2Item_SELECTFLAG)
            If sSelectFlag = "F" Then
                '   "F"表示超過數量，必須容許補足數量
                fgS2Item(i, fgS2Item_Qty) = ValFS(txtSetQty.Text)
            Else
                fgS2Item.RemoveItem(i)
            End If
        Next
        Call DisplayItem(True, "")
        cmdPrev.Visible = False
        cmdNext.Visible = fgItemSetLevel.Rows > 1

ExitProc:
        On Error Resume Next
        Exit Sub

ErrProc:
        Call ErrorProc("fmSetAuto_cmdQty_Click")
        Resume ExitProc
        Resume Next
    End Sub


    Public Sub New()
        InitializeComponent()
        ' InitForm runs after InitializeComponent so the designer controls already exist when it
        ' is called.
        Call InitForm()

    End Sub

    Private Sub txtQty01_DoubleClick(sender As Object, e As EventArgs) Handles txtQty01.DoubleClick, txtQty02.DoubleClick, txtQty03.DoubleClick, txtQty04.DoubleClick, txtQty05.DoubleClick, txtQty06.DoubleClick, txtQty07.DoubleClick, txtQty08.DoubleClick, txtQty09.DoubleClick, txtQty10.DoubleClick, txtQty11.DoubleClick, txtQty12.DoubleClick, txtQty13.DoubleClick, txtQty14.DoubleClick, txtQty15.DoubleClick, txtQty16.DoubleClick, txtQty17.DoubleClick, txtQty18.DoubleClick, txtQty19.DoubleClick, txtQty20.DoubleClick, txtQty21.DoubleClick, txtQty22.DoubleClick, txtQty23.DoubleClick, txtQty24.DoubleClick, txtQty25.DoubleClick, txtQty26.DoubleClick, txtQty27.DoubleClick, txtQty28.DoubleClick, txtQty29.DoubleClick, txtQty30.DoubleClick
        On Error GoTo ErrProc

        '   定義臨時變數
        Dim iIdx As Integer
        Dim sNum As String
        Dim bCheckMaxItem As Boolean = False

        Dim obj As TextBox = TryCast(sender, TextBox)

        ' Direct typing of a slot quantity is turned off in split mode.
        If msAddS2ItemSplit = "Y" Then GoTo ExitProc

        '   取Index
        iIdx = CInt(ValFS(RightFS(obj.Name, 2))) - 1

        '   輸入數量
        '   這裡只能輸入,不再有刪除的功能
        sNum = ""
        If frmNumKey.ShowInput(sNum, "", "") = False Then GoTo ExitProc

        '   輸入值大於要求
        If ValFS(sNum) < 0 Then GoTo ExitProc

        ' MaxItemCheck receives the change rather than the total: shown 2 and typed 5 ask for 3
        ' more, and typing 0 passes -2.
        If MaxItemCheck(CInt(sNum) - ValFS(mQtyTextList(iIdx).Text), bCheckMaxItem) = False Then
            Dim sMsg As String = _T("輸入數量超過限制", "") & vbCrLf
            frmMsg.ShowMsg(sMsg, "", False)
        Else
            If LeftFS(CStr(mKPtypeList(iIdx).Tag), 1) = "G" Then
                ' The typed value replaces the count for every slot kind.
                mQtyTextList(iIdx).Text = sNum
            ElseIf LeftFS(CStr(mKPtypeList(iIdx).Tag), 1) = "T" Then
                mQtyTextList(iIdx).Text = sNum
            Else
                mQtyTextList(iIdx).Text = sNum
            End If

            '   寫入整個LIST內容
            WriteItemFG(iIdx, "")

            '   檢查是否自動換頁
            If bCheckMaxItem = True Then
                ' As in the item handler, a True bCheckMaxItem moves on through Next, or through
                ' OK on the last level.
                If cmdNext.Visible = True Then
                    cmdNext.PerformClick()
                Else
                    cmdOK.PerformClick()
                End If
            End If

        End If

ExitProc:
        On Error Resume Next
        Exit Sub

ErrProc:
        Call ErrorProc("txtQty01_DoubleClick")
        Resume ExitProc
        Resume Next
    End Sub

End Class
