' The print preview: fmAP403's slips are built on vsp and shown here by ShowDialog.
Public Class frmVSPBlank

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

End Class
