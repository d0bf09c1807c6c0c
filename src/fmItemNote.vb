' Shows a touch dialog of preset notes for a menu item and returns the note text the user builds,
' plus the extra price those notes carry. ShowForm loads the notes of one type from MENUNOTE into
' mItemNoteList and splits each at "$" into a label and a price. InitFom then lays out the first
' 60 notes as check boxes, along with 48 seat buttons, and cmdNextPage_Click rebuilds the same
' layout for later pages. Checking or unchecking a box edits txtMenuNote and the running total
' mvAddPrice together, so both change in step. cmdOK_Click closes with OK, after which ShowForm
' copies the text and price out, and msReserve may keep the text for the next showing.
Option Explicit On

Public Class fmItemNote
    ''' <summary>
    ''' Shared across showings and instances, this holds the note text kept when Reserve was checked
    ''' at OK. Cancel, or OK with Reserve unchecked, clears it.
    ''' </summary>
    Private Shared msReserve As String = ""

    ''' <summary>
    ''' Running total of the prices of checked notes. It is reset to zero on each ShowForm and
    ''' handed back through psAddPrice only on OK.
    ''' </summary>
    Dim mvAddPrice As Decimal = 0

    Dim mItemNoteList As List(Of MENUNOTE)
    ''' <summary>
    ''' Returns False without showing the form when no notes match. Otherwise it returns True only
    ''' on OK, when psItemNote and psAddPrice are filled. With psItemName, only rows whose Remark
    ''' equals that name are read.
    ''' </summary>
    Public Function ShowForm(ByVal psTypeNo As String, ByRef psItemNote As String, ByRef psAddPrice As String, _
                             Optional psItemName As String = "") As Boolean

        mItemNoteList = New List(Of MENUNOTE)
        mvAddPrice = 0
        If psItemName = "" Then
            goFC.SQL = "select * from menunote where typeno = " & Val(psTypeNo) & " order by listno "
        Else
            ' Remark is selected as empty text here, so it holds no item name; the "$" split below
            ' can then fill it with the price part.
            vSQL = "SELECT RNo, TypeNo, ListNo, ItemNote, FileDate, UpdDate, '' as Remark "
            vSQL &= " From MENUNOTE"
            vSQL &= " Where TypeNo = " & Val(psTypeNo)
            vSQL &= "   And Remark = " & QuotStr(psItemName, False)
            vSQL &= " ORDER BY ListNo"
            goFC.SQL = vSQL
        End If
        Dim lrsData As FitsRS = goFC.Execute("", 0)
        If lrsData.EOF Then
            Return False
        End If

        Do Until lrsData.EOF
            Dim loNote As New MENUNOTE(lrsData)
            ' A stored note such as "Extra cheese$10" becomes the label "Extra cheese" with Remark
            ' "10"; text with no "$" keeps Remark as it was read.
            Dim liPos As Integer = InStr(1, loNote.ItemNote, "$")
            If liPos > 0 Then
                loNote.Remark = Mid(loNote.ItemNote, liPos + 1)
                loNote.ItemNote = Mid(loNote.ItemNote, 1, liPos - 1)
            End If
            mItemNoteList.Add(loNote)
            lrsData.MoveNext()
        Loop

        InitFom()

        If ShowDialog() = Windows.Forms.DialogResult.OK Then
            psItemNote = txtMenuNote.Text
            psAddPrice = mvAddPrice
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub InitFom()
        On Error GoTo InitFom_Error
        ' Reserved text from an earlier OK is restored, and the Reserve box stays checked so it
        ' can be kept again.
        If msReserve <> "" Then
            Me.txtMenuNote.Text = msReserve
            Me.chkReserve.Checked = True
        Else
            Me.txtMenuNote.Text = ""
            Me.chkReserve.Checked = False
        End If

        ' Seat panel visibility comes from a per-user setting saved by
        ' chkShowSeatNo_CheckedChanged, and the form is made taller when the panel shows.
        If GetSetting("AP7", "WS", "chkShowSeatNo", "") = "Y" Then
            Me.chkShowSeatNo.Checked = True
        Else
            Me.chkShowSeatNo.Checked = False
        End If
        If Me.chkShowSeatNo.Checked Then
            Me.plSeat.Visible = True
            Me.Height = 590
        Else
            Me.plSeat.Visible = False
            Me.Height = 442
        End If

        If gsTableService = "Y" Then
            Me.cmdReturn.Visible = False
        Else
            Me.cmdReturn.Visible = True
        End If

        ' Old controls are disposed before the panels are cleared, so showing the form again does
        ' not keep the earlier boxes and buttons alive.
        DisposeNoteControls()
        Me.plItem.Controls.Clear()
        Me.plSeat.Controls.Clear()
        Me.Refresh()

        ' The note panel is a grid of 6 columns by 10 rows. With a panel 608 wide, each box is
        ' (608 - 8) / 6 = 100 wide, and box 13 sits in column 13 Mod 6 = 1 at Left 108, in row
        ' Int(13 / 6) = 2.
        Dim liItemNoteItemHeight As Integer = Int((plItem.Height - 4) / 10)
        Dim liItemNoteItemWidth As Integer = Int((plItem.Width - 8) / 6)

        Me.cmdNextPage.Tag = ""
        ' Only 60 notes fit on a page. The page number lives in cmdNextPage.Tag, where empty means
        ' the first page.
        If mItemNoteList.Count > 60 Then Me.cmdNextPage.Visible = True
        For i As Integer = 0 To 59
            Dim chkItemNote As New CheckBox
            chkItemNote.Width = liItemNoteItemWidth
            chkItemNote.Font = New Font(Me.Font.FontFamily, 14, FontStyle.Bold)
            chkItemNote.Text = "ItemNote:" & CStr(i)
            chkItemNote.ForeColor = Color.DarkBlue
            chkItemNote.Left = 8 + liItemNoteItemWidth * (i Mod 6)
            chkItemNote.Top = 4 + liItemNoteItemHeight * Int(i / 6)
            AddHandler chkItemNote.CheckedChanged, AddressOf chkNote_CheckedChanged
            ' Slots past the end of the list are made but hidden, so there are 60 boxes on every
            ' page. The Tag holds the numeric price that chkNote_CheckedChanged adds or subtracts.
            If i < mItemNoteList.Count Then
                chkItemNote.Visible = True
                chkItemNote.Tag = Val(mItemNoteList(i).Remark)
                chkItemNote.Text = mItemNoteList(i).ItemNote
            Else
                chkItemNote.Visible = False
            End If
            mCheckBoxList.Add(chkItemNote)

            plItem.Controls.Add(chkItemNote)
        Next

        ' The 48 seat buttons sit in 12 columns of 37-pixel rows. Each Tag is the seat number, 1
        ' to 48, that cmdSeat_Click appends.
        For i As Integer = 0 To 47
            Dim Btn As Button
            Btn = New Button
            Btn.Font = New Font(Me.Font.FontFamily, 11)
            Btn.Text = _T("座次:", "") & CStr(i + 1)
            Btn.Height = 37
            Btn.Tag = i + 1
            Btn.Width = Int(plSeat.Width / 12)
            mButtonList.Add(Btn)

            Btn.Left = Btn.Width * (i Mod 12)
            Btn.Top = Btn.Height * Int(i / 12)
            AddHandler Btn.Click, AddressOf cmdSeat_Click
            plSeat.Controls.Add(Btn)
        Next
        On Error Resume Next
        Exit Sub
' Errors are reported, and execution continues with the statement after the one that failed.
InitFom_Error:
        ErrorProc("InitFom")
        Resume Next
    End Sub

    ''' <summary>
    ''' These hold the controls made by the last layout so that DisposeNoteControls can free them
    ''' and their fonts.
    ''' </summary>
    Dim mCheckBoxList As New List(Of CheckBox)
    Dim mButtonList As New List(Of Button)

    ''' <summary>
    ''' The note boxes and seat buttons made for the last page are disposed with their fonts, and
    ''' the lists emptied, before the next page or showing makes new ones.
    ''' </summary>
    Private Sub DisposeNoteControls()
        Dim vList As New List(Of Control)(mCheckBoxList)
        vList.AddRange(mButtonList)
        For Each c As Control In vList
            Dim f As Font = c.Font
            c.Dispose()
            f.Dispose()
        Next
        mCheckBoxList.Clear()
        mButtonList.Clear()
    End Sub


    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' With Reserve checked, the text is kept for the next showing of the dialog; ShowForm
        ' reads the text and price after the dialog closes.
        If Me.chkReserve.Checked Then
            msReserve = txtMenuNote.Text
        Else
            msReserve = ""
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        msReserve = ""
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Stores the choice as "Y" or "N" so that InitFom restores the same panel and height next
    ''' time.
    ''' </summary>
    Private Sub chkShowSeatNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowSeatNo.CheckedChanged
        If Me.chkShowSeatNo.Checked Then
            SaveSetting("AP7", "WS", "chkShowSeatNo", "Y")
            Me.plSeat.Visible = True
            Me.Height = 590
        Else
            SaveSetting("AP7", "WS", "chkShowSeatNo", "N")
            Me.plSeat.Visible = False
            Me.Height = 442
        End If
    End Sub

    Private Sub chkNote_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNote.CheckedChanged
        On Error GoTo chkNote_Click_Error
        Dim chkSel As System.Windows.Forms.CheckBox = TryCast(sender, System.Windows.Forms.CheckBox)
        ' Checking a box when the text is empty replaces the total with its price instead of
        ' adding to it. A lone "-" prefix is joined without a dot; otherwise notes are separated
        ' by dots, so "Egg" then "Ham" gives "Egg.Ham".
        If chkSel.Checked Then
            If txtMenuNote.Text = "" Then
                txtMenuNote.Text = chkSel.Text
                mvAddPrice = Val(chkSel.Tag)
            Else
                mvAddPrice += Val(chkSel.Tag)
                If txtMenuNote.Text = "-" Then
                    txtMenuNote.Text &= chkSel.Text
                Else
                    txtMenuNote.Text &= "." & chkSel.Text
                End If
            End If
        Else
            Dim liPos As Integer
            Dim lsC As Object
            Dim lvNotePrice As Object
            lvNotePrice = Val(chkSel.Tag)
            If txtMenuNote.Text = "" Then
                GoTo skipClick
            End If
            ' A leading dot, placed after the "-" if there is one, lets the first note match the
            ' same ".Name." pattern as the others.
            Dim lsT As String = ""
            If Strings.Left(txtMenuNote.Text, 1) = "-" Then
                lsT = "-." & Mid(txtMenuNote.Text, 2)
            Else
                lsT = "." & txtMenuNote.Text
            End If
            lsC = "." & chkSel.Text & "."
            ' The note is found only as a whole ".Name." inside the dotted text (a dot added at its
            ' end), and only its first place is removed, so "Egg" leaves "EggRoll" and a second
            ' "Egg" alone. If it is not found, for example because the text was edited by hand, the
            ' price is left unchanged.
            liPos = InStr(1, lsT & ".", lsC)
            If liPos >= 1 Then
                ' Worked example: the text "-Egg.Ham" gives lsT "-.Egg.Ham", and ".Ham." is found
                ' at 6, so lsT becomes "-.Egg" and the text becomes "-Egg". In the middle,
                ' ".Egg.Ham.Tea" loses ".Ham" but keeps the following dot, giving "Egg.Tea".
                lsT = Strings.Left(lsT, liPos - 1) & Mid(lsT, liPos + Len(lsC) - 1)
                mvAddPrice -= lvNotePrice
                If Strings.Left(lsT, 1) = "-" Then
                    txtMenuNote.Text = "-" & Mid(lsT, 3)
                Else
                    txtMenuNote.Text = Mid(lsT, 2)
                End If
            End If
        End If
skipClick:

        On Error Resume Next
        ' Puts the caret at the end and returns focus to the text, so keypad or typed input
        ' continues after the last note.
        txtMenuNote.Select(txtMenuNote.TextLength, 0)
        txtMenuNote.Focus()
        Exit Sub
chkNote_Click_Error:
        ErrorProc("fmItemNote_chkNote_Click")
        Resume Next
    End Sub

    Private Sub cmdSeat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSeat.Click
        On Error Resume Next
        Dim btnSeat As System.Windows.Forms.Button
        btnSeat = TryCast(sender, System.Windows.Forms.Button)
        ' Appends the seat number in brackets, for example "(3)", with no separator and no change
        ' to the price.
        txtMenuNote.Text = txtMenuNote.Text & "(" & btnSeat.Tag & ")"

    End Sub

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        On Error Resume Next
        ' Toggles a leading "-" on the whole note, leaving the rest of the text and the price as
        ' they are.
        If Strings.Left(Me.txtMenuNote.Text, 1) = "-" Then
            Me.txtMenuNote.Text = Mid(Me.txtMenuNote.Text, 2)
        Else
            Me.txtMenuNote.Text = "-" & Me.txtMenuNote.Text
        End If

    End Sub


    Private Sub cmdKB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKB.Click
        On Error GoTo cmdKB_Click_Error
        Dim Input As String = ""

        Dim msg As String

        ' Text from the on-screen keypad is appended only when it is 1 to 20 characters long;
        ' longer input shows a message and adds nothing.
        If frmANumKey.ShowInput2(Input, "", "") = True Then
            If Len(Input) > 20 Then
                msg = _T("備註說明不能超過20碼", "")
                frmMsg.ShowMsg(msg, "", False)
            ElseIf Len(Input) > 0 Then
                Me.txtMenuNote.Text &= Input
                Me.txtMenuNote.Select(txtMenuNote.TextLength, 0)
            End If

        End If

        On Error Resume Next
        Exit Sub
cmdKB_Click_Error:
        ErrorProc("fmItemNote_cmdKB_Click")
        Resume Next

    End Sub

    Private Sub cmdReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReturn.Click
        On Error GoTo cmdReturn_Click_Error
        ' Replaces the whole text with the return word, keeping "-" only when the text is exactly
        ' "-". It then closes through cmdOK_Click, so the Reserve rule still applies.
        If Me.txtMenuNote.Text = "-" Then
            Me.txtMenuNote.Text = "-" & _T("退項", "")
        Else
            Me.txtMenuNote.Text = _T("退項", "")
        End If
        Me.cmdOK.PerformClick()

        On Error Resume Next
        Exit Sub
cmdReturn_Click_Error:
        ErrorProc("cmdReturn_Click")
        Resume Next


    End Sub

    Private Sub cmdNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNextPage.Click
        On Error GoTo cmdNextPage_Error
        ' The page counter wraps around. With 130 notes, clicks show pages starting at 60 and then
        ' 120, and then 3 * 60 = 180 >= 130 resets the Tag to empty so the first page returns.
        Me.cmdNextPage.Tag = Val(Me.cmdNextPage.Tag) + 1
        If Me.cmdNextPage.Tag * 60 >= mItemNoteList.Count Then Me.cmdNextPage.Tag = ""
        Dim lid As Integer
        If Val(Me.cmdNextPage.Tag) = 0 Then
            lid = 0
        Else
            lid = Val(Me.cmdNextPage.Tag) * 60
        End If

        ' Only the controls are rebuilt. txtMenuNote and mvAddPrice keep their values, and the new
        ' boxes start unchecked.
        DisposeNoteControls()
        Me.plItem.Controls.Clear()
        Me.plSeat.Controls.Clear()
        Me.Refresh()

        Dim liItemNoteItemHeight As Integer = Int((plItem.Height - 4) / 10)
        Dim liItemNoteItemWidth As Integer = Int((plItem.Width - 8) / 6)

        For i As Integer = 0 To 59
            Dim chkItemNote As New CheckBox
            chkItemNote.Width = liItemNoteItemWidth
            chkItemNote.Font = New Font(Me.Font.FontFamily, 14, FontStyle.Bold)
            chkItemNote.Text = "ItemNote:" & CStr(i)
            chkItemNote.ForeColor = Color.DarkBlue
            chkItemNote.Left = 8 + liItemNoteItemWidth * (i Mod 6)
            chkItemNote.Top = 4 + liItemNoteItemHeight * Int(i / 6)
            AddHandler chkItemNote.CheckedChanged, AddressOf chkNote_CheckedChanged
            ' Slot i shows note i + lid, and slots beyond the notes that remain are hidden.
            If i < mItemNoteList.Count - lid Then
                chkItemNote.Visible = True
                chkItemNote.Tag = Val(mItemNoteList(i + lid).Remark)
                chkItemNote.Text = mItemNoteList(i + lid).ItemNote
            Else
                chkItemNote.Visible = False
            End If
            mCheckBoxList.Add(chkItemNote)

            plItem.Controls.Add(chkItemNote)
        Next

        For i As Integer = 0 To 47
            Dim Btn As Button
            Btn = New Button
            Btn.Font = New Font(Me.Font.FontFamily, 11)
            Btn.Text = _T("座次:", "") & CStr(i + 1)
            Btn.Height = 37
            Btn.Tag = i + 1
            Btn.Width = Int(plSeat.Width / 12)
            mButtonList.Add(Btn)

            Btn.Left = Btn.Width * (i Mod 12)
            Btn.Top = Btn.Height * Int(i / 12)
            AddHandler Btn.Click, AddressOf cmdSeat_Click
            plSeat.Controls.Add(Btn)
        Next
        On Error Resume Next
        Exit Sub
cmdNextPage_Error:
        ErrorProc("cmdNextPage")
        Resume Next

    End Sub

End Class
