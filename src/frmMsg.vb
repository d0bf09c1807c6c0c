Public Class frmMsg

    ''' <summary>
    ''' Shows the message modally until OK is pressed. pvFlag is passed by the callers and not used.
    ''' </summary>
    Public Sub ShowMsg(ByVal pvMsg As String, Optional ByVal pvTitle As String = "", Optional ByVal pvFlag As Boolean = False)
        Me.Text = pvTitle
        lblMsg.Text = pvMsg
        Me.ActiveControl = cmdOK
        ShowDialog()
    End Sub
End Class
