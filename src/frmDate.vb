Public Class frmDate
    ''' <summary>The date picked by the last PickDate that returned True.</summary>
    Public DatePicked As Date

    ''' <summary>
    ''' Shows a calendar modally, starting on pvDefault (today when it is not a date). Returns True
    ''' on OK and sets DatePicked; Cancel leaves DatePicked as it was.
    ''' </summary>
    Public Function PickDate(ByVal pvTitle As String, ByVal pvDefault As String) As Boolean
        Me.Text = pvTitle
        If IsDate(pvDefault) Then
            mcDate.SetDate(CDate(pvDefault))
        Else
            mcDate.SetDate(Date.Today)
        End If
        PickDate = False
        If ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Function
        DatePicked = mcDate.SelectionStart.Date
        PickDate = True
    End Function
End Class
