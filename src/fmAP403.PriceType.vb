' Handles the price-type buttons on the order grid fgTmp, setting each line's price type code and
' caption from the clicked button and then recalculating totals. Each price button goes through
' SetItemPrice, which edits the current row, calls AdjustS2PriceType to carry the new type onto
' the dependent rows that follow, and then calls CalcTotal. When gvCustApp is "MILK" and row 1 is
' edited, updateTmpRowAll then overwrites every line with the same type, caption and note.
' cmdServType_Click only edits the current row's note, choosing a store list or free text from the
' row's price type.
Option Strict Off
Option Explicit On

Imports System.Math
Imports ADODB
Imports C1.Win.C1FlexGrid

Partial Public Class fmAP403
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the current row's price type and caption onto the run of rows below it, for example
    ''' current row 3 is S1 with type "2", rows 4 and 5 are S2 and SX, and row 6 is something else,
    ''' so rows 4 and 5 get "2" and the loop stops at row 6.
    ''' </summary>
    Private Sub AdjustS2PriceType()
        '處理 -特賣4.專案1700, 改變S2後, 後續行改為S2
        Dim liCou As Object
        Dim lvPriceType As Object
        Dim lvPriceCap As Object

        On Error GoTo ErrHand
        ' The last row has no following row to read, so returning here keeps Row + 1 within the
        ' grid.
        If fgTmp.Row = fgTmp.Rows - 1 Then Exit Sub
        Select Case fgTmp.Item(fgTmp.Row, FGTMP_ItemType)
            Case "S1", "SN"
                Select Case fgTmp.Item(fgTmp.Row + 1, FGTMP_ItemType)
                    Case "S2", "S3", "SX", "A1", "IA"
                        lvPriceType = fgTmp.Item(fgTmp.Row, FGTMP_PriceType)
                        lvPriceCap = fgTmp.Item(fgTmp.Row, FGTMP_PriceCap)

                        ' Only an unbroken run of S2/SX/S3/A1 rows is changed, and the first row
                        ' of any other type ends the run.
                        For liCou = fgTmp.Row + 1 To fgTmp.Rows - 1 Step 1
                            Select Case fgTmp.Item(liCou, FGTMP_ItemType)
                                Case "S2", "SX", "S3", "A1"
                                    fgTmp.Item(liCou, FGTMP_PriceType) = lvPriceType
                                    fgTmp.Item(liCou, FGTMP_PriceCap) = lvPriceCap
                                Case Else
                                    Exit For
                            End Select
                        Next
                End Select
        End Select

ExitHand:
        On Error Resume Next
        Exit Sub

ErrHand:
        ' After logging, Resume Next continues at the statement after the one that failed, so a
        ' fault does not stop the rest of the routine.
        ErrorProc("fmBKPOS02_AdjustS2PriceType")
        Resume Next
    End Sub

    ''' <summary>
    ''' The set type must be "HQIN" or "Price1" through "Price5", and any other value leaves the row
    ''' as it is but still runs AdjustS2PriceType and CalcTotal.
    ''' </summary>
    Public Sub SetItemPrice(ByVal pvSetType As Object)
        Dim lvMsg As String
        Dim lvNewPriceCap As Object
        Dim lvOldPriceCap As Object

        On Error GoTo ErrHand
        ' Row 0 is excluded, so only rows from 1 up are edited.
        If fgTmp.Row >= 1 Then
            lvOldPriceCap = fgTmp.Item(fgTmp.Row, FGTMP_PriceCap)

            ' Lines whose caption is one of the two combination captions are refused with a
            ' message and left unchanged.
            Select Case lvOldPriceCap
                Case _T("組合", ""), _T("分解", "")
                    lvMsg = _T("組合品項無法調整出入庫型別", "")
                    frmSure.Sure(lvMsg, "", "N", "")
                    Exit Sub
            End Select

            Select Case pvSetType
                Case "HQIN"
                    fgTmp.Item(fgTmp.Row, FGTMP_PriceType) = "1"
                    fgTmp.Item(fgTmp.Row, FGTMP_PriceCap) = _T("配送", "")
                ' Price type "1" clears both the caption and the note instead of storing the
                ' button text.
                Case "Price1"
                    fgTmp.Item(fgTmp.Row, FGTMP_PriceType) = "1"
                    lvNewPriceCap = cmdPrice1.Text
                    fgTmp.Item(fgTmp.Row, FGTMP_PriceCap) = ""

                    fgTmp.Item(fgTmp.Row, FGTMP_ItemNote) = ""

                Case "Price2"
                    fgTmp.Item(fgTmp.Row, FGTMP_PriceType) = "2"
                    lvNewPriceCap = cmdPrice2.Text
                    fgTmp.Item(fgTmp.Row, FGTMP_PriceCap) = lvNewPriceCap
                Case "Price3"
                    fgTmp.Item(fgTmp.Row, FGTMP_PriceType) = "3"
                    lvNewPriceCap = cmdPrice3.Text
                    fgTmp.Item(fgTmp.Row, FGTMP_PriceCap) = lvNewPriceCap
                Case "Price4"
                    fgTmp.Item(fgTmp.Row, FGTMP_PriceType) = "4"
                    lvNewPriceCap = cmdPrice4.Text
                    fgTmp.Item(fgTmp.Row, FGTMP_PriceCap) = lvNewPriceCap
                Case "Price5"
                    fgTmp.Item(fgTmp.Row, FGTMP_PriceType) = "5"
                    lvNewPriceCap = cmdPrice5.Text
                    fgTmp.Item(fgTmp.Row, FGTMP_PriceCap) = lvNewPriceCap
            End Select

            '處理x型別, 改變為s2後, 則該原規則自動拆分
            AdjustS2PriceType()

            ' Totals are recalculated only after the following rows have been adjusted, so they
            ' already include the changed types.
            CalcTotal()
        End If

ExitHand:
        On Error Resume Next
        Exit Sub

ErrHand:
        ErrorProc("fmBK0403_SetItemPrice")
        Resume Next
    End Sub

    Private Sub cmdPrice1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrice1.Click
        On Error GoTo ErrHand

        Call SetItemPrice("Price1")

        ' The all-rows update runs only when the edited row is row 1 in the MILK setup, and it
        ' happens after SetItemPrice has finished with that row.
        If fgTmp.Row = 1 And gvCustApp = "MILK" Then updateTmpRowAll(fgTmp.Row, "Price1", "")

ExitHand:
        On Error Resume Next
        Exit Sub

ErrHand:
        ErrorProc("cmdPrice1_Click")
        Resume Next
    End Sub

    ' 奶機 (gvCustApp = "MILK"): every line gets the same price type, caption and note.
    Private Sub updateTmpRowAll(ByVal piRow As Integer, ByVal psSetType As String, ByVal psItemNote As String)
        On Error GoTo ErrHand

        Dim lvPriceCap As String

        Dim lvPriceType As String
        Dim liIdx As Integer

        ' Maps the set type to the same type code and caption that SetItemPrice uses, and an
        ' unknown value gets type "1" with the value itself as caption, so "HQIN" would give
        ' caption "HQIN".
        Select Case psSetType
            Case "Price1"
                lvPriceType = "1"
                lvPriceCap = ""
            Case "Price2"
                lvPriceType = "2"
                lvPriceCap = cmdPrice2.Text
            Case "Price3"
                lvPriceType = "3"
                lvPriceCap = cmdPrice3.Text
            Case "Price4"
                lvPriceType = "4"
                lvPriceCap = cmdPrice4.Text()
            Case "Price5"
                lvPriceType = "5"
                lvPriceCap = cmdPrice5.Text

            Case Else
                lvPriceType = "1"
                lvPriceCap = psSetType

        End Select

        ' Every data row from 1 to the end is overwritten whatever piRow is, and the note is
        ' replaced with psItemNote even when that is empty.
        For liIdx = 1 To fgTmp.Rows - 1
            fgTmp.Item(liIdx, FGTMP_ItemNote) = psItemNote
            fgTmp.Item(liIdx, FGTMP_PriceType) = lvPriceType

            fgTmp.Item(liIdx, FGTMP_PriceCap) = lvPriceCap

        Next liIdx


1:

        On Error Resume Next
        Exit Sub

ErrHand:
        ErrorProc("ProcessName")
        Resume Next

    End Sub

    Private Sub cmdPrice3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrice3.Click
        On Error GoTo ErrHand

        Dim lvStoreID As String = ""

        Call SetItemPrice("Price3")

        ' The price type is already set before the store prompt, so if GetStoreID returns False
        ' the row keeps type "3" but its note is not changed and the all-rows copy is skipped.
        If GetStoreID(lvStoreID) = True Then

            fgTmp.Item(fgTmp.Row, FGTMP_ItemNote) = lvStoreID

            If fgTmp.Row = 1 And gvCustApp = "MILK" Then updateTmpRowAll(fgTmp.Row, "Price3", lvStoreID)

        End If

ExitHand:
        On Error Resume Next
        Exit Sub

ErrHand:
        ErrorProc("cmdPrice3_Click")
        Resume Next
    End Sub

    Private Sub cmdPrice4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrice4.Click
        On Error GoTo ErrHand

        Call SetItemPrice("Price4")

        If fgTmp.Row = 1 And gvCustApp = "MILK" Then updateTmpRowAll(fgTmp.Row, "Price4", "")

ExitHand:
        On Error Resume Next
        Exit Sub

ErrHand:
        ErrorProc("cmdPrice4_Click")
        Resume Next
    End Sub

    Private Sub cmdPrice5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrice5.Click
        On Error GoTo ErrHand

        Call SetItemPrice("Price5")

        If fgTmp.Row = 1 And gvCustApp = "MILK" Then updateTmpRowAll(fgTmp.Row, "Price5", "")

ExitHand:
        On Error Resume Next
        Exit Sub

ErrHand:
        ErrorProc("cmdPrice5_Click")
        Resume Next
    End Sub

    Private Sub cmdServType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdServType.Click
        Dim lvItemNote As Object
        Dim lvStoreDscp As Object
        Dim lvStoreCode As Object

        On Error GoTo ErrHand

        Dim lvMsg As String = ""

        Dim lvServType As Object
        Dim lvPriceType As Object
        Dim rs As FitsRS

        If fgTmp.Row >= 1 Then
            lvPriceType = fgTmp.Item(fgTmp.Row, FGTMP_PriceType)
            lvServType = fgTmp.Item(fgTmp.Row, FGTMP_PriceCap)

            ' Type "1" goes straight to the free-text note prompt, types "2" and "3" first offer
            ' the StoreID code list, and any other type also uses the free-text prompt.
            Select Case lvPriceType
                Case "1"
                Case "2", "3"
                    bmADODB.vSQL = "SELECT Code, Dscp FROM xxCODE"
                    bmADODB.vSQL = bmADODB.vSQL & " WHERE CodeType = 'StoreID'"
                    bmADODB.vSQL = bmADODB.vSQL & " ORDER By Code"

                    rs = goFC.Execute(bmADODB.vSQL, 0)

                    ' With no StoreID codes defined, a message is shown and control falls through
                    ' to the free-text prompt.
                    If rs.EOF Then
                        lvMsg = _T("未設定分店代碼表(StoreID)", "")
                        DisplblMsg(lblMsg, lvMsg, 0)
                    Else
                        ' If a store is picked, its description becomes the note and the free-text
                        ' prompt is skipped, but if the picker is cancelled the free-text prompt
                        ' follows.
                        If frmCombo.PickRST(rs, lvStoreCode, lvStoreDscp, "序號", _T("分店別", "")) = False Then
                            lvStoreDscp = ""
                        Else
                            lvItemNote = lvStoreDscp
                            fgTmp.Item(fgTmp.Row, FGTMP_ItemNote) = lvItemNote
                            lvMsg = lvServType & ":" & lvItemNote
                            DisplblMsg(lblMsg, lvMsg, 0)
                            GoTo ExitHand
                        End If
                    End If

            End Select
            If frmANumKey.ShowInput2(lvItemNote, _T("請輸入備註", ""), "") = False Then
                GoTo ExitHand
            Else
                fgTmp.Item(fgTmp.Row, FGTMP_ItemNote) = lvItemNote
                lvMsg = lvServType & ":" & lvItemNote
                DisplblMsg(lblMsg, lvMsg, 0)
            End If

        End If

ExitHand:
        On Error Resume Next
        ' Every normal exit, including the case where no row is selected, comes through here and
        ' returns focus to the grid.
        fgTmp.Focus()
        Exit Sub

ErrHand:
        ErrorProc("cmdServType_Click")
        Resume Next
    End Sub

    Private Sub cmdHQIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHQIn.Click
        On Error GoTo ErrHand

        ' HQIN sets only the current row and never copies to all lines, even in the MILK setup.
        Call SetItemPrice("HQIN")

ExitHand:
        On Error Resume Next
        Exit Sub

ErrHand:
        ErrorProc("cmdHQIn_Click")
        Resume Next
    End Sub

End Class
