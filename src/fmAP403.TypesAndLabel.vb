' Holds a record wrapper for menu type rows, an order line structure and two button handlers of
' form fmAP403. MENUTYPE reads and writes named fields through the inherited Item indexer. The
' label handler takes the selected row of fgTmp and picks a printer model from stored settings or
' a parameter. It then hands the row to a routine for that model or to an external program. The
' product type handler either clears the work list after confirmation or asks for a production
' type, depending on the button caption.
Option Strict Off
Option Explicit On

Imports System.text
Imports ADODB
Imports C1.Win.C1FlexGrid.Classic
Imports System.IO

Partial Public Class fmAP403
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each constructor passes the table name "MENUTYPE" to the base, with no source, with a
    ''' connection or with a record set.
    ''' </summary>
    Public Class MENUTYPE
        Inherits FitsData
        Sub New()
            MyBase.New("MENUTYPE")
        End Sub
        Sub New(ByVal pCnt As FitsConnection)
            MyBase.New("MENUTYPE", pCnt)
        End Sub
        Sub New(ByVal pRS As FitsRS)
            MyBase.New("MENUTYPE", pRS)
        End Sub
        Public Property TypeNo() As Integer
            Get
                ' Val turns empty or non-numeric text into 0, so a missing TypeNo reads as 0
                ' instead of raising an error.
                Return Val(Item("TypeNo"))
            End Get
            Set(ByVal Value As Integer)
                Me.Item("TypeNo") = Value
            End Set
        End Property
        Public Property TypeName() As String
            Get
                Return Item("TypeName")
            End Get
            Set(ByVal Value As String)
                Me.Item("TypeName") = Value
            End Set
        End Property
        Public Property Price1Cap() As String
            Get
                Return Item("Price1Cap")
            End Get
            Set(ByVal Value As String)
                Me.Item("Price1Cap") = Value
            End Set
        End Property
        Public Property Price2Cap() As String
            Get
                Return Item("Price2Cap")
            End Get
            Set(ByVal Value As String)
                Me.Item("Price2Cap") = Value
            End Set
        End Property
        Public Property Price3Cap() As String
            Get
                Return Item("Price3Cap")
            End Get
            Set(ByVal Value As String)
                Me.Item("Price3Cap") = Value
            End Set
        End Property
        Public Property Discount() As Int32
            Get
                ' As with TypeNo, Val makes an empty or non-numeric Discount read as 0.
                Return Val(Item("Discount"))
            End Get
            Set(ByVal Value As Int32)
                Me.Item("Discount") = Value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Price1 to Price3 and their captions share their names with the three price captions of
    ''' MENUTYPE, next to the single Price and PriceCap of the line.
    ''' </summary>
    Public Structure OrderItem
        Dim ListNo As Integer
        Dim ItemName As String
        Dim PriceCap As String
        Dim Qty As Integer
        Dim Amt As Decimal
        Dim Price As Decimal
        Dim PriceType As String
        Dim ItemType As String
        Dim TypeNo As Integer
        Dim KPType As String
        Dim ItemNote As String
        Dim DelMark As String
        Dim Remark As String
        Dim AvailQty As Integer
        Dim ItemCode As String
        Dim CtrlFlag As String
        Dim Price1 As Decimal
        Dim Price2 As Decimal
        Dim Price3 As Decimal
        Dim Price1Cap As String
        Dim Price2Cap As String
        Dim Price3Cap As String
        Dim RNo As Int64
        Dim RowData As String
    End Structure

    Private Sub cmdPrintLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintLabel.Click
        On Error GoTo ErrProc
        Dim ItemName As String
        Dim ItemCode As String, PrtQty As String
        Dim LabelModel As Object, Printer As Object
        Dim TypeNo As String
        Dim PriceCap1 As String, PriceCap2 As String
        Dim PriceCap3 As String, ProdDate As String
        Dim EndDate As String
        Dim Msg As String
        Dim ix As Integer
        Dim Price As String, DelMark As String
        Dim ItemNote As String
        Dim tmp As Object, sUseTSCPrint As Boolean
        Dim pFile As StreamWriter

        ' With only the header row left there is nothing to print.
        If Me.fgTmp.Rows = 1 Then GoTo ExitProc
        Msg = ""
        ' Both values come from the AP7/KP settings, and an empty default falls into the Case Else
        ' below.
        LabelModel = GetSetting("AP7", "KP", "PrintLabel", "")
        Printer = GetSetting("AP7", "KP", "LabelPrinter", "")
        sUseTSCPrint = GetParamValue("FitsTSCPRN", tmp, Nothing)
        ' If the parameter lookup fails, tmp is reset to "" so the test below is false; UCase
        ' makes "y" count as "Y".
        If sUseTSCPrint = False Then tmp = "" Else tmp = UCase(tmp)
        If tmp = "Y" Then
            LabelModel = "FITSTSCPRN"
        End If
        ' Only these five models go on; an empty or unknown model shows a message and stops.
        Select Case LabelModel
            Case "TDP_35", "TDP_35B", "TDP_35C", "TDP_F40", "FITSTSCPRN"
            Case Else
                Msg = _T("生產標籤印表機型未設定", "")
                DisplblMsg(lblMsg, Msg, 0)
                GoTo ExitProc
        End Select
        ix = Me.fgTmp.Row
        ' Row 0 is the header, so only rows 1 to Rows - 1 are item rows.
        If ix < 1 Or ix > Me.fgTmp.Rows - 1 Then
            GoTo ExitProc
        Else
            ItemName = Me.fgTmp(ix, FGTMP_ItemName)
            TypeNo = Me.fgTmp(ix, FGTMP_TypeNo)
            ItemCode = Me.fgTmp(ix, Fgtmp_ItemCode)
            Price = Me.fgTmp(ix, FGTMP_Price)
            PrtQty = Me.fgTmp(ix, FGTMP_Qty)
            ' Captions and dates start empty for each print, whichever model branch runs.
            ProdDate = ""
            EndDate = ""
            PriceCap1 = ""
            PriceCap2 = ""
            PriceCap3 = ""
            Select Case LabelModel
                Case "TDP_35"
                    ' If the dialog returns False, nothing is printed.
                    If fmProdLabel.ShowForm(TypeNo, ItemName, PriceCap1, PriceCap2, PriceCap3, ProdDate, EndDate) = False Then
                        GoTo ExitProc
                    Else
                        TDP_35X25P(PrtQty, ItemName, Price, ItemCode, PriceCap1, PriceCap2, PriceCap3, ProdDate, EndDate, Printer)
                    End If
                Case "TDP_35B"
                    If fmProdLabel.ShowForm(TypeNo, ItemName, PriceCap1, PriceCap2, PriceCap3, ProdDate, EndDate) = False Then
                        GoTo ExitProc
                    Else
                        TDP_35X25B(PrtQty, ItemName, Price, ItemCode, PriceCap1, PriceCap2, PriceCap3, ProdDate, EndDate, Printer)
                    End If
                Case "TDP_35C"
                    If fmProdLabel.ShowForm(TypeNo, ItemName, PriceCap1, PriceCap2, PriceCap3, ProdDate, EndDate) = False Then
                        GoTo ExitProc
                    Else
                        ' Unlike the other TDP_35 models, this call takes no production or end
                        ' date.
                        TDP_35X25C(PrtQty, ItemName, Price, ItemCode, PriceCap1, PriceCap2, PriceCap3, Printer)
                    End If
                Case "TDP_F40"
                    ' This model skips the dialog and builds its captions from the row, so a note
                    ' "1.5 + kg" becomes "1.5kg" and the caption "重量:1.5kg".
                    ItemNote = fgTmp(ix, FGTMP_ItemNote)
                    ItemNote = Replace(ItemNote, "+", "")
                    ItemNote = Replace(ItemNote, " ", "")
                    ' Appending "" gives a string even when the cell holds nothing.
                    DelMark = Trim(fgTmp(ix, FGTMP_DelMark)) & ""
                    PriceCap1 = ""
                    PriceCap2 = ""
                    If ItemNote <> "" Then PriceCap1 = "重量:" & ItemNote
                    ' A DelMark of "250" turns the name into name plus "(250元/公斤)" and adds
                    ' today's packing date as the second caption.
                    If DelMark <> "" Then
                        DelMark = "(" & DelMark & "元/公斤)"
                        ItemName = ItemName & DelMark
                        PriceCap2 = "包裝日期:" & FormatFS(Date.Now, "YYYY/MM/DD")
                    End If
                    TDP_F40(PrtQty, ItemName, Price, ItemCode, PriceCap1, PriceCap2, Printer)
                Case "FITSTSCPRN"
                    ' Without an item code, the placeholder "XXXXX" is passed and the item name is
                    ' appended to XXXXX.txt in the application folder, using the default encoding.
                    If ItemCode = "" Then
                        ItemCode = "XXXXX"
                        pFile = New StreamWriter(App.Path & "\" & "XXXXX.txt", True, System.Text.Encoding.Default)
                        pFile.WriteLine(ItemName)
                        pFile.Close()
                    End If
                    ' The external program runs hidden, with the code and quantity as arguments,
                    ' and the handler goes on without waiting.
                    Shell(App.Path & "\" & "FitsTSCPrn.exe " & ItemCode & " " & PrtQty, AppWinStyle.Hide)
            End Select
        End If
        GoTo ExitProc
ErrProc:
        Call ErrorProc("cmdPrintLabel_Click")
        ' Resume Next carries on at the statement after the failure, so later steps still run.
        Resume Next
ExitProc:
        ' Focus goes back to the grid on every exit, and any error is ignored.
        On Error Resume Next
        Me.fgTmp.Focus()
    End Sub

    Private Sub cmdProdType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProdType.Click
        On Error GoTo ErrProc
        Dim Msg As String
        Msg = ""
        ' The caption serves as state: any text but "輸入類型" means a type is already chosen, so
        ' clearing needs confirmation and then resets the caption.
        If Me.cmdProdType.Text <> "輸入類型" Then
            Msg = "是否要清除清單重新輸入"
            If frmSure.ShowMsg(Msg, "", True) Then
                ClearWorkData()
                Me.cmdProdType.Text = "輸入類型"
            End If
        Else
            ' A False result means no type was picked, and the user is told to choose again.
            If GetProdType() = False Then
                vMsg = "未選擇生產類型,請重新選擇"
                frmMsg.ShowMsg(vMsg, "", False)
            End If
        End If
        GoTo ExitProc
ErrProc:
        Call ErrorProc("cmdProdType_Click")
        Resume Next
ExitProc:
        On Error Resume Next
    End Sub

End Class
