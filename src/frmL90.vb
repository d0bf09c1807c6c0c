' Prints kitchen item labels through the vsp print control, with one public function per label
' layout; each draws one page per label copy. The constructor runs initForm, which loads the
' shared settings that every layout reads: item font size, price suppression, sequence display,
' slip remark and margins. All layout functions except PrintItem_LY9YP35 take a copy count plus an
' already-printed count and number each copy as "n/total". GetA1items reads forward through the
' order recordset to collect the add-on rows that follow an item, and its string and total match
' PrintItem_LY9YP35's optional pvA1T1 and pvA1Amt parameters. Each function returns False unless
' its whole body finishes without error.
Imports Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Sizer
Public Class frmL90
    ''' <summary>
    ''' Upper-cased PrintLabelAddSeq parameter, "N" when the parameter is missing; when "Y", WINP35
    ''' and WINP40 print the table name plus check number on the bottom line instead of the slip
    ''' remark.
    ''' </summary>
    Dim mvPrintLabelAddSeq As String
    Dim mvPrintLabelTakeOut
    ''' <summary>
    ''' Item text font size: 12 by default, overridden by PrintLabelFontSize, and reset to 12 when
    ''' the result is below 5.
    ''' </summary>
    Dim mvKPLabelFontSize As Single
    ''' <summary>
    ''' When "Y", XBTP40, WINP40 and PrintItem_LY9YP35 leave out the " $price" text; WINP35 always
    ''' prints the price and WINP35DT never does.
    ''' </summary>
    Dim mvKPLabelNoPrice As String
    ''' <summary>
    ''' Trimmed SlipRemark1 parameter, empty when unset; when it is non-empty, most layouts print it
    ''' on the bottom line in place of the table name.
    ''' </summary>
    Dim mvSlipRemark1 As String
    ''' <summary>
    ''' initForm fills mvXLT from the registry and clamps it to 0..300.
    ''' </summary>
    Dim mvXLT, mvYLT, mvWidth, mvHeight As Integer

    'updated for 7吋標籤
    Public Function XBTP40(ByVal pvCount, ByVal pvItemName, ByVal pvPrice, ByVal pvPriceCap, _
                           ByVal pvItemNote, ByVal pvCheckNo, ByVal pvTotalCount, _
                           ByVal pvPrintCount, ByVal pvTblName)
        ' Prints pvCount copies, numbered from pvPrintCount+1. For example, pvPrintCount=2,
        ' pvCount=3 and pvTotalCount=5 give 3/5, 4/5 and 5/5. Layout: bold count header, table
        ' name at top left, wrapped item text in a 2200-wide table, a timestamp near the bottom,
        ' and a bottom line.
        On Error GoTo PrintLabel_Err
        Dim i As Integer
        Dim vCount As String
        Dim vRemark As String
        Dim vItemName As String
        Dim vPriceCap As String
        Dim vData
        ' Stays False if the error handler is reached, so callers can tell that a label was not
        ' finished.
        XBTP40 = False
        vRemark = ""
        ' Unlike the other layouts, the price cap gets no "-" prefix here; it is later wrapped in
        ' brackets after the item name.
        If pvPriceCap = "" Then
            vPriceCap = ""
        Else
            vPriceCap = "" & pvPriceCap
        End If
        vItemName = pvItemName
        With vsp
            .FontName = "新細明體"
            For i = 1 To pvCount
                .TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle
                ' Every copy starts a new page except the first label of a whole job (i=1 with
                ' nothing printed before). That first label uses the page that is already open.
                If i + pvPrintCount > 1 Then
                    .NewPage()
                End If
                .CurrentX = 0
                ' Lets pending window messages run between labels so the UI stays responsive
                ' during long print runs.
                Call DoEvents()
                '當前筆數/所有筆數
                vCount = i + pvPrintCount & "/" & pvTotalCount
                .CurrentY = 30
                .CurrentX = 1000

                .FontSize = 14
                .FontBold = True
                ' With check number "A12", i=1, pvPrintCount=0 and total 3, the header is
                ' "A12-1/3". With no check number it is just "1/3".
                If pvCheckNo = "" Then
                    vData = vCount
                Else
                    vData = pvCheckNo + "-" + vCount
                End If
                ' Short headers start further right, at 1150 instead of 1000. "A12-1/3" has 7
                ' characters, so it moves right.
                If Len(vData) < 8 Then .CurrentX = 1150
                .CtlText = vData
                '桌號
                .FontSize = 10
                .CurrentX = 50
                .CurrentY = 100
                .FontBold = False
                ' LeftFS is given 6 for the table name, keeping the bracketed name short at the
                ' top-left corner.
                .CtlText = "[" + LeftFS(pvTblName, 6) + "]"
                ' Body text is built as name, optional [pricecap], optional note, optional "
                ' $price", then ";". For example, "Tea[L] less ice $50;".
                vRemark = pvItemNote
                vData = vItemName
                If vPriceCap <> "" Then
                    vData = vData & "[" & vPriceCap & "]"
                End If
                If vRemark <> "" Then
                    vData = vData & " " & vRemark
                End If
                If mvKPLabelNoPrice <> "Y" Then
                    vData = vData & " $" & pvPrice
                End If
                ' initForm sets TableSep to "#;", so this ";" ends the single table row passed to
                ' AddTable.
                vData = vData & ";"
                .CurrentY = 350
                .CurrentX = 0
                .FontSize = mvKPLabelFontSize
                .TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle
                ' A single left-aligned column 2200 wide lets long item text wrap inside the label
                ' instead of running off the edge.
                .AddTable("<2200;", "", CStr(vData), "", "", False)
                .CurrentX = 1400
                ' The date and time are placed relative to PageHeight, so they stay near the
                ' bottom on any label height.
                .CurrentY = .PageHeight - 550
                .FontSize = 8
                vData = Format(Now, "MM/dd HH:mm")
                .CtlText = vData
                .CurrentY = .PageHeight - 300
                .FontSize = 9
                .CurrentX = 0
                .FontBold = False
                .TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle
                ' The bottom line shows the slip remark when it is configured, and the table name
                ' otherwise.
                If mvSlipRemark1 = "" Then
                    vData = "" & pvTblName
                    .CtlText = vData
                Else
                    vData = mvSlipRemark1
                    .CtlText = vData
                End If
            Next
        End With
        XBTP40 = True
        On Error Resume Next
        Exit Function
PrintLabel_Err:
        ' Logs under this function's name and returns with XBTP40 still False.
        Call ErrorProc("frmL90_XBTP40")
        Exit Function
        Resume Next
    End Function



    Public Function WINP35DT(ByVal pvCount, ByVal pvItemName, ByVal pvPrice, ByVal pvPriceCap, _
                           ByVal pvItemNote, ByVal pvCheckNo, ByVal pvTotalCount, _
                           ByVal pvPrintCount, ByVal pvTblName)
        On Error GoTo PrintLabel_Err
        Dim i As Integer
        Dim vCnt As Integer
        Dim vCount, vData As String
        Dim vItem As String
        Dim vPriceCap As String
        Dim vRemark As String
        WINP35DT = False
        ' A price cap is joined with "-", so "Latte" with cap "L" becomes "Latte-L".
        If pvPriceCap = "" Then
            vPriceCap = ""
        Else
            vPriceCap = "-" & pvPriceCap
        End If
        vItem = pvItemName & vPriceCap
        With vsp
            .TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle
            ' A count below 1 is only logged; the loop then runs zero times and the function still
            ' returns True with nothing printed.
            vCnt = pvCount
            If vCnt < 1 Then
                Call WriteLog("pvCount:" & pvCount)
            End If
            For i = 1 To vCnt
                If (i + ValFS(pvPrintCount)) > 1 Then
                    .NewPage()
                End If
                .CurrentY = 0
                .CurrentX = 0
                .FontBold = False
                vCount = i + ValFS(pvPrintCount) & "/" & pvTotalCount
                '列印標籤
                .FontSize = 9
                ' Leading space plus check number, "-", the literal passed through _T, ".", the
                ' n/total count, four spaces and the month/day.
                vData = " " & pvCheckNo & "-" & _T("數", "") & "." & vCount & "    " & Format(Now, "MM/dd")
                .CtlText = vData + Chr(13) + Chr(10)
                .FontSize = 9
                vData = " " + FixLenLeft(pvTblName, 12) + " " + Format(Now, "HH:mm")
                .CtlText = vData + Chr(13) + Chr(10)
                If Trim(mvSlipRemark1) <> "" Then
                    .FontSize = 9
                    vData = mvSlipRemark1
                    .CtlText = vData + Chr(13) + Chr(10)
                End If
                ' Draws a horizontal rule at the current position, then moves 50 down so the item
                ' text does not touch it.
                .DrawLine(.CurrentX, .CurrentY, .CurrentX + 1600, .CurrentY)
                .CurrentY = .CurrentY + 50
                ' Replace with start 1 removes every occurrence of the take-out text, passed
                ' through _T. A "/" left at the front is then dropped, so "外帶/少冰" becomes "少冰".
                vRemark = Replace(pvItemNote, _T("外帶", ""), "", 1)
                If LeftFS(vRemark, 1) = "/" Then
                    vRemark = Mid(vRemark, 2)
                End If
                If vRemark = "" Then
                    vData = vItem
                Else
                    vData = vItem + " [" + vRemark + "]"
                End If
                ' Text longer than 22 characters is forced to 10pt to fit. Shorter text uses the
                ' configured size, which may be larger or smaller than 10.
                If Len(vData) > 22 Then
                    .FontSize = 10
                Else
                    .FontSize = mvKPLabelFontSize
                End If
                .Paragraph = vData
            Next
        End With
        WINP35DT = True
        On Error Resume Next
        Exit Function
PrintLabel_Err:
        Call ErrorSave("frmL90_WINP35DT", "")
        Exit Function
        Resume Next
    End Function

    ''' <summary>
    ''' Prints a label with a 7pt header line, a 1600-wide rule, the item with its note and price,
    ''' and a bottom line fixed at Y=1100. Unlike WINP35DT, pvPrintCount is used directly in the
    ''' arithmetic.
    ''' </summary>
    Public Function WINP35(ByVal pvCount, ByVal pvItemName, ByVal pvPrice, ByVal pvPriceCap, _
                           ByVal pvItemNote, ByVal pvCheckNo, ByVal pvTotalCount, _
                           ByVal pvPrintCount, ByVal pvTblName)
        On Error GoTo PrintLabel_Err
        Dim i As Integer
        Dim vCnt As Integer
        Dim vCount
        Dim vItem, vPriceCap
        Dim vData
        Dim vRemark
        WINP35 = False
        If pvPriceCap = "" Then
            vPriceCap = ""
        Else
            vPriceCap = "-" & pvPriceCap
        End If
        vItem = pvItemName & vPriceCap
        With vsp
            .TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle
            vCnt = pvCount
            For i = 1 To vCnt
                ' Starts a new page for every label except the very first of the job, using the
                ' same rule as the other layouts.
                If i + pvPrintCount > 1 Then
                    .NewPage()
                End If
                .CurrentY = 0
                .CurrentX = 0
                .FontBold = False
                '當前筆數/所有筆數
                vCount = i + pvPrintCount & "/" & pvTotalCount
                '列印標籤
                vData = pvTblName & " " & Format(Now, "HHmm") & "-"
                ' With check number "A12" the header reads like "T5 1430-A12 數.2/3". With an empty
                ' check number, the header ends at the "-" and has no count.
                If pvCheckNo = "" Then
                    vData = vData + pvCheckNo
                Else
                    vData = vData + pvCheckNo & " " & _T("數", "") & "." & vCount
                End If
                .FontSize = 7
                .CtlText = vData & Chr(13) & Chr(10)
                .DrawLine(.CurrentX, .CurrentY, .CurrentX + 1600, .CurrentY)
                .CurrentY = .CurrentY + 50
                ' Removes every occurrence of the take-out text and then one leading "/", so only
                ' the real note remains in the brackets.
                vRemark = Replace(pvItemNote, _T("外帶", ""), "", 1)
                If LeftFS(vRemark, 1) = "/" Then
                    vRemark = Mid(vRemark, 2)
                End If
                If vRemark = "" Then
                    vData = vItem
                Else
                    vData = vItem & " [" & vRemark & "]"
                End If
                ' The price is always appended here; mvKPLabelNoPrice is not checked in this
                ' layout.
                vData = vData & " $" & pvPrice
                If Len(vData) > 22 Then
                    .FontSize = 10
                Else
                    .FontSize = mvKPLabelFontSize
                End If
                .Paragraph = vData


                '列印桌號

                .CurrentY = 1100
                .CurrentX = 0
                .FontSize = 10

                .TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle
                ' Precedence matters: sequence display wins over the slip remark, and the plain
                ' bracketed table name is printed only when neither applies.
                If mvPrintLabelAddSeq = "Y" Then
                    vData = "[" & pvTblName & "] " & pvCheckNo
                    .CtlText = vData
                ElseIf mvSlipRemark1 = "" Then
                    vData = "[" & pvTblName & "]"
                    .CtlText = vData
                Else
                    vData = mvSlipRemark1
                    .CtlText = vData
                End If

            Next
        End With
        WINP35 = True
        On Error Resume Next
        Exit Function
PrintLabel_Err:
        Call ErrorProc("frmL90_WINP35")
        Exit Function
        Resume Next
    End Function

    'updated for 7吋標籤
    Public Function WINP40(ByVal pvCount, ByVal pvItemName, ByVal pvPrice, ByVal pvPriceCap, _
                           ByVal pvItemNote, ByVal pvCheckNo, ByVal pvTotalCount, _
                           ByVal pvPrintCount, ByVal pvTblName)
        On Error GoTo PrintLabel_Err
        Dim i As Integer
        Dim vCount
        Dim vPriceCap
        Dim vItem
        Dim vData
        Dim vRemark
        WINP40 = False
        If pvPriceCap = "" Then
            vPriceCap = ""
        Else
            vPriceCap = "-" & pvPriceCap
        End If
        vItem = pvItemName & vPriceCap
        With vsp
            ' Sets the font once, outside the loop; every copy then shares it unless a later call
            ' changes it.
            .FontName = _T("新細明體", "")
            For i = 1 To pvCount
                .TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle
                If i + pvPrintCount > 1 Then
                    .NewPage()
                End If
                .CurrentY = 50
                .CurrentX = 0
                .FontBold = False
                '當前筆數/所有筆數
                vCount = i + pvPrintCount & "/" & pvTotalCount
                ' The format string includes a leading space, so the time appears with two spaces
                ' after the table name.
                vData = pvTblName & " " & Format(Now, " HH:mm") & "-"
                If pvCheckNo = "" Then
                    vData = vData + pvCheckNo
                Else
                    vData = vData + pvCheckNo + " " & _T("數", "") & vCount
                End If
                .FontSize = 8
                .CtlText = vData & Chr(13) & Chr(10)
                .DrawLine(.CurrentX, .CurrentY, .CurrentX + 2150, .CurrentY)
                .CurrentY = .CurrentY + 50
                .CurrentX = 50
                vRemark = Replace(pvItemNote, _T("外帶", ""), "", 1)
                If LeftFS(vRemark, 1) = "/" Then
                    vRemark = Mid(vRemark, 2)
                End If
                If vRemark = "" Then
                    vData = vItem
                Else
                    vData = vItem & " [" & vRemark & "]"
                End If
                ' The price is appended only when KPLabelNoPrice is not "Y"; there is no trailing
                ' ";" on this text.
                If mvKPLabelNoPrice <> "Y" Then
                    vData = vData & " $" & pvPrice
                End If
                .FontSize = mvKPLabelFontSize
                ' The table column width matches the 2150-wide rule drawn above, so the wrapped
                ' text lines up under it.
                .AddTable("<2150;", "", CStr(vData), "", "", False)
                .CurrentY = .PageHeight - 330
                .CurrentX = 0
                .FontSize = 10
                .TextAlign = VSPrinter8Lib.TextAlignSettings.taCenterMiddle
                ' The bottom line uses the same precedence as WINP35: sequence display, then table
                ' name, then slip remark.
                If mvPrintLabelAddSeq = "Y" Then
                    vData = "[" & pvTblName & "] " & pvCheckNo
                    .CtlText = vData
                ElseIf mvSlipRemark1 = "" Then
                    vData = "[" & pvTblName & "]"
                    .CtlText = vData
                Else
                    vData = mvSlipRemark1
                    .CtlText = vData
                End If
            Next
        End With
        WINP40 = True
        On Error Resume Next
        Exit Function
PrintLabel_Err:
        Call ErrorProc("frmL90_WINP40")
        Exit Function
        Resume Next
    End Function
    ''' <summary>
    ''' Called with the cursor on a main item row. It moves forward over the directly following
    ''' A1/T1/AN/TN rows and returns them joined as "/name*qty-remark" (the "*qty" only when
    ''' qty&gt;1). It adds each non-zero price*qty to the caller's pvA1Amt, which is never reset
    ''' here. For example, "Pearl" qty 2 price 10 and "Jelly" qty 1 remark "half" give
    ''' "/Pearl*2/Jelly-half" and add 20. It returns "" when no add-on follows.
    ''' </summary>
    Public Function GetA1items(ByRef pRST As FitsRS, ByVal pvPrintSNo As String, _
                               ByRef pvA1Amt As Integer) As String
        On Error GoTo ProcErr
        Dim vRemark, vA1T1
        Dim vQty, vPrice As Object
        Dim vA1Type
        Dim vRNo
        GetA1items = ""
        ' Initial row number from the main item; each add-on row overwrites it before its own
        ' UPDATE.
        vRNo = pRST!RNo
        vA1T1 = ""
        While Not pRST.EOF
            pRST.MoveNext()
            ' At the end of the records the cursor is moved back onto the last row, so it is left
            ' on a real record rather than past the end.
            If pRST.EOF Then
                pRST.MoveLast()
                Exit While
            Else
                vA1Type = "" & pRST!ItemType
                Select Case vA1Type
                    ' These item types count as add-ons of the preceding item; the first row of
                    ' any other type stops the scan.
                    Case "A1", "T1", "AN", "TN"
                        vRNo = Val("" & pRST!RNo)
                        vQty = Val("" & pRST!Qty)
                        vPrice = Val("" & pRST!Price)
                        vRemark = "" & pRST!Remark
                        If vRemark <> "" Then
                            vRemark = "-" & vRemark
                        End If
                        If vQty > 1 Then
                            vA1T1 = vA1T1 & "/" & pRST!ItemName & "*" & vQty & vRemark
                        Else
                            vA1T1 = vA1T1 & "/" & pRST!ItemName & vRemark
                        End If
                        If vPrice <> 0 Then
                            pvA1Amt = pvA1Amt + vPrice * vQty
                        End If
                        ' Unless the print serial starts with "補", each consumed add-on row is
                        ' stamped with that serial in ORDERI.KSMark. The row number is embedded
                        ' numerically through Val, and the serial through QuotStr.
                        If LeftFS(pvPrintSNo, 1) <> "補" Then
                            vSQL = "UPDATE ORDERI SET KSMark = " & QuotStr(pvPrintSNo, False)
                            vSQL = vSQL & " WHERE RNo = " & Val(vRNo)
                            gCnt.Execute(vSQL, vRecAffected)
                        End If
                    Case Else
                        ' Steps back off the non-add-on row, leaving the cursor on the last
                        ' consumed row. The caller's next MoveNext therefore lands on the row this
                        ' loop did not handle.
                        pRST.MovePrevious()
                        Exit While
                End Select
            End If
        End While
        If vA1T1 <> "" Then
            GetA1items = vA1T1
        End If

        On Error Resume Next
        Exit Function
ProcErr:
        Call ErrorSave("GetA1items", "")
        Resume Next
    End Function
    ''' <summary>
    ''' Prints one label for the recordset's current row without moving the cursor. The add-on text
    ''' and amount, such as GetA1items produces, are folded into the remark and the price. The
    ''' header line is followed by the item line(s), the remark in up to two lines, and a footer
    ''' near the page bottom with a remark code, the date and time, and the optional slip remark.
    ''' </summary>
    Public Function PrintItem_LY9YP35(ByRef pRST As FitsRS, ByVal pvPrintSNo As String, _
                                      ByVal pvSplitCount As Integer, _
                                      ByVal pvCustTotal As Integer, ByVal pvKPName As String, _
                                      ByVal pvTotalQty As Integer, ByVal pvPrintQty As Integer, _
                                      ByVal pvKPortType As String, ByVal pvHRemark As String, _
                                      Optional ByVal pvA1T1 As String = "", Optional ByVal pvA1Amt As Decimal = 0)
        'TM81
        On Error GoTo ProcErr
        Dim RNo, TblName, OrderTime, Remark, TypeNo, OrderPID, Amt, Price, PriceCap As Object
        Dim Qty As Object
        Dim ItemName, ItemType, ListNo, vData As Object
        Dim DelMark, ServType, TblSeq As Object
        Dim vSugarPos, OrderUserID, vA1T1, vA1Amt, vScnTime As Object
        PrintItem_LY9YP35 = False
        ' Every field comes from the current row only; text fields are prefixed with "" so a null
        ' reads as an empty string.
        RNo = pRST!RNo
        OrderPID = "" & pRST!OrderPID
        TblName = "" & pRST!TblName
        OrderTime = "" & pRST!OrderTime
        ListNo = pRST!ListNo
        ItemName = pRST!ItemName
        ItemType = pRST!ItemType
        ServType = "" & pRST!ServType
        '取出品名==========================    
        Qty = Val("" & pRST!Qty)
        PriceCap = pRST!PriceCap
        Remark = pRST!Remark
        Amt = Val("" & pRST!Amt)
        TypeNo = pRST!TypeNo
        DelMark = "" & pRST!DelMark
        Price = Val("" & pRST!Price)
        TblSeq = Val("" & pRST!TblSeq)
        OrderUserID = "" & pRST!OrderUserID
        vData = ""
        '加入A1,T1的內容與金額==================
        vA1T1 = pvA1T1
        vA1Amt = Val(pvA1Amt)
        ' The header price is the item price plus the add-on total, so one label shows the
        ' combined amount.
        Price = Price + vA1Amt
        '加入價性質與於品名之後
        ItemName = ItemName & PriceCap
        '印製 1.桌號
        With vsp
            .MarginRight = 50
            .CurrentY = 0
            .CurrentX = 50
            .FontBold = True
            Call DoEvents()
            ' Header format is table-seq- n/total $price, for example "T5-2- 1/3 $60". The price
            ' is left out when KPLabelNoPrice is "Y".
            vData = TblName & "-" & TblSeq & "-"
            vData = vData & " " & pvPrintQty & "/" & pvTotalQty
            If mvKPLabelNoPrice <> "Y" Then
                vData = vData & " $" & Price
            End If
            .FontSize = 8
            .Text = vData & Chr(13) & Chr(10)
            '印folio
            If LeftFS(Remark, 1) = "/" Then Remark = Mid(Remark, 2)
            If vA1T1 <> "" Then
                Remark = Remark & " " & vA1T1
            End If
            Remark = Replace(Remark, ".", "/")
            ' vScnTime takes the two characters right after the first "糖" for the footer. For
            ' example, "微冰/糖30" yields "30".
            vSugarPos = InStr(1, Remark, "糖")
            If vSugarPos > 0 Then '處理糖份時間
                vScnTime = Mid(Remark, vSugarPos + 1, 2)
            Else
                vScnTime = ""
            End If
            ' Only the first matching code in this 00..50 order is collapsed. Every occurrence of
            ' that code becomes a bare "糖", while other codes stay in the text.
            If InStr(1, Remark, "糖00") > 0 Then
                Remark = Replace(Remark, "糖00", "糖", 1)
            ElseIf InStr(1, Remark, "糖05") > 0 Then
                Remark = Replace(Remark, "糖05", "糖", 1)
            ElseIf InStr(1, Remark, "糖10") > 0 Then
                Remark = Replace(Remark, "糖10", "糖", 1)
            ElseIf InStr(1, Remark, "糖15") > 0 Then
                Remark = Replace(Remark, "糖15", "糖", 1)
            ElseIf InStr(1, Remark, "糖20") > 0 Then
                Remark = Replace(Remark, "糖20", "糖", 1)
            ElseIf InStr(1, Remark, "糖25") > 0 Then
                Remark = Replace(Remark, "糖25", "糖", 1)
            ElseIf InStr(1, Remark, "糖30") > 0 Then
                Remark = Replace(Remark, "糖30", "糖", 1)
            ElseIf InStr(1, Remark, "糖35") > 0 Then
                Remark = Replace(Remark, "糖35", "糖", 1)
            ElseIf InStr(1, Remark, "糖40") > 0 Then
                Remark = Replace(Remark, "糖40", "糖", 1)
            ElseIf InStr(1, Remark, "糖45") > 0 Then
                Remark = Replace(Remark, "糖45", "糖", 1)
            ElseIf InStr(1, Remark, "糖50") > 0 Then
                Remark = Replace(Remark, "糖50", "糖", 1)
            End If
            Remark = Trim(Remark)
            ' The item line uses the configured size only when it exceeds 10; anything smaller is
            ' raised to 10pt.
            If Val(mvKPLabelFontSize) > 10 Then
                .FontSize = mvKPLabelFontSize
            Else
                .FontSize = 10
            End If
            .CurrentX = 50
            ' A negative quantity prints "[退]" with the absolute amount and "份". Zero prints "[快]"
            ' with no quantity. A positive quantity prints the item name.
            Select Case Qty
                Case Is < 0
                    .Text = "[退]" & ItemName & " " & CStr(Qty * (-1)) & "份" & Chr(13) & Chr(10)
                Case 0
                    .Text = "[快]" & ItemName & Chr(13) & Chr(10)
                Case Is > 0
                    ' With a split count, or with qty 1, the quantity is not shown. A name longer
                    ' than 10 characters is broken into characters 1-9 and 10 onward, so a
                    ' 12-character name prints as 9 + 3.
                    If pvSplitCount > 0 Then
                        If Len(ItemName) > 10 Then
                            .Text = Mid(ItemName, 1, 9) & Chr(13) & Chr(10)
                            .Text = Mid(ItemName, 10) & Chr(13) & Chr(10)
                        Else
                            .Text = ItemName & Chr(13) & Chr(10)
                        End If

                    ElseIf Qty > 1 Then
                        .Text = ItemName & "x" & Qty & Chr(13) & Chr(10)
                    Else
                        If Len(ItemName) > 10 Then
                            .Text = Mid(ItemName, 1, 9) & Chr(13) & Chr(10)
                            .Text = Mid(ItemName, 10) & Chr(13) & Chr(10)
                        Else
                            .Text = ItemName & Chr(13) & Chr(10)
                        End If
                    End If
            End Select
            '把ItemName與Remark分別以兩行顯示
            '原來是需要把Remark放在第2行的15位,但被A1-A12的名稱佔掉了
            .FontBold = False
            .FontSize = 9
            .CurrentX = 50
            ' A remark of up to 12 characters prints on one line. A longer one prints characters
            ' 1-12, then the rest from 13 onward on a second line with no further wrapping.
            If Len(Remark) < 13 Then
                .Text = Remark
            Else
                .Text = Mid(Remark, 1, 12) & Chr(13) & Chr(10)
                .CurrentX = 50
                .Text = Mid(Remark, 13)
            End If
            ' The footer is always placed 250 above the page bottom. A slip remark, fixed to 10
            ' characters, is added 500 above the bottom only when one is configured.
            If mvSlipRemark1 = "" Then
                .CurrentX = 650
                .CurrentY = .PageHeight - 250
                .FontSize = 8
                .Text = vScnTime & " " & Format(Now, "MM/dd") & " " & Format(Now, "HH:mm")
            Else
                .CurrentX = 500
                .CurrentY = .PageHeight - 500
                .FontSize = 9
                .Text = FixLenLeft(mvSlipRemark1, 10) & Chr(13) & Chr(10)
                Call DoEvents()
                .CurrentX = 650
                .CurrentY = .PageHeight - 250
                .FontSize = 8
                .Text = vScnTime & " " & Format(Now, "MM/dd") & " " & Format(Now, "HH:mm")
            End If
        End With
        PrintItem_LY9YP35 = True
        On Error Resume Next
        Exit Function
ProcErr:
        Call ErrorSave("PrintItem_LY9YP35", "")
        Exit Function
        Resume Next
    End Function

    ''' <summary>
    ''' Scans the vsp device list from 0 to NDevices-1 and returns True at the first name that
    ''' equals pvPrinter. It returns False when nothing matches or an error occurs.
    ''' </summary>
    Public Function IsPrinterInstalled(ByVal pvPrinter)
        On Error GoTo LocalError
        Dim i As Integer
        IsPrinterInstalled = False
        With vsp
            For i = 0 To .NDevices - 1
                If .Devices(i) = pvPrinter Then
                    IsPrinterInstalled = True
                    Exit For
                End If
            Next
        End With
        On Error Resume Next
        Exit Function
LocalError:
        Call ErrorProc("IsPrinterInstalled")
        Exit Function
        Resume Next
    End Function

    ''' <summary>
    ''' Called from the constructor, so every layout sees these settings. It sets up the vsp page
    ''' and reads the label parameters, falling back to defaults when a parameter is missing.
    ''' </summary>
    Public Sub initForm()
        On Error GoTo InitErr
        Dim vFontSize As String
        Dim vData
        initCaption(Me, False)
        vFontSize = ""

        mvYLT = 100
        mvWidth = 3680
        mvHeight = 8000
        ' Empty registry value falls back to 90, and anything outside 0..300 is also forced to 90.
        vData = GetSetting("AP7", "TM", "TMXLT")
        If vData = "" Then
            vData = 90
        End If
        mvXLT = ValFS(vData)
        If mvXLT < 0 Or mvXLT > 300 Then mvXLT = 90
        With vsp
            .PhysicalPage = False
            .Orientation = 0
            .TableBorder = 10
            '改用VSPrinter內部的方式對齊
            .MarginLeft = mvXLT
            .FontName = "Arial"
            .FontBold = False
            ' Preview and the abort window are off, so pages go to the device without an on-screen
            ' step.
            .Preview = False
            .AbortWindow = False
            .MarginBottom = 0
            .MarginTop = 0
            '改用VSPrinter內部的方式對齊
            .MarginLeft = 0
            .MarginRight = 0
            ' "#" separates table columns and ";" ends rows; the layouts' AddTable text relies on
            ' this.
            .TableSep = "#;"
        End With
        ' When a parameter is missing, GetParamValue returns False and the default "N" is used.
        ' Found values are upper-cased, so "y" also counts as "Y".
        If goFC.GetParamValue("PrintLabelAddSeq", mvPrintLabelAddSeq) = False Then
            mvPrintLabelAddSeq = "N"
        Else
            mvPrintLabelAddSeq = UCase(mvPrintLabelAddSeq)
        End If
        If goFC.GetParamValue("KPLabelNoPrice", mvKPLabelNoPrice) = False Then
            mvKPLabelNoPrice = "N"
        Else
            mvKPLabelNoPrice = UCase(mvKPLabelNoPrice)
        End If
        If goFC.GetParamValue("PrintLabelTakeOut", mvPrintLabelTakeOut) = False Then
            mvPrintLabelTakeOut = "N"
        Else
            mvPrintLabelTakeOut = UCase(mvPrintLabelTakeOut)
        End If
        If goFC.GetParamValue("SlipRemark1", mvSlipRemark1) Then
            mvSlipRemark1 = Trim(mvSlipRemark1)
        Else
            mvSlipRemark1 = ""
        End If
        mvKPLabelFontSize = 12
        ' Any parsed size below 5, such as 0 from an empty or non-numeric value, is reset to 12.
        If goFC.GetParamValue("PrintLabelFontSize", vFontSize) Then
            mvKPLabelFontSize = CSng(ValFS(vFontSize))
        End If
        If mvKPLabelFontSize < 5 Then
            mvKPLabelFontSize = 12
        End If
        On Error Resume Next
        Exit Sub
InitErr:
        Call ErrorProc("initForm")
        Exit Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Hides rather than closes, so the form instance and the settings loaded in initForm stay
    ''' available for later print calls.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Does no work of its own; settings are loaded in the constructor instead.
    ''' </summary>
    Private Sub frmL90_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo LocalError

        Exit Sub
LocalError:
        Call ErrorProc("Form_Load")
        Exit Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' initForm must follow InitializeComponent because it sets properties on the vsp control that
    ''' InitializeComponent creates.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub
End Class
