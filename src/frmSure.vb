Public Class frmSure

    ''' <summary>
    ''' Asks a yes/no question modally; True for yes. pvDefault True makes Yes the default button,
    ''' False or 1 (the second button) makes it No.
    ''' </summary>
    Public Function ShowMsg(ByVal pvMsg As String, ByVal pvTitle As String, ByVal pvDefault As Object) As Boolean
        Me.Text = pvTitle
        lblMsg.Text = pvMsg
        If pvDefault.Equals(True) Then
            Me.AcceptButton = cmdYes
        Else
            Me.AcceptButton = cmdNo
        End If
        Me.ActiveControl = Me.AcceptButton
        ShowMsg = (ShowDialog() = Windows.Forms.DialogResult.Yes)
    End Function

    ''' <summary>
    ''' The same question with the default button given as "Y" or "N". pvOption is passed by the
    ''' callers and not used.
    ''' </summary>
    Public Function Sure(ByVal pvMsg As String, ByVal pvTitle As String, ByVal pvDefault As String, ByVal pvOption As String) As Boolean
        Sure = ShowMsg(pvMsg, pvTitle, pvDefault <> "N")
    End Function
End Class
