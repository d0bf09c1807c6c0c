' Declares the controls, private state and grid column layout of an order-entry form: top and
' bottom panels, a main area with menu type, menu item, item-adjustment and function button
' panels, and an order panel holding the fgTmp grid. WithEvents lets event handlers attach to
' these controls through Handles clauses. The FGTMP constants give the zero-based column positions
' that grid reads and writes use. Dispose releases the designer component container before the
' base form cleans up.
Imports C1.Win.C1FlexGrid
Imports ADODB

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fmAP403
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend scope lets other code in the same assembly reach these controls directly. WithEvents
    ''' allows their events to be wired through Handles clauses instead of AddHandler.
    ''' </summary>
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblProgID As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents pnlMenu As System.Windows.Forms.Panel
    Friend WithEvents pnlItemAdjust As System.Windows.Forms.Panel
    ''' <summary>
    ''' Five price buttons (cmdPrice1 to cmdPrice5) sit beside the quantity buttons in the
    ''' item-adjustment panel.
    ''' </summary>
    Friend WithEvents cmdPrice3 As System.Windows.Forms.Button
    Friend WithEvents cmdPrice2 As System.Windows.Forms.Button
    Friend WithEvents cmdPrice1 As System.Windows.Forms.Button
    Friend WithEvents cmdQty As System.Windows.Forms.Button
    Friend WithEvents cmdQtyMinus As System.Windows.Forms.Button
    Friend WithEvents cmdQtyAdd As System.Windows.Forms.Button
    Friend WithEvents pnlMenuItem As System.Windows.Forms.Panel
    Friend WithEvents cmdMenuItem As System.Windows.Forms.Button
    Friend WithEvents pnlFunc As System.Windows.Forms.Panel
    Friend WithEvents cmdItemNote As System.Windows.Forms.Button
    Friend WithEvents cmdPrevPage As System.Windows.Forms.Button
    Friend WithEvents cmdNextPage As System.Windows.Forms.Button
    Friend WithEvents pnlMenuType As System.Windows.Forms.Panel
    Friend WithEvents cmdMenuType As System.Windows.Forms.Button
    Friend WithEvents pnlOrder As System.Windows.Forms.Panel
    Friend WithEvents txtProdTime As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents cmdVipNo As System.Windows.Forms.Button
    ''' <summary>
    ''' Classic-mode C1 grid whose cells are addressed by the FGTMP column constants below.
    ''' </summary>
    Friend WithEvents fgTmp As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents cmdQuery As System.Windows.Forms.Button
    Friend WithEvents cmdTbl As System.Windows.Forms.Button
    Friend WithEvents lblUserID As System.Windows.Forms.Label
    Friend WithEvents C1SizerLight1 As C1.Win.C1Sizer.C1SizerLight
    Friend WithEvents cmdPrintGen As System.Windows.Forms.Button
    Friend WithEvents cmdPrintOut As System.Windows.Forms.Button
    Friend WithEvents cmdPrintSOut As System.Windows.Forms.Button
    Friend WithEvents cmdPrintLabel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdProdID As System.Windows.Forms.Button
    Friend WithEvents cmdReturn As System.Windows.Forms.Button
    Friend WithEvents cmdItemUnPack As System.Windows.Forms.Button
    Friend WithEvents cmdItemPack As System.Windows.Forms.Button
    Friend WithEvents cmdPrice5 As System.Windows.Forms.Button
    Friend WithEvents cmdPrice4 As System.Windows.Forms.Button
    Friend WithEvents cmdHQIn As System.Windows.Forms.Button
    Friend WithEvents cmdServType As System.Windows.Forms.Button
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents CmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdImportPO As System.Windows.Forms.Button
    Friend WithEvents cmdProdType As System.Windows.Forms.Button

#Region "Declaration"

    ''' <summary>
    ''' These three fields are typed Object, so operations on them are late-bound and resolved at
    ''' run time.
    ''' </summary>
    Private mvProdDate As Object
    Private mvMenuTypeFontSize As Object
    Private mvMenuItemFontSize As Object
    Private msProdType As String
    Private msOutStore As String

    ''' <summary>
    ''' A Price2 or Price3 of exactly 0.01 marks that price as off: the category discount in
    ''' AddOrderTmp leaves it as it is.
    ''' </summary>
    Private Const C_ITEMPRICEOFF As Double = 0.01

    ''' <summary>
    ''' Zero-based column indexes into fgTmp, from 0 to 22. The grid needs at least 23 columns for
    ''' every constant to be a valid index.
    ''' </summary>
    Const FGTMP_ListNo As Integer = 0
    Const FGTMP_ItemName As Integer = 1
    Const FGTMP_PriceCap As Integer = 2
    Const FGTMP_Qty As Integer = 3
    Const FGTMP_Amt As Integer = 4
    Const FGTMP_Price As Integer = 5
    Const FGTMP_PriceType As Integer = 6
    Const FGTMP_ItemType As Integer = 7
    Const FGTMP_TypeNo As Integer = 8
    Const FGTMP_KPType As Integer = 9
    Const FGTMP_ItemNote As Integer = 10
    Const FGTMP_DelMark As Integer = 11
    Const FGTMP_Remark As Integer = 12
    Const FGTMP_AvailQty As Integer = 13
    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive, so the Fgtmp spelling here works the same as
    ''' FGTMP elsewhere.
    ''' </summary>
    Const Fgtmp_ItemCode As Integer = 14
    Const Fgtmp_CtrlFlag As Integer = 15
    ''' <summary>
    ''' Three price value columns (16 to 18) are followed by their three matching caption columns
    ''' (19 to 21). Index n in the first set pairs with index n+3 in the second.
    ''' </summary>
    Const FGTMP_Price1 As Integer = 16
    Const FGTMP_Price2 As Integer = 17
    Const FGTMP_Price3 As Integer = 18
    Const FGTMP_Price1Cap As Integer = 19
    Const FGTMP_Price2Cap As Integer = 20
    Const FGTMP_Price3Cap As Integer = 21
    Const FGTMP_RNo As Integer = 22

#End Region

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' When disposing is False, the call comes from finalization, and managed components
            ' are not touched. components stays Nothing if the designer never created it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form releases its child controls and window handle here.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region


End Class
