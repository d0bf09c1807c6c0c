' Builds a menu screen with a row of type buttons, a grid of item buttons and a grid of chosen
' lines. The constructor runs initForm, which reads font-size parameters, sizes the panels,
' creates the buttons through AddButtonToPanel and sets up the fgTmp grid and the price buttons.
' DispMENUTYPE queries MENUTYPE to label the type buttons and then clicks the first one.
' DispItemByNo fills the item buttons for one page of 30 item numbers of a type. Paging state
' lives in button tags: cmdNextPage.Tag holds the current item page and cmdPrevPage.Tag the type
' number. When gvCustApp is "MILK", the listed type numbers depend on msProdType, and the price
' buttons are swapped for cmdProdType.
Imports ADODB
Imports AxVSPrinter8Lib
Imports C1.Win.C1FlexGrid
Imports VSPrinter8Lib

Partial Public Class fmAP403
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Shown in lblMsg at startup and written to the log after the program ID.
	''' </summary>
	Private msVER_ID As String = "U.250925"

	''' <summary>
	''' AddButtonToPanel fills this list in initForm before DispMENUTYPE runs. DispMENUTYPE fills it
	''' by position, so its size caps how many types one page can show.
	''' </summary>
	Dim mTypeButtonList As New List(Of System.Windows.Forms.Button)
	''' <summary>
	''' DispItemByNo places each item in the slot at index ItemNo minus the page's first item
	''' number, so slot order follows item numbers, not query order.
	''' </summary>
	Dim mItemButtonList As New List(Of System.Windows.Forms.Button)
	Dim miTypeNo As Integer = 0
	Dim msTypeName As String = ""

	Private Sub cmdPrevPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevPage.Click
		On Error GoTo ErrorHandler
		Dim vsTypeNo As String
		Dim viPage As Integer
		vsTypeNo = cmdPrevPage.Tag
		' The current page is kept in cmdNextPage.Tag, not in a field. For example, a tag of 3
		' leads to page 2 being shown, and 2 is written back below.
		viPage = Val(cmdNextPage.Tag)
		viPage = viPage - 1
		Call DispMenuItem(vsTypeNo, "", viPage)
		cmdNextPage.Tag = viPage
		' DispItemByNo hides cmdNextPage when no later items exist. After stepping back, the page
		' just left lies ahead, so the button is shown again.
		cmdNextPage.Visible = True
		If viPage = 1 Then cmdPrevPage.Visible = False Else cmdPrevPage.Visible = True
ExitSub: 'EXIT
		On Error Resume Next
		Exit Sub
' ErrorProc receives the routine name. Resume Next then continues with the statement after the
' failing one, so the remaining steps still run. The other routines follow the same pattern.
ErrorHandler: 'ERROR HANDLER
		ErrorProc("cmdPrevPage_Click")
		Resume Next
	End Sub

    ''' <summary>
    ''' Runs from the constructor, before the form is shown. Layout depends on the order of steps:
    ''' font sizes first, then panel sizes, then buttons, then the first type list.
    ''' </summary>
    Private Sub initForm()
        On Error GoTo ErrorHandler
        '1.Show Version
        Dim tTip As New System.Windows.Forms.ToolTip
        tTip.SetToolTip(lblProgID, UpdateDate)
        Me.Text = ""
        initCaption(Me, False)
        lblDate.Text = Format(Date.Now, gCalendar)
        lblUserID.Text = gUserID
        lblMsg.Text = msVER_ID
        WriteLog(lblProgID.Text & ": " & msVER_ID)
        '5. Setup Timer
        Timer1.Interval = 1000
        Timer1.Enabled = True
        Me.Top = 0
        Me.Left = 0
        Me.Cursor = Cursors.WaitCursor
        pnlMenu.Top = 1
        pnlMenu.Left = 1

        ' GetParamValue returns False when the parameter is missing. In that case the default is
        ' used without calling Val.
        If Not (GetParamValue("MenuTypeFontSize", mvMenuTypeFontSize, Nothing)) Then
            ' A type font size outside 7 to 18 falls back to 12.
            mvMenuTypeFontSize = 12
        Else
            mvMenuTypeFontSize = Val(mvMenuTypeFontSize)
        End If
        If (mvMenuTypeFontSize > 18 Or mvMenuTypeFontSize < 7) Then mvMenuTypeFontSize = 12
        If Not (GetParamValue("MenuItemFontSize", mvMenuItemFontSize, Nothing)) Then
            mvMenuItemFontSize = 11
        Else
            mvMenuItemFontSize = Val(mvMenuItemFontSize)
        End If
        ' The same 7 to 18 range applies to item buttons, falling back to 11.
        If (mvMenuItemFontSize > 18 Or mvMenuItemFontSize < 7) Then mvMenuItemFontSize = 11
        '2. Resize Menu
        Dim viTypeRows As Integer
        viTypeRows = SetTypeRow()
        ' Rows get shorter as there are more of them. For example, 3 rows give 165, 4 rows give
        ' 200 and 6 rows give 270.
        If (viTypeRows < 4) Then
            pnlMenuType.Height = viTypeRows * 55
        ElseIf (viTypeRows < 5) Then
            pnlMenuType.Height = viTypeRows * 50
        Else
            pnlMenuType.Height = viTypeRows * 45
        End If

        pnlFunc.Top = pnlMenuType.Height + 3
        pnlMenuItem.Top = pnlFunc.Top + pnlFunc.Height + 3
        pnlMenuItem.Left = pnlFunc.Left
        ' The item panel takes what is left of a 670-high layout after the type panel and 95 for
        ' other space. With 3 type rows this is 670 - 165 - 95 = 410.
        pnlMenuItem.Height = 670 - pnlMenuType.Height - 95
		AddButtonToPanel(pnlMenuType, viTypeRows, 6, mTypeButtonList)
		' 5 rows by 6 columns gives 30, the same page size DispItemByNo uses to map item numbers
		' to slots.
		AddButtonToPanel(pnlMenuItem, 5, 6, mItemButtonList)
		' An empty start type lists types from the lowest TypeNo.
		DispMENUTYPE("")
        '3. Setup Grid
        With fgTmp
            ' Only the header row exists at first, so CalcTotal treats Rows <= 1 as an empty list.
            .Cols = 23
            .Rows = 1
            .FontSize = 13
            .Item(0, FGTMP_ItemName) = _T("品名", "")
            .Item(0, FGTMP_PriceCap) = _T("價別", "")
            .Item(0, FGTMP_Qty) = _T("數", "")
            .Item(0, FGTMP_Amt) = _T("金額", "")
            .Item(0, FGTMP_ItemNote) = _T("口味", "")
            .ColHidden(FGTMP_TypeNo) = True
            .ColHidden(FGTMP_Price) = True
            .ColHidden(FGTMP_PriceType) = True
            .ColHidden(FGTMP_ItemType) = True
            .ColHidden(FGTMP_KPType) = True
            .ColHidden(FGTMP_DelMark) = True
            .ColHidden(FGTMP_Remark) = True
            .ColHidden(FGTMP_AvailQty) = True
            .ColHidden(Fgtmp_ItemCode) = True
            .ColHidden(Fgtmp_CtrlFlag) = True
            .ColHidden(FGTMP_Price1) = True
            .ColHidden(FGTMP_Price1Cap) = True
            .ColHidden(FGTMP_Price2) = True
            .ColHidden(FGTMP_Price2Cap) = True
            .ColHidden(FGTMP_Price3) = True
            .ColHidden(FGTMP_Price3Cap) = True
            .ColHidden(FGTMP_RNo) = True

            .ColWidth(FGTMP_ListNo) = 24
            .ColWidth(FGTMP_ItemName) = 180
            .ColWidth(FGTMP_PriceCap) = 43
            .ColWidth(FGTMP_Qty) = 36
            .ColWidth(FGTMP_Amt) = 60
            .ColWidth(FGTMP_ItemNote) = 180

        End With
		' Each tag holds the price number as a string, "1" to "5".
		cmdPrice1.Text = _T("生產", "") : cmdPrice1.Tag = "1"
		cmdPrice2.Text = _T("轉入", "") : cmdPrice2.Tag = "2"
		cmdPrice3.Text = _T("轉出", "") : cmdPrice3.Tag = "3"
		cmdPrice4.Text = _T("不良", "") : cmdPrice4.Tag = "4"
		cmdPrice5.Text = _T("下架", "") : cmdPrice5.Tag = "5"
		' When CheckIDE returns True, the MILK settings are forced on.
		If (CheckIDE()) Then
			gvCustApp = "MILK"
		End If
		If (gvCustApp = "MILK") Then
			' If no production type is chosen, only a message appears and setup goes on.
			If (GetProdType() = False) Then
				vMsg = "未選擇生產類型,請重新選擇"
				frmMsg.ShowMsg(vMsg, "", False)
			End If
			cmdPrice1.Visible = False
            cmdPrice2.Visible = False
            cmdPrice3.Visible = False
            cmdPrice4.Visible = False
            cmdPrice5.Visible = False
			cmdHQIn.Visible = False
			cmdServType.Visible = False
			cmdProdType.Visible = True
		End If
		' This replaces the text set from gCalendar above, so this fixed format is the one shown.
		lblDate.Text = Format(Now, "yyyy-MM-dd")
        Call ClearWorkData()
        C1SizerLight1.Enabled = True
		Me.WindowState = FormWindowState.Maximized
		' The form receives key events before the focused control does.
		Me.KeyPreview = True

        Me.Cursor = Cursors.Default
ExitSub: 'EXIT
        On Error Resume Next
        Exit Sub
ErrorHandler: 'ERROR HANDLER
        ErrorProc("InitForm")
        Resume Next
    End Sub

	''' <summary>
	''' Opens the log file on a double-click, or reports its path in lblMsg when the file is
	''' missing.
	''' </summary>
	Private Sub lblDate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDate.DoubleClick
        On Error GoTo ErrorHandler
        Dim vsMsg As String = ""
        If FileExists(gLOGFile) Then
            Call OpenTxtFile(gLOGFile)
        Else
            vsMsg = _T("沒找到檔案:", "") & gLOGFile
            DisplblMsg(lblMsg, vsMsg, 0)
        End If
ExitSub: 'EXIT
        On Error Resume Next
        Exit Sub
ErrorHandler: 'ERROR HANDLER
        ErrorProc("lblDate_DoubleClick")
        Resume Next
    End Sub

	''' <summary>
	''' Does the same for the error file gERRFile.
	''' </summary>
	Private Sub lblMode_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMode.DoubleClick
        On Error GoTo ErrorHandler
        Dim vsMsg As String = ""
        If FileExists(gERRFile) Then
            Call OpenTxtFile(gERRFile)
        Else
            vsMsg = _T("沒找到檔案:", "") & gERRFile
            DisplblMsg(lblMsg, vsMsg, 0)
        End If
ExitSub: 'EXIT
        On Error Resume Next
        Exit Sub
ErrorHandler: 'ERROR HANDLER
        ErrorProc("lblMode_DoubleClick")
        Resume Next
	End Sub

	''' <summary>
	''' Renumbers the visible list and shows the total quantity and amount.
	''' </summary>
	Private Sub CalcTotal()
		On Error GoTo ErrorHandler
		If fgTmp.Rows <= 1 Then
			lblTotal.Text = "" : Exit Sub
		End If
		Dim vdFMoney, vdFQty As Decimal
		vdFMoney = 0
		vdFQty = 0
		' Row numbers are rewritten in order, so they stay continuous after rows are removed. For
		' example, qty 2 with amount 50 and qty 1 with amount 30 give "數量:3 金額:80", with the
		' amount formatted by gAmtFmt.
		For i As Integer = 1 To fgTmp.Rows - 1
			fgTmp(i, FGTMP_ListNo) = i
			vdFMoney = vdFMoney + ValFS(fgTmp(i, FGTMP_Amt))
			vdFQty = vdFQty + ValFS(fgTmp(i, FGTMP_Qty))
		Next i
		' When the total quantity is zero or less, the label is cleared as for an empty list.
		If (vdFQty > 0) Then
			lblTotal.Text = _T("數量", "") & ":" & CStr(vdFQty) & " " & _T(" 金額", "") & ":" & FormatFS(vdFMoney, gAmtFmt)
		Else
			lblTotal.Text = ""
		End If
ExitSub: 'EXIT
		On Error Resume Next
		Exit Sub
ErrorHandler: 'ERROR HANDLER
		ErrorProc("CalcTotal")
		Resume Next
	End Sub

    ''' <summary>
    ''' Labels the type buttons from MENUTYPE, starting at psTypeNo when one is given, and clicks
    ''' the first button.
    ''' </summary>
    Private Sub DispMENUTYPE(ByVal psTypeNo As String)
        On Error GoTo ErrorHandler
        Dim viTypeMax As Integer = mTypeButtonList.Count
        Dim viTypeCnt As Integer
        Dim vRs As FitsRS
        Dim viTypeIdx As Integer
        Dim i As Integer
        Dim vsMenuID As String = ""
        ' MenuID is trimmed and uppercased before it is used in the LIKE filter below.
        If Not (FitsDB.goFC.GetParamValue("MenuID", vsMenuID)) Then
            vsMenuID = ""
        Else
            vsMenuID = UCase(Trim(vsMenuID))
        End If
		' The count uses the same filters as the list query, except the psTypeNo start. On later
		' pages it therefore still counts every matching type, which decides whether a "next page"
		' button is needed.
		vSQL = "SELECT Count(TypeName) as CountType FROM MENUTYPE"
		If (gvCustApp = "MILK") Then
			' For MILK, production lists types 901 to 920. 轉出 and 耗損 list types below 900 except
			' 200 to 250. Anything else lists types below 900.
			If (msProdType = "生產") Then
				vSQL = vSQL & " WHERE TypeNo >= 901 "
				vSQL = vSQL & " and TypeNo <= 920 "
			ElseIf (msProdType = "轉出") Then
				vSQL = vSQL & " WHERE TypeNo not between 200 and 250 "
				vSQL = vSQL & " and TypeNo < 900 "
			ElseIf (msProdType = "耗損") Then
				vSQL = vSQL & " WHERE TypeNo not between 200 and 250 "
				vSQL = vSQL & " and TypeNo < 900 "
			Else
				vSQL = vSQL & " WHERE TypeNo < 900 "
			End If
		Else
			vSQL = vSQL & " WHERE TypeNo < 900 "
		End If
		vSQL = vSQL & " and remark <> 'X' "
		' With a MenuID set, only rows with an empty remark or a remark containing the ID are
		' kept. Rows marked 'X' are always excluded.
		If (vsMenuID <> "") Then vSQL = vSQL & " and ( remark = '' or remark like " & QuotStr("%" & vsMenuID & "%", False) & " ) "
        vRs = FitsDB.goFC.Execute(vSQL, 0)
        If (vRs.EOF) Then
            'ERR
        Else
            viTypeCnt = vRs("CountType")
			vSQL = "SELECT TypeNo, TypeName, Remark FROM MENUTYPE"
			If (gvCustApp = "MILK") Then
				If (msProdType = "生產") Then
					vSQL = vSQL & " WHERE TypeNo >= 901 "
					vSQL = vSQL & " and TypeNo <= 920 "
				ElseIf (msProdType = "轉出") Then
					vSQL = vSQL & " WHERE TypeNo not between 200 and 250 "
					vSQL = vSQL & " and TypeNo < 900 "
				ElseIf (msProdType = "耗損") Then
					vSQL = vSQL & " WHERE TypeNo not between 200 and 250 "
					vSQL = vSQL & " and TypeNo < 900 "
				Else
					vSQL = vSQL & " WHERE TypeNo < 900 "
				End If
			Else
				vSQL = vSQL & " WHERE TypeNo < 900 "
			End If
			vSQL = vSQL & " and remark <> 'X' "
			If (vsMenuID <> "") Then vSQL = vSQL & " and ( remark = '' or remark like " & QuotStr("%" & vsMenuID & "%", False) & " ) "
			If (psTypeNo <> "") Then vSQL = vSQL & " and TypeNo >= " & psTypeNo
            vSQL = vSQL & " ORDER By TypeNo"
            vRs = FitsDB.goFC.Execute(vSQL, 0)
            ' Starts at -1, so after the loop it holds the last slot filled, or -1 if no rows came
            ' back.
            viTypeIdx = -1
            Do While Not (vRs.EOF)
                viTypeIdx = viTypeIdx + 1
                If (viTypeIdx >= viTypeCnt) Then Exit Do
                Dim vButton As System.Windows.Forms.Button
                Dim vBackColor
                vButton = mTypeButtonList.Item(viTypeIdx)
                vButton.Visible = True
                ' When the last slot is reached and more types exist than buttons, that slot
                ' becomes "下一頁" and its tag holds the TypeNo of the first type not shown. For
                ' example, with 14 types and 12 buttons, slots 0 to 10 show types 1 to 11 and slot
                ' 11 points at type 12.
                If (viTypeIdx = viTypeMax - 1) Then
                    If (viTypeCnt > viTypeMax) Then
                        vButton.Tag = vRs("TypeNo")
                        vButton.Text = _T("下一頁", "")
                        Exit Do
                    End If
                End If
                vButton.Tag = vRs("TypeNo")
                vButton.Text = vRs("TypeName")
                vBackColor = vRs("Remark")
                ' A remark starting with "&H" is treated as a colour, with cyan passed as the
                ' fallback.
                If (Strings.Left(vBackColor, 2) = "&H") Then
                    vButton.BackColor = TransLateColor(vBackColor, Color.Cyan, True)
                End If
                vRs.MoveNext()
            Loop
            ' Slots after the last one filled are hidden. On a page after the first, the final
            ' slot instead becomes "下一頁" with an empty tag.
            For i = viTypeIdx + 1 To mTypeButtonList.Count - 1
                Dim vButton As System.Windows.Forms.Button
                vButton = mTypeButtonList.Item(i)
                If (psTypeNo <> "") Then
                    If (i = mTypeButtonList.Count - 1) Then
                        vButton.Tag = ""
                        vButton.Text = _T("下一頁", "")
                    Else
                        vButton.Text = ""
                        vButton.Visible = False
                    End If
                Else
                    vButton.Text = ""
                    vButton.Visible = False
                End If
            Next
            ' Clicking the first type button loads the item buttons for that type.
            mTypeButtonList.Item(0).PerformClick()

        End If

ExitSub: 'EXIT
        On Error Resume Next
        Exit Sub
ErrorHandler: 'ERROR HANDLER
        ErrorProc("DispMENUTYPE")
        Resume Next
    End Sub

    ''' <summary>
    ''' psColor is not read here.
    ''' </summary>
    Private Sub DispItemByNo(ByVal psTypeNo As String, ByVal psColor As String, ByVal piPage As Integer)
        On Error GoTo ErrorHandler
        Dim i, viPageFromItemNo, viPageEndItemNo As Integer
        Dim viItemNo As Integer
        Dim viItemMax As Integer = mItemButtonList.Count
        ' Page p covers item numbers (p-1)*30+1 to p*30. For example, page 2 covers 31 to 60.
        viPageFromItemNo = (piPage - 1) * 30 + 1
        viPageEndItemNo = (piPage) * 30
        vSQL = "SELECT RNo, ItemNo, ItemName, Remark,ItemCode, ImgFile FROM MENUITEM"
        vSQL = vSQL & " WHERE TypeNo = " & psTypeNo
        vSQL = vSQL & "   AND ItemNo < 900  "
		vSQL = vSQL & "   AND ItemNo >= " & CStr(viPageFromItemNo)
        ' The query reaches 30 numbers past the page end. One leftover row then shows that a next
        ' page exists without a second query.
        vSQL = vSQL & "   AND ItemNo <= " & CStr(viPageEndItemNo + 30)
        vSQL = vSQL & " ORDER BY ItemNo"
        Dim vRs As FitsRS
        vRs = FitsDB.goFC.Execute(vSQL, 0)
        Dim vItemIdx As Integer
        cmdNextPage.Visible = False
        cmdPrevPage.Visible = False
        ' Reset every slot first, so buttons left from the previous page or type do not stay
        ' visible or keep their colour.
        For i = 0 To viItemMax - 1
            ' Tags are set to -1 and not changed below.
            mItemButtonList.Item(i).Tag = -1
            mItemButtonList.Item(i).Visible = False
            mItemButtonList.Item(i).BackColor = Color.Ivory
        Next i
        vItemIdx = 0
        Do While Not (vRs.EOF)
            viItemNo = Val(vRs("ItemNo"))
            Dim vsImgFile As String = vRs("ImgFile") & ""
            ' The first row past the page end stops the loop and leaves the recordset open, which
            ' is how cmdNextPage is decided below.
            If (viItemNo > viPageEndItemNo) Then
				Exit Do
			End If
			' For example, on page 2, ItemNo 45 goes to slot 45 - 31 = 14. Missing numbers leave
			' their slots hidden.
			vItemIdx = viItemNo - viPageFromItemNo
			' An ImgFile value starting with "&H" is used as the button colour, with AliceBlue as
			' the fallback.
			If (Mid(vsImgFile, 1, 2) = "&H") Then
				mItemButtonList.Item(vItemIdx).BackColor = TransLateColor(vsImgFile, Color.AliceBlue, True)
				mItemButtonList.Item(vItemIdx).FlatStyle = System.Windows.Forms.FlatStyle.Standard
			End If
            mItemButtonList.Item(vItemIdx).Text = vRs("ItemName")
            mItemButtonList.Item(vItemIdx).Visible = True
            vRs.MoveNext()
        Loop
		If vRs.EOF Then
			cmdNextPage.Visible = False
		Else
			cmdNextPage.Visible = True
		End If
ExitSub: 'EXIT
        On Error Resume Next
        Exit Sub
ErrorHandler: 'ERROR HANDLER
        ErrorProc("DispItemByNo")
        Resume Next
    End Sub

	''' <summary>
	''' Passes the call straight to DispItemByNo. The Exit Sub means only a failure from that call
	''' reaches ErrorProc.
	''' </summary>
	Private Sub DispMenuItem(ByVal psTypeNo As String, ByVal psColor As String, ByVal piPage As Integer)
		On Error GoTo ErrorHandler
		Call DispItemByNo(psTypeNo, psColor, piPage) : Exit Sub
ExitSub: 'EXIT
		On Error Resume Next
		Exit Sub
ErrorHandler: 'ERROR HANDLER
		ErrorProc("DispMenuItem")
		Resume Next
	End Sub

	''' <summary>
	''' Ticks every 1000 ms, as set in initForm, and shows the clock in lblMode.
	''' </summary>
	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		lblMode.Text = Format(Now(), "HH:mm:ss")
	End Sub

	''' <summary>
	''' End stops the whole application at once, without running form closing events.
	''' </summary>
	Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
		End
	End Sub

	''' <summary>
	''' initForm runs here, so the buttons and grid exist before Load.
	''' </summary>
	Sub New()
        InitializeComponent()
        initForm()
    End Sub

	''' <summary>
	''' Clicks the first type button again now that the form is loading; the click in initForm
	''' happened during construction.
	''' </summary>
	Private Sub fmAP403_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		mTypeButtonList.Item(0).PerformClick()
	End Sub

	''' <summary>
	''' Shows how gAmtFmt formats 9.9 and 19.9, one message at a time.
	''' </summary>
	Private Sub lblTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitle.Click
		On Error GoTo ErrorHandler
		Dim vdMny As Decimal
		Dim vsMny As String
		vdMny = 9.9
		vsMny = FormatFS(vdMny, gAmtFmt)
		frmMsg.ShowMsg(vsMny, "", False)
		vdMny = 19.9
		vsMny = FormatFS(vdMny, gAmtFmt)
		frmMsg.ShowMsg(vsMny, "", False)

ExitSub: 'EXIT
		On Error Resume Next
		Exit Sub
ErrorHandler: 'ERROR HANDLER
		ErrorProc("lblTitle_Click")
		Resume Next
	End Sub

	''' <summary>
	''' Sets the current row's price to Price2, then asks for a store.
	''' </summary>
	Private Sub cmdPrice2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrice2.Click
		On Error GoTo ErrorHandler
		Dim vsStoreID As String
		vsStoreID = ""
		Call SetItemPrice("Price2")
		' If no store is returned, the price change stays and the note is left as it was. In MILK
		' mode, a store picked on row 1 is also passed to updateTmpRowAll.
		If (GetStoreID(vsStoreID)) Then
			fgTmp(fgTmp.Row, FGTMP_ItemNote) = vsStoreID
			If (fgTmp.Row = 1 And gvCustApp = "MILK") Then
				updateTmpRowAll(fgTmp.Row, "Price2", vsStoreID)
			End If
		End If

ExitSub: 'EXIT
		On Error Resume Next
		Exit Sub
ErrorHandler: 'ERROR HANDLER
		ErrorProc("cmdPrice2_Click")
		Resume Next
	End Sub

End Class
