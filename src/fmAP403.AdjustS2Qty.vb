' Keeps the child rows under a parent row of the fgTmp grid in step with the parent's quantity. A
' row is a parent in one of two cases: its PriceCap is one of the two _T labels and the next row
' has the same PriceCap, or its ItemType is S1 or SN and the next row is S2, S3, SX, A1 or IA. The
' contiguous child rows below the parent are either removed, when the quantity is zero, or
' rescaled in quantity and amount. Scanning stops at the first row that no longer matches.
Imports AdoBase
Imports ADODB

Partial Public Class fmAP403
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pvS1Qty overrides the parent row's own Qty; passing 0, or omitting it, falls back to the
    ''' grid value, so an explicit zero cannot be forced through this parameter.
    ''' </summary>
    Private Sub AdjustS2Qty(Optional ByVal pvS1Qty = 0)
        On Error GoTo ErrProc
        Dim J, K
        ' The last row can have no following child, and reading Row + 1 from it would go past the
        ' grid.
        If fgTmp.Row <> fgTmp.Rows - 1 Then
            Select Case fgTmp(fgTmp.Row, FGTMP_PriceCap)
                Case _T("分解", ""), _T("組合", "")
                    Select Case fgTmp(fgTmp.Row + 1, FGTMP_PriceCap)
                        Case fgTmp(fgTmp.Row, FGTMP_PriceCap)
                            If pvS1Qty = 0 Then
                                K = ValFS(fgTmp(fgTmp.Row, FGTMP_Qty))
                            Else
                                K = ValFS(pvS1Qty)
                            End If
                            J = fgTmp.Row + 1

                            ' A zero quantity means the group no longer exists, so its children
                            ' are deleted rather than set to zero.
                            If K = 0 Then
                                ' Do While with a fixed J is used because RemoveItem shifts the
                                ' next row into position J; a For loop would skip every other
                                ' child.
                                Do While J <= fgTmp.Rows - 1
                                    Select Case fgTmp(J, FGTMP_PriceCap)
                                        Case fgTmp(fgTmp.Row, FGTMP_PriceCap)
                                            fgTmp.RemoveItem(J)
                                        Case Else
                                            Exit Do
                                    End Select
                                Loop
                            Else
                                For J = fgTmp.Row + 1 To fgTmp.Rows - 1
                                    Select Case fgTmp(J, FGTMP_PriceCap)
                                        Case fgTmp(fgTmp.Row, FGTMP_PriceCap)
                                            ' RowData holds a per-unit multiplier; values not
                                            ' above 1 mean one child unit per parent unit. For
                                            ' example, K = 3, RowData 2 and Price 10 give Qty 6
                                            ' and Amt 60.
                                            If ValFS(fgTmp.RowData(J)) > 1 Then
                                                fgTmp(J, FGTMP_Qty) = K * ValFS(fgTmp.RowData(J))
                                                fgTmp(J, FGTMP_Amt) = K * ValFS(fgTmp.RowData(J)) * ValFS(fgTmp(J, FGTMP_Price))
                                            Else
                                                fgTmp(J, FGTMP_Qty) = K
                                                fgTmp(J, FGTMP_Amt) = K * ValFS(fgTmp(J, FGTMP_Price))
                                            End If
                                        Case Else
                                            Exit For
                                    End Select
                                Next
                            End If
                    End Select
                Case Else
                    ' Without a matching PriceCap pair, grouping falls back to item-type codes.
                    Select Case fgTmp(fgTmp.Row, FGTMP_ItemType)
                        Case "S1", "SN"
                            Select Case fgTmp(fgTmp.Row + 1, FGTMP_ItemType)
                                Case "S2", "S3", "SX", "A1", "IA"
                                    If pvS1Qty = 0 Then
                                        K = ValFS(fgTmp(fgTmp.Row, FGTMP_Qty))
                                    Else
                                        K = ValFS(pvS1Qty)
                                    End If
                                    J = fgTmp.Row + 1
                                    If K = 0 Then
                                        ' Removal and rescaling act only on S2, SX, S3 and A1
                                        ' rows, so an IA row directly below ends the scan at once.
                                        Do While J <= fgTmp.Rows - 1
                                            Select Case fgTmp(J, FGTMP_ItemType)
                                                Case "S2", "SX", "S3", "A1"
                                                    fgTmp.RemoveItem(J)
                                                Case Else
                                                    Exit Do
                                            End Select
                                        Loop
                                    Else
                                        For J = fgTmp.Row + 1 To fgTmp.Rows - 1
                                            Select Case fgTmp(J, FGTMP_ItemType)
                                                Case "S2", "SX", "S3", "A1"
                                                    If ValFS(fgTmp.RowData(J)) > 1 Then
                                                        fgTmp(J, FGTMP_Qty) = K * ValFS(fgTmp.RowData(J))
                                                        fgTmp(J, FGTMP_Amt) = K * ValFS(fgTmp.RowData(J)) * ValFS(fgTmp(J, FGTMP_Price))
                                                    Else
                                                        fgTmp(J, FGTMP_Qty) = K
                                                        fgTmp(J, FGTMP_Amt) = K * ValFS(fgTmp(J, FGTMP_Price))
                                                    End If
                                                Case Else
                                                    Exit For
                                            End Select
                                        Next
                                    End If
                            End Select
                    End Select
            End Select
        End If
' Both normal completion and errors leave through this point; ErrorProc gets the procedure name,
' then control returns here to exit.
ExitProc:
        On Error Resume Next
        Exit Sub
ErrProc:
        ErrorProc("AdjustS2Qty")
        GoTo ExitProc
        Resume Next
    End Sub
End Class
