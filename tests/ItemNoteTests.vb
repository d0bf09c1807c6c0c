' fmItemNote: the preset notes (MENUNOTE) of an item picked in the set dialog.
Public Class ItemNoteTests
    Private Function Note(ByVal n As fmItemNote, ByVal psText As String) As CheckBox
        ' Finds a note's checkbox by its caption, which shows the note without the $price suffix.
        Return n.plItem.Controls.OfType(Of CheckBox)().First(Function(c) c.Text = psText)
    End Function

    <Fact>
    Public Sub NotesPricesToggleTypedTextKeepAndReturn()
        ' Notes belong to the item named in Remark, so 雞排 shows its two notes and 紅茶's 去冰 stays
        ' hidden; "$10" and "$15" are the prices of 加蛋 and 加起司.
        TestApp.Reset("INSERT INTO MENUNOTE (TypeNo, ListNo, ItemNote, Remark) VALUES (1001, 1, '加蛋$10', '雞排'), (1001, 2, '加起司$15', '雞排'), (1001, 1, '去冰', '紅茶')")
        bmBase.LoadSettings()
        Dim vSeen As String = "", vNote As String = "", vPrice As String = ""
        ' The dialog is driven before ShowForm opens it modally.
        TestApp.Drive(Of fmItemNote)(Sub(n)
                                         vSeen = String.Join(",", n.plItem.Controls.OfType(Of CheckBox)().Where(Function(c) c.Visible).Select(Function(c) c.Text))
                                         Note(n, "加蛋").Checked = True
                                         Note(n, "加起司").Checked = True
                                         ' Checked notes join the note text with "." in the order
                                         ' they were checked.
                                         vSeen &= "|" & n.txtMenuNote.Text
                                         Note(n, "加蛋").Checked = False
                                         n.cmdCopy.PerformClick()
                                         ' Each cmdKB press opens a text pad, answered below: 少鹽
                                         ' is added to the note, while 21 characters are refused
                                         ' with the 20-character message.
                                         n.cmdKB.PerformClick()
                                         n.cmdKB.PerformClick()
                                         ' chkReserve keeps this note for the next ShowForm.
                                         n.chkReserve.Checked = True
                                         n.cmdOK.PerformClick()
                                     End Sub)
        DialogAnswer.Answer(Of frmANumKey)(Sub(a)
                                               a.txtValue.Text = "少鹽"
                                               a.cmdOK.PerformClick()
                                           End Sub)
        DialogAnswer.Answer(Of frmANumKey)(Sub(a)
                                               a.txtValue.Text = New String("x"c, 21)
                                               a.cmdOK.PerformClick()
                                           End Sub)
        DialogAnswer.Answer(Of frmMsg)(Sub(m)
                                           vSeen &= "|" & m.lblMsg.Text
                                           m.cmdOK.PerformClick()
                                       End Sub)
        Using n As New fmItemNote
            Assert.True(n.ShowForm("1001", vNote, vPrice, "雞排"))
        End Using
        Assert.Equal("加蛋,加起司|加蛋.加起司|備註說明不能超過20碼", vSeen)
        ' Only 加起司's 15 remains in the price, because unchecking 加蛋 removed both its text and its
        ' 10.
        Assert.Equal("-加起司少鹽 15", vNote & " " & vPrice)

        ' The kept note comes back for the next item; 退項 replaces it and confirms.
        TestApp.Drive(Of fmItemNote)(Sub(n)
                                         ' The next dialog, even for another item, opens with the
                                         ' kept note and chkReserve still checked.
                                         vSeen = n.txtMenuNote.Text & "," & n.chkReserve.Checked
                                         n.chkReserve.Checked = False
                                         ' 退項 replaces the note with 退項 and the price with 0, and
                                         ' ShowForm still returns True.
                                         n.cmdReturn.PerformClick()
                                     End Sub)
        Using n As New fmItemNote
            Assert.True(n.ShowForm("1001", vNote, vPrice, "紅茶"))
        End Using
        Assert.Equal("-加起司少鹽,True", vSeen)
        Assert.Equal("退項 0", vNote & " " & vPrice)
    End Sub

    ' Unchecking a note takes away that whole note once, not the longer note it begins.
    <Fact>
    Public Sub UncheckRemovesOnlyThatWholeNote()
        TestApp.Reset("INSERT INTO MENUNOTE (TypeNo, ListNo, ItemNote, Remark) VALUES (1001, 1, '蛋$5', '雞排'), (1001, 2, '蛋黃$8', '雞排')")
        bmBase.LoadSettings()
        Dim vNote As String = "", vPrice As String = ""
        TestApp.Drive(Of fmItemNote)(Sub(n)
                                         Note(n, "蛋黃").Checked = True
                                         Note(n, "蛋").Checked = True
                                         ' 蛋黃 was checked first, so removing 蛋 must not cut the 蛋
                                         ' at the start of 蛋黃; its price 8 stays.
                                         Note(n, "蛋").Checked = False
                                         n.cmdOK.PerformClick()
                                     End Sub)
        Using n As New fmItemNote
            Assert.True(n.ShowForm("1001", vNote, vPrice, "雞排"))
        End Using
        Assert.Equal("蛋黃 8", vNote & " " & vPrice)
    End Sub

    <Fact>
    Public Sub NextPageSeatsAndTheSeatPanelSetting()
        ' 61 notes do not fit on one page: after next page, the first page's checkboxes are
        ' disposed and only N61 shows, so a page holds 60.
        TestApp.Reset("INSERT INTO MENUNOTE (TypeNo, ListNo, ItemNote, Remark) SELECT 1001, g, 'N' || g, '雞排' FROM generate_series(1, 61) g")
        bmBase.LoadSettings()
        ' The stored chkShowSeatNo of Y makes the seat panel visible. Unchecking the box writes N
        ' back, and Finally deletes the setting.
        SaveSetting("AP7", "WS", "chkShowSeatNo", "Y")
        Dim vSeen As String = "", vNote As String = "", vPrice As String = ""
        Try
            TestApp.Drive(Of fmItemNote)(Sub(n)
                                             vSeen = n.plSeat.Visible & "," & n.cmdNextPage.Visible
                                             Dim vFirstPage = n.plItem.Controls.OfType(Of CheckBox)().First()
                                             n.cmdNextPage.PerformClick()
                                             vSeen &= "," & vFirstPage.IsDisposed & "," & String.Join(",", n.plItem.Controls.OfType(Of CheckBox)().Where(Function(c) c.Visible).Select(Function(c) c.Text))
                                             Note(n, "N61").Checked = True
                                             ' The seat button whose Tag is 12 appends (12) to the
                                             ' note.
                                             n.plSeat.Controls.OfType(Of Button)().First(Function(b) CInt(b.Tag) = 12).PerformClick()
                                             n.chkShowSeatNo.Checked = False
                                             vSeen &= "," & n.plSeat.Visible
                                             n.cmdOK.PerformClick()
                                         End Sub)
            Using n As New fmItemNote
                Assert.True(n.ShowForm("1001", vNote, vPrice, "雞排"))
            End Using
            Assert.Equal("True,True,True,N61,False", vSeen)
            Assert.Equal("N61(12)", vNote)
            Assert.Equal("N", GetSetting("AP7", "WS", "chkShowSeatNo", ""))
        Finally
            DeleteSetting("AP7", "WS", "chkShowSeatNo")
        End Try
    End Sub
End Class
