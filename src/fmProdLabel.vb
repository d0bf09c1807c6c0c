''' <summary>
''' A modal dialog that loads a menu item's remark and day offset from MenuItem, lets the user edit
''' the remark and the production and expiry dates, and on confirmation writes the remark and offset
''' back and hands the dates and up to three remark lines to the caller. ShowForm stores the type
''' number and offset in fields, fills the text boxes, then blocks in ShowDialog until a button sets
''' DialogResult. The print handler validates the dates, sets mbOK and runs the update, so ShowForm
''' must open the dialog for mvTypeNo to be set.
''' </summary>
Public Class fmProdLabel
    Private mvTypeNo As String
    ''' <summary>
    ''' Day offset parsed from CtrlFlag by ValFS; it is held as a String and converted with CInt
    ''' wherever days are added.
    ''' </summary>
    Private mvAddDays As String
    ''' <summary>
    ''' Only a validated print click sets this to True, and ShowForm fills its outputs only when it
    ''' is True.
    ''' </summary>
    Private mbOK As Boolean


    ''' <summary>
    ''' Returns False, with the ByRef outputs unassigned, on cancel or on any error routed through
    ''' ErrorProc.
    ''' </summary>
    Public Function ShowForm(ByVal pvTypeNo As String, ByVal pvItemName As String, ByRef pvLine1 As String, ByRef pvLine2 As String, ByRef pvLine3 As String, ByRef pvProdDate As String, ByRef pvEndDate As String) As Boolean
        ' **********************************************************************************
        '   Parameters:    pvTypeNo -- menu category number (MENUITEM.TypeNo)
        '                  pvItemName
        '                  pvProdDate
        '                  pvEndDate
        '
        '   1 pvTypeNo must be input
        ' **********************************************************************************
        On Error GoTo ErrorHandler
        Dim lvDateE As Date
        Dim rsTmp As FitsRS
        Dim tmpAddDays As Object
        Dim tmpItemCode As Object
        Dim tmpRemark As Object
        Dim vLines As Object
        Dim SQLStr As Object

        ShowForm = False

        ClearForm(Me)

        DoEvents()

        mvTypeNo = pvTypeNo

        SQLStr = "Select ItemName , CtrlFlag , Remark, ItemCode From MenuItem "
        ' The type number is concatenated unquoted, so it must be numeric text for the query to
        ' parse.
        SQLStr &= " where Typeno = " & pvTypeNo
        SQLStr &= "   and Itemname = " & QuotStr(pvItemName, False)

        rsTmp = goFC.Execute(SQLStr, 0)

        If Not rsTmp.EOF Then
            ' Appending "" turns database nulls into empty strings.
            tmpRemark = rsTmp("Remark") & ""
            tmpAddDays = rsTmp("CtrlFlag") & ""
            tmpItemCode = rsTmp("ItemCode") & ""
        Else
            tmpRemark = ""
            mvAddDays = 0
            tmpItemCode = ""
        End If

        mvAddDays = ValFS(tmpAddDays)

        txtItemName.Text = pvItemName
        txtRemark.Text = tmpRemark
        ' Example: with an empty remark and item code A12, the box shows [A12].
        If tmpRemark = "" And tmpItemCode <> "" Then
            txtRemark.Text = "[" & tmpItemCode & "]"
        End If
        txtDateB.Text = Format(Date.Today, gCalendar)
        ' Example: an offset of 7 puts the expiry date seven days after today.
        lvDateE = DateAdd(Microsoft.VisualBasic.DateInterval.Day, CInt(mvAddDays), Date.Today)
        txtDateE.Text = Format(lvDateE, gCalendar)

        CCenterForm(Me)

        mbOK = False
        ' Blocks until cmdPrint or cmdCancel sets DialogResult.
        ShowDialog()

        If Not mbOK Then Exit Function

        pvProdDate = Trim(txtDateB.Text)
        If Trim(txtDateE.Text) = "" Then
            pvEndDate = ""
        Else
            pvEndDate = Trim(txtDateE.Text)
        End If

        pvLine1 = ""
        pvLine2 = ""
        pvLine3 = ""
        tmpRemark = Trim(txtRemark.Text)
        If tmpRemark <> "" Then
            vLines = Split(tmpRemark, "/")
            If UBound(vLines) >= 2 Then pvLine3 = vLines(2)
            If UBound(vLines) >= 1 Then pvLine2 = vLines(1)
            pvLine1 = vLines(0)
        End If


        ShowForm = True
ExitFunction:
        On Error Resume Next
        Exit Function
ErrorHandler:
        ErrorProc("ShowForm")
        GoTo ExitFunction
        Resume Next
    End Function

    Private Sub initForm()

        On Error GoTo ErrorHandler

        Timer1.Interval = 1000

        Timer1.Enabled = True

        initCaption(Me, False)

        Me.Text = ""
        Me.Cursor = Cursors.Default

ExitSub:
        On Error Resume Next
        Exit Sub
ErrorHandler:
        ErrorProc("InitForm:")
        GoTo ExitSub
        Resume Next
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()

    End Sub


    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        On Error GoTo ErrorHandler

        Dim lvDateB As Date
        Dim lvDateE As Date
        Dim lvAddDays As Integer
        Dim tmpRemark As String

        ' The production date is required, so the dialog stays open and shows a message.
        If Trim(txtDateB.Text) = "" Then
            vMsg = _T("生產日期一定要輸入", "")
            frmMsg.ShowMsg(vMsg, "", False)
            Exit Sub
        End If
        ' A blank expiry date counts as zero days, which passes validation and leaves CtrlFlag
        ' unchanged.
        If Trim(txtDateE.Text) = "" Then
            lvAddDays = 0
        Else
            lvDateB = CVDate(txtDateB.Text)
            lvDateE = CVDate(txtDateE.Text)
            ' Example: dates ten days apart give 10, and an expiry date before the production date
            ' gives a negative count, which is rejected below.
            lvAddDays = DateDiff(Microsoft.VisualBasic.DateInterval.Day, lvDateB, lvDateE)
        End If
        If lvAddDays < 0 Then
            vMsg = _T("有效日期早於生產日期", "")
            frmMsg.ShowMsg(vMsg, "", False)
            Exit Sub
        End If

        mbOK = True

        tmpRemark = Trim(txtRemark.Text)

        vSQL = "Update menuitem set remark = " & QuotStr(tmpRemark, False)
        ' Only a positive offset is written, stored as text such as +10, so a zero offset keeps
        ' the stored value.
        If lvAddDays > 0 Then
            vSQL &= " , CtrlFlag = " & QuotStr("+" & lvAddDays, False)
        End If
        vSQL &= " where typeno = " & mvTypeNo
        vSQL &= "   And itemname = " & QuotStr(txtItemName.Text, False)
        goFC.Execute(vSQL, 0)

        Me.DialogResult = Windows.Forms.DialogResult.OK   ' not Hide(): under Mono that leaves fmAP403 disabled

ExitSub:
        On Error Resume Next
        Exit Sub
ErrorHandler:
        ErrorProc("fmProdLabel_cmdPrint_Click")
        GoTo ExitSub
        Resume Next
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Errors are ignored so that cancelling always closes the dialog.
        On Error Resume Next
        mbOK = False
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub


    Private Sub cmdDateB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDateB.Click
        On Error GoTo ErrorHandler
        Dim lvDateB As Date
        Dim lvDateE As Date

        ' Cancelling the picker leaves both dates as they were.
        If Not frmDate.PickDate("", "") Then Exit Sub
        lvDateB = CVDate(frmDate.DatePicked)
        ' The expiry date is recomputed from the picked date plus the offset loaded in ShowForm,
        ' not from the dates currently in the boxes.
        lvDateE = DateAdd(Microsoft.VisualBasic.DateInterval.Day, CInt(mvAddDays), lvDateB)
        txtDateB.Text = Format(lvDateB, gCalendar)
        txtDateE.Text = Format(lvDateE, gCalendar)

ExitSub:
        On Error Resume Next
        Exit Sub
ErrorHandler:
        ErrorProc("fmProdLabel_cmdDateB_Click")
        GoTo ExitSub
        Resume Next
    End Sub

    Private Sub cmdDateE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDateE.Click
        On Error GoTo ErrorHandler
        Dim lvDateE As Date

        ' Only the expiry date changes here; the new gap reaches CtrlFlag only when print is
        ' clicked.
        If Not frmDate.PickDate("", "") Then Exit Sub
        lvDateE = CVDate(frmDate.DatePicked)
        txtDateE.Text = Format(lvDateE, gCalendar)

ExitSub:
        On Error Resume Next
        Exit Sub
ErrorHandler:
        ErrorProc("fmProdLabel_cmdDateE_Click")
        GoTo ExitSub
        Resume Next
    End Sub
End Class
