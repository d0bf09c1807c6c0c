Option Strict Off
Option Explicit On

Imports System.Math
Imports ADODB
Imports C1.Win.C1FlexGrid

Partial Public Class fmAP403
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bundled lines follow the S1 or SN line whose price type was just set. They take its price
    ''' type (column 6) and its column 2 text.
    ''' </summary>
    Private Sub AdjustS2PriceType()
        '處理 -特賣4.專案1700, 改變S2後, 後續行改為S2
        Dim liCou As Object
        Dim lvPriceType As Object
        Dim lvNote As Object

        On Error GoTo ErrHand
        ' The last line has no following lines to update.
        If fgTmp.Row = fgTmp.Rows - 1 Then Exit Sub
        Select Case fgTmp.Item(fgTmp.Row, 7)
            Case "S1", "SN"
                Select Case fgTmp.Item(fgTmp.Row + 1, 7)
                    Case "S2", "S3", "SX", "A1", "IA"
                        lvPriceType = fgTmp.Item(fgTmp.Row, 6)
                        lvNote = fgTmp.Item(fgTmp.Row, 2)

                        For liCou = fgTmp.Row + 1 To fgTmp.Rows - 1 Step 1
                            Select Case fgTmp.Item(liCou, 7)
                                ' Copying stops at the first line whose column 7 is not S2, SX, S3
                                ' or A1. An IA line therefore starts the check but gets no copy.
                                Case "S2", "SX", "S3", "A1"
                                    fgTmp.Item(liCou, 6) = lvPriceType
                                    fgTmp.Item(liCou, 2) = lvNote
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
        ErrorProc("fmBKPOS02_AdjustS2PriceType")
        ' Resume Next goes on with the statement after the one that failed, so the remaining steps
        ' still run after the error is reported.
        Resume Next
    End Sub

    ''' <summary>
    ''' Sets the price type for the selected line only. Price2 to Price5 also write the button text
    ''' into column 2.
    ''' </summary>
    Public Sub SetItemPrice(ByVal pvSetType As Object)
        Dim lvMsg As String
        Dim lvNewPrice As Object
        Dim lvOldPrice As Object
        Dim lvPriceType As Object

        On Error GoTo ErrHand
        ' Row 0 is the grid header, so nothing happens when no item line is selected.
        If fgTmp.Row >= 1 Then
            lvNewPrice = ValFS(fgTmp.Item(fgTmp.Row, 3))
            lvPriceType = fgTmp.Item(fgTmp.Row, 2)

            Select Case lvPriceType
                ' Assembled and disassembled lines keep their type, and totals are not
                ' recalculated.
                Case _T("組合", ""), _T("分解", "")
                    lvMsg = _T("組合品項無法調整出入庫型別", "")
                    frmSure.Sure(lvMsg, "", "N", "")
                    Exit Sub
            End Select

            lvOldPrice = fgTmp.Item(fgTmp.Row, 6)

            Select Case pvSetType
                ' HQIN sets type 1 but keeps the line's note. Price1 clears it.
                Case "HQIN"
                    fgTmp.Item(fgTmp.Row, 6) = "1"
                    fgTmp.Item(fgTmp.Row, 2) = _T("配送", "")
                Case "Price1"
                    fgTmp.Item(fgTmp.Row, 6) = "1"
                    lvNewPrice = cmdPrice1.Text
                    fgTmp.Item(fgTmp.Row, 2) = ""

                    fgTmp.Item(fgTmp.Row, FGTMP_ItemNote) = ""

                Case "Price2"
                    fgTmp.Item(fgTmp.Row, 6) = "2"
                    lvNewPrice = cmdPrice2.Text
                    fgTmp.Item(fgTmp.Row, 2) = lvNewPrice
                Case "Price3"
                    fgTmp.Item(fgTmp.Row, 6) = "3"
                    lvNewPrice = cmdPrice3.Text
                    fgTmp.Item(fgTmp.Row, 2) = lvNewPrice
                Case "Price4"
                    fgTmp.Item(fgTmp.Row, 6) = "4"
                    lvNewPrice = cmdPrice4.Text
                    fgTmp.Item(fgTmp.Row, 2) = lvNewPrice
                Case "Price5"
                    fgTmp.Item(fgTmp.Row, 6) = "5"
                    lvNewPrice = cmdPrice5.Text
                    fgTmp.Item(fgTmp.Row, 2) = lvNewPrice
            End Select

            '處理x型別, 改變為s2後, 則該原規則自動拆分
            AdjustS2PriceType()

            ' Totals are recalculated only after the bundled lines have been updated, so they are
            ' included.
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

        Dim lvMsg As String = ""
        Dim lvStoreName As String = ""

        Call SetItemPrice("Price1")

        ' The first line also sets every line, but only when gvCustApp is MILK.
        If fgTmp.Row = 1 And gvCustApp = "MILK" Then updateTmpRowAll(fgTmp.Row, "Price1", "")

ExitHand:
        On Error Resume Next
        Exit Sub

ErrHand:
        ErrorProc("cmdPrice1_Click")
        Resume Next
    End Sub

    ' Added For 奶機
    Private Sub updateTmpRowAll(ByVal piRow As Integer, ByVal psSetType As String, ByVal psItemNote As String)
        On Error GoTo ErrHand

        Dim lvNewPrice As String

        Dim lvPriceType As String
        Dim liIdx As Integer

        ' Every line gets this price type and column 2 text. Every line's note is replaced with
        ' psItemNote, so an empty psItemNote clears all notes.
        Select Case psSetType
            Case "Price1"
                lvPriceType = "1"
                lvNewPrice = ""
            Case "Price2"
                lvPriceType = "2"
                lvNewPrice = cmdPrice2.Text
            Case "Price3"
                lvPriceType = "3"
                lvNewPrice = cmdPrice3.Text
            Case "Price4"
                lvPriceType = "4"
                lvNewPrice = cmdPrice4.Text()
            Case "Price5"
                lvPriceType = "5"
                lvNewPrice = cmdPrice5.Text

            ' Any other psSetType is written into column 2 as given, with price type 1.
            Case Else
                lvPriceType = "1"
                lvNewPrice = psSetType

        End Select

        For liIdx = 1 To fgTmp.Rows - 1
            ' The loop starts at 1 so the header row is left alone.
            fgTmp.Item(liIdx, FGTMP_ItemNote) = psItemNote
            fgTmp.Item(liIdx, 6) = lvPriceType

            fgTmp.Item(liIdx, 2) = lvNewPrice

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

        Dim lvMsg As String = ""
        Dim lvStoreName As String = "", lvStoreID As String = ""

        Call SetItemPrice("Price3")

        ' The note is set only when GetStoreID returns True. Otherwise the line keeps what
        ' SetItemPrice left.
        If GetStoreID(lvStoreID) = True Then

            fgTmp.Item(fgTmp.Row, FGTMP_ItemNote) = lvStoreID

            ' On the first line, the chosen store ID also becomes the note of every line.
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

        Dim lvMsg As String = ""
        Dim lvStoreName As String = ""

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

        Dim lvMsg As String = ""
        Dim lvStoreName As String = ""

        Call SetItemPrice("Price5")

        If fgTmp.Row = 1 And gvCustApp = "MILK" Then updateTmpRowAll(fgTmp.Row, "Price5", "")

ExitHand:
        On Error Resume Next
        Exit Sub

ErrHand:
        ErrorProc("cmdPrice5_Click")
        Resume Next
    End Sub

    ''' <summary>
    ''' Sets the selected line's note. For types 2 and 3 the user first picks a branch store; every
    ''' other type goes straight to free-text input.
    ''' </summary>
    Private Sub cmdServType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdServType.Click
        Dim lvMI09 As Object
        Dim lvReturnVar As Object
        Dim lvInVar As Object

        On Error GoTo ErrHand

        Dim lvMsg As String = ""
        Dim lvStoreName As String = ""

        Dim lvServType As Object
        Dim lvItemLID As Object
        Dim lvPriceType As Object
        Dim lvIN108 As Object
        Dim rs As FitsRS

        If fgTmp.Row >= 1 Then
            lvIN108 = ValFS(fgTmp.Item(fgTmp.Row, 8))
            lvItemLID = ValFS(fgTmp.Item(fgTmp.Row, 5))
            lvPriceType = fgTmp.Item(fgTmp.Row, 6)
            lvServType = fgTmp.Item(fgTmp.Row, 2)

            Select Case lvPriceType
                Case "1"
                Case "2", "3"
                    bmADODB.vSQL = "SELECT Code, Dscp FROM xxCODE"
                    bmADODB.vSQL = bmADODB.vSQL & " WHERE CodeType = 'StoreID'"
                    bmADODB.vSQL = bmADODB.vSQL & " ORDER By Code"

                    rs = goFC.Execute(bmADODB.vSQL, 0)

                    ' With no StoreID codes, or when the pick is cancelled, the user falls through
                    ' to typing a note instead.
                    If rs.EOF Then
                        lvMsg = _T("未設定分店代碼表(StoreID)", "")
                        DisplblMsg(lblMsg, lvMsg, 0)
                    Else
                        If frmCombo.PickRST(rs, lvInVar, lvReturnVar, "序號", _T("分店別", "")) = False Then
                            lvReturnVar = ""
                        Else
                            lvMI09 = lvReturnVar
                            fgTmp.Item(fgTmp.Row, FGTMP_ItemNote) = lvMI09
                            lvMsg = lvServType & ":" & lvMI09
                            DisplblMsg(lblMsg, lvMsg, 0)
                            ' A picked store skips the free-text prompt.
                            GoTo ExitHand
                        End If
                    End If

            End Select
            If frmANumKey.ShowInput2(lvMI09, _T("請輸入備註", ""), "") = False Then
                GoTo ExitHand
            Else
                fgTmp.Item(fgTmp.Row, FGTMP_ItemNote) = lvMI09
                lvMsg = lvServType & ":" & lvMI09
                DisplblMsg(lblMsg, lvMsg, 0)
            End If

        End If

ExitHand:
        On Error Resume Next
        ' The grid gets focus back on every path out, including after an error.
        fgTmp.Focus()
        Exit Sub

ErrHand:
        ErrorProc("cmdServType_Click")
        Resume Next
    End Sub

    Private Sub cmdHQIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHQIn.Click
        On Error GoTo ErrHand

        Dim lvMsg As String = ""
        Dim lvStoreName As String = ""

        Call SetItemPrice("HQIN")

ExitHand:
        On Error Resume Next
        Exit Sub

ErrHand:
        ErrorProc("cmdHQIn_Click")
        Resume Next
    End Sub

End Class
