Public Class frmCombo

    ''' <summary>
    ''' Shows the rows the caller added to fgCode, under the two captions. On OK with a row picked,
    ''' pvCol0 and pvCol1 get that row's two columns and the result is True; Cancel leaves them alone.
    ''' </summary>
    Public Function SelectItem(ByRef pvCol0 As Object, ByRef pvCol1 As Object, ByVal pvCap0 As String, ByVal pvCap1 As String) As Boolean
        fgCode(0, 0) = pvCap0
        fgCode(0, 1) = pvCap1
        SelectItem = False
        If ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Function
        pvCol0 = fgCode(fgCode.Row, 0)
        pvCol1 = fgCode(fgCode.Row, 1)
        SelectItem = True
    End Function

    ''' <summary>
    ''' The same pick over the first two fields of each record of prsData.
    ''' </summary>
    Public Function PickRST(ByVal prsData As FitsRS, ByRef pvCol0 As Object, ByRef pvCol1 As Object, ByVal pvCap0 As String, ByVal pvCap1 As String) As Boolean
        fgCode.Rows = 1
        Do Until prsData.EOF
            fgCode.AddItem(prsData(0) & vbTab & prsData(1))
            prsData.MoveNext()
        Loop
        PickRST = SelectItem(pvCol0, pvCol1, pvCap0, pvCap1)
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' OK closes the list only when a row is picked.
        If fgCode.Row >= 1 Then Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
