' Lets the user pick how many of each menu item go into a set or group, starting from counts
' already held in the caller's grid. ShowForm (items whose CtrlFlag contains the given type) or
' ShowFormType (items of one TypeNo) fills the hidden grid fgS2Item with one row per MENUITEM
' record. DisplayItem then maps one page of those rows onto 30 buttons, 30 quantity boxes and 30
' hidden KP boxes that initForm put in slot order. Button clicks add one and quantity-box clicks
' take one away; both keep the grid's Qty column, TotalCount and txtSetQty in step. The dialog is
' modal, and the Show method returns True only when cmdOK closed it.
Option Strict Off
Option Explicit On
Public Class fmSetGroup

    ''' <summary>
    ''' Slot lists indexed 0 to 29, where index n holds the control whose name ends in n+1. The
    ''' click handlers rely on this, since they take the index from the last two digits of the
    ''' control name.
    ''' </summary>
    Private mButtonList As List(Of Button) = New List(Of Button)
    Private mQtyTextList As List(Of TextBox) = New List(Of TextBox)
    ''' <summary>
    ''' Holds no designer controls: initForm creates 30 hidden TextBoxes here, used only as per-slot
    ''' holders, with Tag for the KPtype and Text for its printed name.
    ''' </summary>
    Private mKPtypeList As List(Of TextBox) = New List(Of TextBox)
    Private mvGroupType As String
    ''' <summary>
    ''' Set True at the start of each Show call and cleared only by cmdOK, so closing the dialog any
    ''' other way makes the Show method return False.
    ''' </summary>
    Private mbCancel As Boolean    '是否取消(TRUE=取消，FALSE=否)
    ''' <summary>
    ''' Read from the DispGroupByNo parameter on every Show call and upper-cased. Only "Y" turns on
    ''' numbering by TypeNo and ItemNo; any other value, or a missing parameter, numbers the rows 1,
    ''' 2, 3 in query order.
    ''' </summary>
    Private mvDispGroupByNo As String 'KP单号分类显示

    ''*************************************************************************************************
    ''*************************************************************************************************

    Const fgS2Item_ItemNo = 0
    ''' <summary>
    ''' Column numbers of fgS2Item rows as the Show methods build them. The same numbers are used to
    ''' read ItemName, GroupName and Qty from the caller's grid pFG, so that grid must share the
    ''' layout. Column 4 holds "V" and has no constant.
    ''' </summary>
    Const fgS2Item_ItemName = 1
    Const fgS2Item_Price = 2           '价格
    Const fgS2Item_KPType = 3         '列印
    ''' <summary>
    ''' Holds "A1" when the record's ItemType is A1, and "S2" for any other type.
    ''' </summary>
    Const fgS2Item_ItemType = 5
    Const fgS2Item_KPName = 6
    Const fgS2Item_Qty = 7
    ''' <summary>
    ''' Key is pvCtrlFlag followed by pvItemNo and the row number, each formatted with "000".
    ''' </summary>
    Const fgS2Item_Key = 8
    Const fgS2Item_CtrlFlag = 9
    Const fgS2Item_ItemCode = 10
    Const fgS2Item_GroupName = 11
    Const fgS2Item_Color = 12

    ''' <summary>
    ''' mvPage runs from 1 to mvPages, and the page buttons wrap it around at either end.
    ''' </summary>
    Dim mvPage As Integer '目前第几页
    Dim mvPages As Integer '总页次

    ''' <summary>
    ''' Number of item buttons on one page (cmdItem01 to cmdItem30).
    ''' </summary>
    Const c_PageCount = 30
    ''' <summary>
    ''' Sum of all Qty values: seeded from the pFG counts when the form loads, moved by one per
    ''' click, and set to 0 by cmdCancel.
    ''' </summary>
    Public TotalCount As Integer

    ''' <summary>
    ''' Loads every MENUITEM whose CtrlFlag contains pvItemType (quotes are doubled for the LIKE
    ''' literal), shows the dialog, and returns True only on OK. It returns False with no dialog
    ''' when no record matches, and False on any error.
    ''' </summary>
    Function ShowForm(ByVal pvItemNo As String, ByVal pvItemName As String, ByVal pvItemType As String, ByVal pvPrice As Decimal, ByVal pvCtrlFlag As String, ByRef pFG As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        '显示画面---ItemType 品项类型-----要显示的品项类型
        On Error GoTo ErrorHandler
        Dim ii As Integer, vFGRow As Integer
        Dim rsA As FitsRS
        Dim vItemName As String
        Dim vItemCode As String
        Dim vImgFile As String    '图片名称
        Dim vPrice As Decimal     '售价
        Dim vKey As String
        Dim vKPtype As String
        Dim vKPName As String
        Dim vItemType As String   'ItemType:A1
        Dim lvAutoIndex As Integer 'AutoIndex
        Dim lvTypeNo As Integer
        Dim lvCurNo As Integer
        Dim lvQty As Integer
        TotalCount = 0
        mvPage = 1 '第一页

        mbCancel = True

        lblItemName.Text = pvItemName

        If Not FitsDB.goFC.GetParamValue("DispGroupByNo", mvDispGroupByNo) Then
            mvDispGroupByNo = "N"
        Else
            mvDispGroupByNo = UCase(mvDispGroupByNo)
        End If

        ' Rows = 1 keeps only the fixed header row, so each call starts with an empty grid. The 13
        ' columns match the tab-separated fields added below.
        fgS2Item.Rows = 1
        fgS2Item.Cols = 13

        vSQL = "SELECT *  "
        vSQL = vSQL & " From MENUITEM "
        vSQL = vSQL & " where CtrlFlag like '%" & Replace(pvItemType, "'", "''") & "%' "
        vSQL = vSQL & " order by typeno , itemno , itemName "

        rsA = FitsDB.goFC.Execute(vSQL, 0)
        ' Leaves before ShowDialog, so the caller gets False and no dialog appears.
        If rsA.EOF Then Exit Function

        ' ii is the row number stored in column 0 and used to place the item on a page. lvTypeNo
        ' starts at -1 so that the first TypeNo seen opens the first block with offset 0.
        ii = 0
        lvTypeNo = -1
        lvAutoIndex = 0

        Do Until rsA.EOF
            lvCurNo = bmBase.ValFS(rsA("TypeNo") & "")
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If mvDispGroupByNo = "Y" Then
                If lvCurNo <> lvTypeNo Then
                    If lvTypeNo > -1 Then
                        ' When the TypeNo changes, the next block starts after the next multiple
                        ' of 6 strictly above the last number. A last ii of 14 gives 14 \ 6 = 2,
                        ' so the offset is 18 and ItemNo 1 of the new type becomes 19; a last ii
                        ' of 12 also gives 18.
                        lvAutoIndex = (ii \ 6 + 1) * 6
                    Else
                        lvAutoIndex = 0
                    End If

                    lvTypeNo = lvCurNo
                End If

                ' In grouped mode the number is ItemNo plus the block offset, so the button slot
                ' follows ItemNo rather than query order, and gaps in ItemNo leave buttons empty.
                ii = bmBase.ValFS(rsA("ItemNo") & "")
                ii = ii + lvAutoIndex
            Else
                ii = ii + 1
            End If
            vItemType = rsA("ItemType") & ""
            vItemName = rsA("ItemName") & ""
            vItemCode = rsA("ItemCode") & ""
            vImgFile = rsA("ImgFile") & ""
            vPrice = bmBase.ValFS(rsA("Price1") & "")

            ' A non-negative pvPrice replaces Price1 for every item, while a negative one is taken
            ' off Price1 and floored at 0. Price1 50 with pvPrice -10 gives 40, with -60 gives 0,
            ' and pvPrice 0 makes every price 0.
            If pvPrice >= 0 Then
                vPrice = pvPrice
            Else
                vPrice = vPrice + pvPrice
            End If
            If vPrice < 0 Then vPrice = 0

            vKPtype = rsA("KPtype") & ""

            vKey = pvCtrlFlag & bmBase.FormatFS(pvItemNo, "000") & bmBase.FormatFS(ii, "000")

            If Not FitsDB.goFC.GetCodeDscp("KPTYPE", vKPtype, vKPName) Then
                vKPName = vKPtype
            End If

            lvQty = 0

            ' Quantities already chosen come from the caller's grid. FindRow searches column 1 for
            ' the item name from row 1, and a hit counts only if its column 11 equals pvItemName,
            ' so the same item chosen under another group is skipped. FindRow returns a value
            ' below 1 once nothing more is found, which ends the loop.
            If pFG.Rows > 1 Then
                vFGRow = pFG.FindRow(vItemName, 1, fgS2Item_ItemName)

                Do While vFGRow > 0
                    If pvItemName = pFG(vFGRow, fgS2Item_GroupName) Then
                        lvQty = bmBase.ValFS(pFG(vFGRow, fgS2Item_Qty))
                        Exit Do
                    End If

                    ' Searching from vFGRow + 1 moves past the rejected hit; restarting at vFGRow
                    ' would find the same row again endlessly.
                    vFGRow = pFG.FindRow(vItemName, vFGRow + 1, fgS2Item_ItemName)
                Loop
            End If

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim vRowText As String

            ' Fields are joined with tabs because AddItem splits the string into cells in column
            ' order, so this order must match the fgS2Item constants.
            vRowText = ""
            vRowText = vRowText & ii & vbTab                           '0  序号
            vRowText = vRowText & vItemName & vbTab                              '1  品名
            vRowText = vRowText & vPrice & vbTab                                '2  单价
            vRowText = vRowText & vKPtype & vbTab                              '3  列印
            vRowText = vRowText & "V" & vbTab                                    '4  ShowType
            If vItemType = "A1" Then
                vRowText = vRowText & vItemType & vbTab                          '5  ItemType:A1 点餐品项
            Else
                vRowText = vRowText & "S2" & vbTab                               '5  ItemType:A1 点餐品项
            End If
            vRowText = vRowText & vKPName & vbTab                               '6  列印名称
            vRowText = vRowText & lvQty & vbTab                             '7  Qty
            vRowText = vRowText & vKey & vbTab                                   '8  钥匙
            vRowText = vRowText & pvCtrlFlag & vbTab
            vRowText = vRowText & vItemCode & vbTab
            vRowText = vRowText & pvItemName & vbTab
            vRowText = vRowText & vImgFile                                 '12 图片名称
            fgS2Item.AddItem(vRowText)     '加入catalog

            TotalCount = TotalCount + lvQty

            rsA.MoveNext()

        Loop

        txtSetQty.Text = CStr(TotalCount)
        ' The page count is the ii of the last row read divided by 30 and rounded up: 45 gives 1
        ' remainder 15, so 2 pages. If ii is 0, mvPages is 0 and DisplayItem shows nothing.
        mvPages = ii \ c_PageCount
        If (ii Mod c_PageCount > 0) Then
            mvPages = mvPages + 1
        End If

        If mvPages = 1 Then
            cmdPageUP.Visible = False
            cmdPageDown.Visible = False
        Else
            cmdPageUP.Visible = True
            cmdPageDown.Visible = True
        End If

        DisplayItem()
        CCenterForm(Me)
        ' ShowDialog blocks until cmdOK or cmdCancel sets DialogResult, or until the window is
        ' closed; mbCancel then tells which happened.
        ShowDialog()

        If mbCancel = True Then
            Exit Function
        End If

        ShowForm = True

needExit:
        Exit Function
ErrorHandler:
        ErrorProc("fmSetAuto_ShowForm")
        Resume needExit
    End Function

    ''' <summary>
    ''' Follows the same flow as ShowForm, with three differences: the items are those whose TypeNo
    ''' equals pvItemType without its first character, the price rule differs, and a single tap
    ''' confirms.
    ''' </summary>
    Function ShowFormType(ByVal pvItemNo As String, ByVal pvItemName As String, ByVal pvItemType As String, ByVal pvPrice As Decimal, ByVal pvCtrlFlag As String, ByRef pFG As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        '显示画面---ItemType 品项类型-----要显示的品项类型
        On Error GoTo ErrorHandler
        Dim ii As Integer, vFGRow As Integer
        Dim rsA As FitsRS
        Dim vTypeNo As String
        Dim vItemName As String
        Dim vItemCode As String
        Dim vImgFile As String    '图片名称
        Dim vPrice As Decimal     '售价
        Dim vKey As String
        Dim vKPtype As String
        Dim vKPName As String
        Dim vItemType As String   'ItemType:A1
        Dim lvAutoIndex As Integer 'AutoIndex
        Dim lvTypeNo As Integer
        Dim lvCurNo As Integer
        Dim lvQty As Integer
        TotalCount = 0
        mvPage = 1 '第一页

        mbCancel = True

        lblItemName.Text = pvItemName

        If Not FitsDB.goFC.GetParamValue("DispGroupByNo", mvDispGroupByNo) Then
            mvDispGroupByNo = "N"
        Else
            mvDispGroupByNo = UCase(mvDispGroupByNo)
        End If

        fgS2Item.Rows = 1
        fgS2Item.Cols = 13

        ' Mid from position 2 drops the first character, so a pvItemType of "T5" selects TypeNo 5.
        vTypeNo = Mid(pvItemType, 2)
        vSQL = "SELECT *  "
        vSQL = vSQL & " From MENUITEM "
        vSQL = vSQL & " where TypeNo = " & QuotStr(vTypeNo, False)
        vSQL = vSQL & " order by typeno , itemno , itemName "

        rsA = FitsDB.goFC.Execute(vSQL, 0)
        If rsA.EOF Then Exit Function

        ii = 0
        lvTypeNo = -1
        lvAutoIndex = 0

        Do Until rsA.EOF
            lvCurNo = bmBase.ValFS(rsA("TypeNo") & "")
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If mvDispGroupByNo = "Y" Then
                If lvCurNo <> lvTypeNo Then
                    If lvTypeNo > -1 Then
                        lvAutoIndex = (ii \ 6 + 1) * 6
                    Else
                        lvAutoIndex = 0
                    End If

                    lvTypeNo = lvCurNo
                End If

                ii = bmBase.ValFS(rsA("ItemNo") & "")
                ii = ii + lvAutoIndex
            Else
                ii = ii + 1
            End If
            vItemType = rsA("ItemType") & ""
            vItemName = rsA("ItemName") & ""
            vItemCode = rsA("ItemCode") & ""
            vImgFile = rsA("ImgFile") & ""
            vPrice = bmBase.ValFS(rsA("Price1") & "")

            '不是s2s，才可以调整价格
            If lvCurNo < 900 Then
                If pvPrice < 0 Then
                    vPrice = vPrice + pvPrice
                    If vPrice < 0 Then vPrice = 0
                Else
                    vPrice = 0
                End If
            End If

            vKPtype = rsA("KPtype") & ""

            vKey = pvCtrlFlag & bmBase.FormatFS(pvItemNo, "000") & bmBase.FormatFS(ii, "000")

            If Not FitsDB.goFC.GetCodeDscp("KPTYPE", vKPtype, vKPName) Then
                vKPName = vKPtype
            End If

            lvQty = 0

            If pFG.Rows > 1 Then
                vFGRow = pFG.FindRow(vItemName, 1, fgS2Item_ItemName)

                Do While vFGRow > 0
                    If pvItemName = pFG(vFGRow, fgS2Item_GroupName) Then
                        lvQty = bmBase.ValFS(pFG(vFGRow, fgS2Item_Qty))
                        Exit Do
                    End If

                    vFGRow = pFG.FindRow(vItemName, vFGRow + 1, fgS2Item_ItemName)
                Loop
            End If

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim vRowText As String

            vRowText = ""
            vRowText = vRowText & ii & vbTab                           '0  序号
            vRowText = vRowText & vItemName & vbTab                              '1  品名
            vRowText = vRowText & vPrice & vbTab                                '2  单价
            vRowText = vRowText & vKPtype & vbTab                              '3  列印
            vRowText = vRowText & "V" & vbTab                                    '4  ShowType
            If vItemType = "A1" Then
                vRowText = vRowText & vItemType & vbTab                          '5  ItemType:A1 点餐品项
            Else
                vRowText = vRowText & "S2" & vbTab                               '5  ItemType:A1 点餐品项
            End If
            vRowText = vRowText & vKPName & vbTab                               '6  列印名称
            vRowText = vRowText & lvQty & vbTab                             '7  Qty
            vRowText = vRowText & vKey & vbTab                                   '8  钥匙
            vRowText = vRowText & pvCtrlFlag & vbTab
            vRowText = vRowText & vItemCode & vbTab
            vRowText = vRowText & pvItemName & vbTab
            vRowText = vRowText & vImgFile                                 '12 图片名称
            fgS2Item.AddItem(vRowText)     '加入catalog

            TotalCount = TotalCount + lvQty

            rsA.MoveNext()
        Loop

        txtSetQty.Text = CStr(TotalCount)
        mvPages = ii \ c_PageCount
        If (ii Mod c_PageCount > 0) Then
            mvPages = mvPages + 1
        End If

        If mvPages = 1 Then
            cmdPageUP.Visible = False
            cmdPageDown.Visible = False
        Else
            cmdPageUP.Visible = True
            cmdPageDown.Visible = True
        End If

        DisplayItem()
        CCenterForm(Me)
        ' "T" makes a single item tap confirm the dialog at once, through cmdOK.PerformClick in
        ' the item click handler. It is set only for the showing, so an early exit leaves none.
        mvGroupType = "T"
        ShowDialog()
        mvGroupType = ""

        If mbCancel = True Then
            Exit Function
        End If

        ShowFormType = True

needExit:
        Exit Function
ErrorHandler:
        ErrorProc("fmSetAuto_ShowFormType")
        Resume needExit
    End Function

    ''' <summary>
    ''' Shows the current page. For row numbers (mvPage - 1) * 30 + 1 to mvPage * 30, it finds the
    ''' row whose column 0 holds that number and fills the matching slot; numbers with no row leave
    ''' their slot hidden by ClearItem. Returns False when mvPage is outside 1 to mvPages.
    ''' </summary>
    Private Function DisplayItem() As Boolean
        On Error GoTo ErrorHandler
        Dim iSlot As Integer
        Dim iStartAutoKey As Integer
        Dim iEndAutoKey As Integer
        Dim ii As Integer, NewR As Integer
        Dim vItemCode As String
        Dim vItemColor As String
        DisplayItem = False

        If mvPage < 1 Or mvPage > mvPages Then
            Exit Function
        End If

        ClearItem()

        iSlot = 0

        iStartAutoKey = (mvPage - 1) * c_PageCount + 1
        iEndAutoKey = mvPage * c_PageCount

        For ii = iStartAutoKey To iEndAutoKey
            ' FindRow matches the text in column 0, so the row number must be stored exactly as
            ' CStr(ii) writes it.
            NewR = fgS2Item.FindRow(CStr(ii), 1, fgS2Item_ItemNo)
            If NewR >= 1 Then
                ' The slot is the number's position within its page. 31 gives 31 Mod 30 - 1 = 0,
                ' the first button, while 60 gives Mod 0, which maps to the last slot, 29.
                Select Case (ii Mod c_PageCount)
                    Case 0
                        iSlot = 29
                    Case Else
                        iSlot = ii Mod c_PageCount - 1
                End Select
                mButtonList.Item(iSlot).Text = fgS2Item(NewR, fgS2Item_ItemName)
                mButtonList.Item(iSlot).Visible = True
                ' The button Tag keeps the row number and the quantity box Tag keeps the price;
                ' the click handlers in this class read neither.
                mButtonList.Item(iSlot).Tag = ValFS(fgS2Item(NewR, fgS2Item_ItemNo))

                mQtyTextList.Item(iSlot).Visible = True
                mQtyTextList.Item(iSlot).Tag = ValFS(fgS2Item(NewR, fgS2Item_Price))
                If ValFS(fgS2Item(NewR, fgS2Item_Qty)) = 0 Then
                    mQtyTextList.Item(iSlot).Text = ""
                Else
                    mQtyTextList.Item(iSlot).Text = ValFS(fgS2Item(NewR, fgS2Item_Qty))
                End If

                ' The KP box Tag is tested by the item click handler, where a KPtype starting with
                ' "-" blocks the item.
                mKPtypeList.Item(iSlot).Tag = fgS2Item(NewR, fgS2Item_KPType)
                mKPtypeList.Item(iSlot).Text = fgS2Item(NewR, fgS2Item_KPName)

                vItemColor = fgS2Item(NewR, fgS2Item_Color)
                vItemCode = fgS2Item(NewR, fgS2Item_ItemCode)

                ' A colour value starting with "&" goes to TransLateColor with LightGreen as its
                ' second argument. Otherwise a one-letter ItemCode picks a fixed colour, and any
                ' other code takes the label's background.
                If LeftFS(vItemColor, 1) = "&" Then
                    mButtonList.Item(iSlot).BackColor = TransLateColor(vItemColor, Color.LightGreen)
                Else
                    Select Case vItemCode
                        Case "R"
                            mButtonList.Item(iSlot).BackColor = Color.Red
                        Case "G"
                            mButtonList.Item(iSlot).BackColor = Color.Green
                        Case "Y"
                            mButtonList.Item(iSlot).BackColor = Color.Yellow
                        Case "B"
                            mButtonList.Item(iSlot).BackColor = Color.Blue
                        Case "W"
                            mButtonList.Item(iSlot).BackColor = Color.White
                        Case "C"
                            mButtonList.Item(iSlot).BackColor = Color.Cyan
                        Case "M"
                            mButtonList.Item(iSlot).BackColor = Color.Magenta
                        Case Else
                            mButtonList.Item(iSlot).BackColor = lblItemName.BackColor
                    End Select
                End If
            End If
        Next

        DisplayItem = True
needExit:
        Exit Function
ErrorHandler:
        ErrorProc("fmSetAuto_DisplayItem")
        Resume needExit
    End Function

    ''' <summary>
    ''' Blanks and hides every slot in all three lists, so a page with fewer items shows no controls
    ''' left over from the previous page.
    ''' </summary>
    Private Sub ClearItem()
        Dim II As Integer

        On Error GoTo ErrorHandler

        For II = 0 To mButtonList.Count - 1
            mButtonList.Item(II).Text = ""
            mButtonList.Item(II).Visible = False
        Next

        For II = 0 To mQtyTextList.Count - 1
            mQtyTextList.Item(II).Text = ""
            mQtyTextList.Item(II).Visible = False
        Next

        For II = 0 To mKPtypeList.Count - 1
            mKPtypeList.Item(II).Text = ""
            mKPtypeList.Item(II).Visible = False
        Next

needExit:
        Exit Sub
ErrorHandler:
        ErrorProc("fmSetGroup_ClearItem")
        Resume needExit
    End Sub

    ''' <summary>
    ''' Builds the three slot lists in order 01 to 30. C1SizerLight1 is off while this runs and is
    ''' turned on at the end; an error jumps past that line and leaves it off.
    ''' </summary>
    Private Sub initForm()
        Dim ii As Integer
        Dim nTextBox As TextBox

        On Error GoTo ErrorHandler

        C1SizerLight1.Enabled = False

        DoEvents()
        initCaption(Me, False)
        Me.Text = ""

        '..code your initialization here
        mButtonList.Clear()
        mButtonList.Add(Me.cmdItem01)
        mButtonList.Add(Me.cmdItem02)
        mButtonList.Add(Me.cmdItem03)
        mButtonList.Add(Me.cmdItem04)
        mButtonList.Add(Me.cmdItem05)
        mButtonList.Add(Me.cmdItem06)
        mButtonList.Add(Me.cmdItem07)
        mButtonList.Add(Me.cmdItem08)
        mButtonList.Add(Me.cmdItem09)
        mButtonList.Add(Me.cmdItem10)
        mButtonList.Add(Me.cmdItem11)
        mButtonList.Add(Me.cmdItem12)
        mButtonList.Add(Me.cmdItem13)
        mButtonList.Add(Me.cmdItem14)
        mButtonList.Add(Me.cmdItem15)
        mButtonList.Add(Me.cmdItem16)
        mButtonList.Add(Me.cmdItem17)
        mButtonList.Add(Me.cmdItem18)
        mButtonList.Add(Me.cmdItem19)
        mButtonList.Add(Me.cmdItem20)
        mButtonList.Add(Me.cmdItem21)
        mButtonList.Add(Me.cmdItem22)
        mButtonList.Add(Me.cmdItem23)
        mButtonList.Add(Me.cmdItem24)
        mButtonList.Add(Me.cmdItem25)
        mButtonList.Add(Me.cmdItem26)
        mButtonList.Add(Me.cmdItem27)
        mButtonList.Add(Me.cmdItem28)
        mButtonList.Add(Me.cmdItem29)
        mButtonList.Add(Me.cmdItem30)
        mQtyTextList.Clear()
        mQtyTextList.Add(Me.txtQty01)
        mQtyTextList.Add(Me.txtQty02)
        mQtyTextList.Add(Me.txtQty03)
        mQtyTextList.Add(Me.txtQty04)
        mQtyTextList.Add(Me.txtQty05)
        mQtyTextList.Add(Me.txtQty06)
        mQtyTextList.Add(Me.txtQty07)
        mQtyTextList.Add(Me.txtQty08)
        mQtyTextList.Add(Me.txtQty09)
        mQtyTextList.Add(Me.txtQty10)
        mQtyTextList.Add(Me.txtQty11)
        mQtyTextList.Add(Me.txtQty12)
        mQtyTextList.Add(Me.txtQty13)
        mQtyTextList.Add(Me.txtQty14)
        mQtyTextList.Add(Me.txtQty15)
        mQtyTextList.Add(Me.txtQty16)
        mQtyTextList.Add(Me.txtQty17)
        mQtyTextList.Add(Me.txtQty18)
        mQtyTextList.Add(Me.txtQty19)
        mQtyTextList.Add(Me.txtQty20)
        mQtyTextList.Add(Me.txtQty21)
        mQtyTextList.Add(Me.txtQty22)
        mQtyTextList.Add(Me.txtQty23)
        mQtyTextList.Add(Me.txtQty24)
        mQtyTextList.Add(Me.txtQty25)
        mQtyTextList.Add(Me.txtQty26)
        mQtyTextList.Add(Me.txtQty27)
        mQtyTextList.Add(Me.txtQty28)
        mQtyTextList.Add(Me.txtQty29)
        mQtyTextList.Add(Me.txtQty30)

        ' The KP boxes are new hidden TextBoxes added to pnlMain, one per slot, 30 in all to match
        ' the designer lists.
        For ii = 0 To 29

            nTextBox = New TextBox()
            nTextBox.Visible = False
            Me.pnlMain.Controls.Add(nTextBox)
            mKPtypeList.Add(nTextBox)

        Next

        ClearItem()
        DoEvents()

        Me.C1SizerLight1.Enabled = True
needExit:
        Exit Sub
ErrorHandler:
        ErrorProc("fmSetGroup_InitForm:")
        Resume needExit
    End Sub

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' initForm must run after InitializeComponent, because it puts the designer-created
        ' buttons and boxes into the lists.
        initForm()
        'Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Adds one of the clicked slot's item. The slot index is the button name's last two digits
    ''' minus 1, so cmdItem07 is index 6. The grid row is found by the button text (the item name)
    ''' in column 1, and its Qty is set from the box.
    ''' </summary>
    Private Sub cmdItem01_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdItem01.Click, cmdItem21.Click, cmdItem20.Click, cmdItem19.Click, cmdItem18.Click, cmdItem17.Click, cmdItem16.Click, cmdItem15.Click, cmdItem14.Click, cmdItem13.Click, cmdItem12.Click, cmdItem11.Click, cmdItem10.Click, cmdItem09.Click, cmdItem08.Click, cmdItem07.Click, cmdItem06.Click, cmdItem05.Click, cmdItem04.Click, cmdItem03.Click, cmdItem02.Click, cmdItem30.Click, cmdItem29.Click, cmdItem28.Click, cmdItem27.Click, cmdItem26.Click, cmdItem25.Click, cmdItem24.Click, cmdItem23.Click, cmdItem22.Click
        On Error GoTo ErrorHandler
        Dim v_Btn As Button = TryCast(sender, Button)
        Dim vBtnIndex As Integer
        Dim sIndex As String

        sIndex = bmBase.RightFS(v_Btn.Name, 2)

        vBtnIndex = bmBase.ValFS(sIndex) - 1

        ' A KPtype beginning with "-" stops the click before any count changes.
        If bmBase.LeftFS(mKPtypeList.Item(vBtnIndex).Tag, 1) = "-" Then
            frmMsg.ShowMsg("本品項已暫停出售...", "", False)
            Exit Sub
        End If

        mQtyTextList.Item(vBtnIndex).Text = bmBase.ValFS(mQtyTextList.Item(vBtnIndex).Text) + 1
        TotalCount = TotalCount + 1
        txtSetQty.Text = CStr(TotalCount)

        ' FindRow returns the first row with that name, so items sharing a name also share that
        ' row's Qty.
        Dim iRow As Integer = fgS2Item.FindRow(mButtonList.Item(vBtnIndex).Text, 1, fgS2Item_ItemName)

        fgS2Item(iRow, fgS2Item_Qty) = bmBase.ValFS(mQtyTextList.Item(vBtnIndex).Text)

        If mvGroupType = "T" Then
            cmdOK.PerformClick()
        End If

needExit:
        Exit Sub

ErrorHandler:
        ErrorProc("cmdItem_Click")
        Resume needExit

    End Sub

    ''' <summary>
    ''' Takes one away from the clicked slot, using the same name-to-index rule as the button
    ''' handler. At a count of 0 nothing changes.
    ''' </summary>
    Private Sub txtQty01_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQty01.Click, txtQty02.Click, txtQty04.Click, txtQty13.Click, txtQty17.Click, txtQty16.Click, txtQty15.Click, txtQty14.Click, txtQty09.Click, txtQty11.Click, txtQty12.Click, txtQty18.Click, txtQty22.Click, txtQty23.Click, txtQty24.Click, txtQty25.Click, txtQty26.Click, txtQty27.Click, txtQty28.Click, txtQty29.Click, txtQty30.Click, txtQty19.Click, txtQty20.Click, txtQty21.Click, txtQty03.Click, txtQty05.Click, txtQty06.Click, txtQty07.Click, txtQty08.Click, txtQty10.Click
        On Error GoTo ErrorHandler
        Dim v_Text As TextBox = TryCast(sender, TextBox)
        Dim vTextIndex As Integer
        Dim sIndex As String
        Dim vQty As Integer

        sIndex = bmBase.RightFS(v_Text.Name, 2)
        vTextIndex = bmBase.ValFS(sIndex) - 1
        vQty = bmBase.ValFS(mQtyTextList.Item(vTextIndex).Text)

        If vQty > 0 Then
            vQty = vQty - 1
            ' A count reaching 0 shows as a blank box, the same way DisplayItem shows a zero
            ' quantity.
            If vQty = 0 Then
                mQtyTextList.Item(vTextIndex).Text = ""
            Else
                mQtyTextList.Item(vTextIndex).Text = vQty
            End If

            TotalCount = TotalCount - 1
            txtSetQty.Text = CStr(TotalCount)

            Dim iRow = fgS2Item.FindRow(mButtonList.Item(vTextIndex).Text, 1, fgS2Item_ItemName)
            fgS2Item(iRow, fgS2Item_Qty) = bmBase.ValFS(mQtyTextList.Item(vTextIndex).Text)
        End If

needExit:
        Exit Sub

ErrorHandler:
        ErrorProc("txtQty_Click")
        Resume needExit


    End Sub

    ''' <summary>
    ''' Clearing mbCancel is what makes the Show method return True.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        On Error GoTo ErrorHandler
        mbCancel = False
        Me.DialogResult = Windows.Forms.DialogResult.OK   ' not Hide(): under Mono that leaves fmSetAuto, the modal form under it, disabled

needExit:
        Exit Sub

ErrorHandler:
        ErrorProc("fmSetGroup_cmdOK_Click")
        Resume needExit
    End Sub

    ''' <summary>
    ''' Steps back one page, wrapping from the first page to the last.
    ''' </summary>
    Private Sub cmdPageUP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPageUP.Click
        On Error GoTo ErrorHandler
        mvPage = mvPage - 1
        If mvPage < 1 Then mvPage = mvPages
        DisplayItem()
needExit:
        Exit Sub

ErrorHandler:
        ErrorProc("fmSetGroup_cmdPageUP_Click")
        Resume needExit

    End Sub

    ''' <summary>
    ''' Steps forward one page, wrapping from the last page to the first.
    ''' </summary>
    Private Sub cmdPageDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPageDown.Click
        On Error GoTo ErrorHandler
        mvPage = mvPage + 1
        If mvPage > mvPages Then mvPage = 1
        DisplayItem()

needExit:
        Exit Sub

ErrorHandler:
        ErrorProc("fmSetGroup_cmdPageDown_Click")
        Resume needExit

    End Sub

    ''' <summary>
    ''' Zeroes TotalCount and closes the dialog. mbCancel stays True, so the Show method returns
    ''' False, and Qty values already written to fgS2Item are left as they are.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        On Error GoTo ErrorHandler
        TotalCount = 0
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
needExit:
        Exit Sub

ErrorHandler:
        ErrorProc("cmdCancel_Click")
        Resume needExit
    End Sub
End Class
