' Lets the user pick a store code or a production type through pick dialogs, keeps the choice in
' form-level fields, and resets the work grid for a new entry. GetProdType fills msProdType and,
' for the "轉出" type, msOutStore, then refreshes the menu display and the cmdProdType caption.
' ClearWorkData resets the date, grid and totals. On error each routine jumps to its err_exit
' label, so the code after that label still runs.
Imports System.Windows.Forms.Form
Imports ADODB

Partial Public Class fmAP403
    Inherits System.Windows.Forms.Form

    Private Function GetStoreID(ByRef psStoreID As String) As Boolean
        'select Prod. Store（xxCODE.CodeType='StoreID'）
        On Error GoTo ErrHand
        Dim lsTmp As String = "", lsRetID As String = ""
        ' Returns False unless the user picks a row. psStoreID is cleared on every path that
        ' fails, and when xxCODE has no StoreID rows a message is shown instead of a dialog.
        GetStoreID = False
        vSQL = "SELECT Code, Dscp FROM xxCODE"
        vSQL &= " WHERE CodeType = 'StoreID'"
        vSQL &= " ORDER By Code"
        Dim lrsData As FitsRS = goFC.Execute(vSQL)
        If lrsData.EOF = True Then
            psStoreID = ""
            lsTmp = _T("未設定StoreID代碼")
            DisplblMsg(lblMsg, lsTmp)
        Else
            ' When PickRST succeeds, the value it returns in lsRetID becomes the caller's store
            ' ID.
            If frmCombo.PickRST(lrsData, lsTmp, lsRetID, _T("序號"), _T("分店別")) = False Then
                psStoreID = ""
            Else
                psStoreID = lsRetID
                GetStoreID = True
            End If
        End If
err_exit:
        On Error Resume Next
        Exit Function
ErrHand:
        ErrorProc("GetStoreID")
        GoTo err_exit
        Resume Next
    End Function

    Private Function GetProdType() As Boolean
        'select 生產類型from[轉出,耗損,生產]
        On Error GoTo ErrHand
        Dim lsTmp As String
        Dim lrsData As FitsRS
        Dim lsStoreID As Object, lsStore As Object, lsType As Object
        Dim f As frmCombo
        GetProdType = False
        f = New frmCombo
        'select 生產類型from[轉出,耗損,生產]
        With f
            .fgCode.AddItem("01" & ControlChars.Tab & "轉出")
            .fgCode.AddItem("02" & ControlChars.Tab & "耗損")
            .fgCode.AddItem("03" & ControlChars.Tab & "生產")
            ' The chosen row's second column (for example "耗損" for row 02) comes back in lsType
            ' and becomes msProdType. Cancelling leaves msProdType empty.
            If .SelectItem(lsStoreID, lsType, "序號", "生產類型") = False Then
                msProdType = ""
                GoTo err_exit
            End If
        End With
        msProdType = lsType
        'select轉出分店
        Select Case msProdType
            Case "轉出"
                vSQL = "SELECT Code, Dscp FROM xxCODE"
                vSQL &= " WHERE CodeType = 'StoreID'"
                vSQL &= " ORDER By Code"
                lrsData = goFC.Execute(vSQL)
                If lrsData.EOF = True Then
                    lsTmp = _T("未設定分店代碼表(StoreID)")
                    frmMsg.ShowMsg(lsTmp)
                    msProdType = ""
                    GoTo err_exit
                End If
                If frmCombo.PickRST(lrsData, lsStoreID, lsStore, "序號", _T("分店別")) = False Then
                    lsStore = ""
                    msProdType = ""
                    msOutStore = ""
                    lsTmp = _T("未選擇轉出分店")
                    frmMsg.ShowMsg(lsTmp)
                    GoTo err_exit
                End If
                msOutStore = lsStore
            Case "耗損"
                msOutStore = ""
            Case "生產"
                msOutStore = ""
        End Select
        DispMENUTYPE("")
        GetProdType = True
' Reached on success, cancel and error alike, so the button caption always follows msProdType:
' "轉出" shows the store on a second line, and an empty type shows "輸入類型".
err_exit:
        On Error Resume Next
        If msProdType = "耗損" Then cmdProdType.Text = msProdType
        If msProdType = "轉出" Then cmdProdType.Text = msProdType & ControlChars.Lf & "(" & msOutStore & ")"
        If msProdType = "生產" Then cmdProdType.Text = msProdType
        If msProdType = "" Then cmdProdType.Text = "輸入類型"
        Exit Function
ErrHand:
        ErrorProc("GetProdType")
        GoTo err_exit
        Resume Next
    End Function


    Private Sub ClearWorkData()
        On Error GoTo ErrHand
        ' The production date is reset to gOPDate on every clear.
        mvProdDate = gOPDate
        ' Setting Rows to 1 keeps only the first row of fgTmp, so CalcTotal below works on an
        ' empty grid.
        fgTmp.Rows = 1
        cmdProdID.Text = _T("生產日期:") & vbCrLf & mvProdDate
        cmdProdID.Tag = ""
        txtProdTime.Text = ""
        CalcTotal()
        Timer1.Enabled = True
err_exit:
        On Error Resume Next
        Exit Sub
ErrHand:
        ErrorProc("ClearWorkData")
        GoTo err_exit
        Resume Next
    End Sub

End Class
