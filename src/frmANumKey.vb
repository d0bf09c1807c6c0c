Public Class frmANumKey

    ''' <summary>
    ''' Asks for free text modally, starting with pvDefault. On OK pvValue gets the text and the
    ''' result is True; Cancel leaves it alone.
    ''' </summary>
    Public Function ShowInput2(ByRef pvValue As Object, ByVal pvTitle As String, ByVal pvDefault As String) As Boolean
        Me.Text = pvTitle
        txtValue.Text = pvDefault
        Me.ActiveControl = txtValue
        ShowInput2 = False
        If ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Function
        pvValue = txtValue.Text
        ShowInput2 = True
    End Function
End Class
