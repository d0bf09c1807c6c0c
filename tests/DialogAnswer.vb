' Test helper: answers the modal dialogs an action opens. Arm the answers before the action runs, in the
' order the dialogs open; one timer ticking in the dialogs' modal loops runs each answer once, on
' the first visible form of its type, e.g. Answer(Of frmSure)(Sub(f) f.cmdYes.PerformClick()).
Public Module DialogAnswer
    Private ReadOnly mAnswers As New Queue(Of Func(Of Boolean))
    Private WithEvents mTimer As New Windows.Forms.Timer With {.Interval = 50}

    Public Sub Answer(Of T As Form)(ByVal pAction As Action(Of T))
        mAnswers.Enqueue(Function()
                             For Each f As Form In Application.OpenForms
                                 If TypeOf f Is T AndAlso f.Visible Then
                                     pAction(DirectCast(f, T))
                                     Return True
                                 End If
                             Next
                             Return False
                         End Function)
        mTimer.Start()
    End Sub

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        If mAnswers.Count = 0 Then
            mTimer.Stop()
        ElseIf mAnswers.Peek()() Then
            mAnswers.Dequeue()
        End If
    End Sub
End Module
