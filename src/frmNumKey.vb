Public Class frmNumKey

    ''' <summary>
    ''' Shows the number pad modally, starting with pvDefault. On OK pvValue gets the text keyed in
    ''' (a number when the caller passes an Integer) and the result is True; Cancel leaves it alone.
    ''' </summary>
    Public Function ShowInput(ByRef pvValue As Object, ByVal pvTitle As String, ByVal pvDefault As String) As Boolean
        Me.Text = pvTitle
        txtValue.Text = pvDefault
        Me.ActiveControl = txtValue
        ShowInput = False
        If ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Function
        If TypeOf pvValue Is Integer Then
            pvValue = CInt(Val(txtValue.Text))
        Else
            pvValue = txtValue.Text
        End If
        ShowInput = True
    End Function

    Private Sub cmdDigit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click, cmd5.Click, cmd6.Click, cmd7.Click, cmd8.Click, cmd9.Click
        txtValue.Text &= sender.Text
    End Sub

    Private Sub cmdDot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDot.Click
        If InStr(txtValue.Text, ".") = 0 Then txtValue.Text &= "."
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        txtValue.Text = ""
    End Sub
End Class
