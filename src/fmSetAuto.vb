' Designer-generated partial form holding column-index constants for a temporary grid and the
' fgS2Item and fgItemSetLevel grids, a few private state fields, a public counter, and a Dispose
' override that releases the designer's components before the base form disposes itself.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fmSetAuto
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' Constants for Temp grid
    Private Const FGTMP_PriceCap As Integer = 2
    ''' <summary>
    ''' In the temp grid constants, indexes 0, 1 and 6 get no name.
    ''' </summary>
    Private Const FGTMP_Qty As Integer = 3
    Private Const FGTMP_Amt As Integer = 4
    Private Const FGTMP_Price As Integer = 5
    Private Const FGTMP_ItemType As Integer = 7

    ' Constants
    Private Const mcAUTOSET_TYPE As Integer = 2101

    Private mbCancel As Boolean
    Private msAddS2ItemSplit As String
    ' Module variables
    Private mvCustItemRemark As String

    Private mvCheckSetQty As String

    Private mvSetItemType As String
    Private mvLevel As Integer

    '   fgS2Item
    Private Const fgS2Item_ItemNo As Integer = 0
    ''' <summary>
    ''' The fgS2Item indexes run without gaps from 0 to 14.
    ''' </summary>
    Private Const fgS2Item_ItemName As Integer = 1
    Private Const fgS2Item_Price As Integer = 2
    Private Const fgS2Item_KPType As Integer = 3
    Private Const fgS2Item_SELECTFLAG As Integer = 4
    Private Const fgS2Item_ItemType As Integer = 5
    Private Const fgS2Item_KPName As Integer = 6
    Private Const fgS2Item_Qty As Integer = 7
    Private Const fgS2Item_Key As Integer = 8
    Private Const fgS2Item_CtrlFlag As Integer = 9
    Private Const fgS2Item_ItemCode As Integer = 10
    Private Const fgS2Item_GroupName As Integer = 11
    Private Const fgS2Item_ItemNote As Integer = 12
    Private Const fgS2Item_Price2 As Integer = 13
    Private Const fgS2Item_S2SetQty As Integer = 14

    ' fgItemSetLevel
    Private Const fgItemSetLevel_CtrlFlag As Integer = 0
    ''' <summary>
    ''' The fgItemSetLevel indexes run from 0 to 4, with CtrlFlag at column 0.
    ''' </summary>
    Private Const fgItemSetLevel_Count As Integer = 1
    Private Const fgItemSetLevel_MaxItem As Integer = 2
    Private Const fgItemSetLevel_Type As Integer = 3
    Private Const fgItemSetLevel_FixItem As Integer = 4

    Public mvS2Count As Integer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only when disposing is True and the container exists, so a
            ' finalizer-path call skips them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, the base form is disposed even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
