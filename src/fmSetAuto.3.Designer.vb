Partial Class fmSetAuto
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdItem11 As System.Windows.Forms.Button
    Friend WithEvents txtQty10 As System.Windows.Forms.TextBox
    Friend WithEvents cmdItem10 As System.Windows.Forms.Button
    Friend WithEvents txtQty09 As System.Windows.Forms.TextBox
    Friend WithEvents cmdItem09 As System.Windows.Forms.Button
    Friend WithEvents txtQty08 As System.Windows.Forms.TextBox
    Friend WithEvents cmdItem08 As System.Windows.Forms.Button
    Friend WithEvents txtQty07 As System.Windows.Forms.TextBox
    Friend WithEvents cmdItem07 As System.Windows.Forms.Button
    Friend WithEvents txtQty06 As System.Windows.Forms.TextBox
    Friend WithEvents cmdItem06 As System.Windows.Forms.Button
    Friend WithEvents txtQty05 As System.Windows.Forms.TextBox
    Friend WithEvents cmdItem05 As System.Windows.Forms.Button
    Friend WithEvents txtQty04 As System.Windows.Forms.TextBox
    Friend WithEvents cmdItem04 As System.Windows.Forms.Button
    Friend WithEvents txtQty03 As System.Windows.Forms.TextBox
    Friend WithEvents cmdItem03 As System.Windows.Forms.Button
    Friend WithEvents txtQty02 As System.Windows.Forms.TextBox
    Friend WithEvents cmdItem02 As System.Windows.Forms.Button
    Friend WithEvents txtQty01 As System.Windows.Forms.TextBox
    Friend WithEvents cmdItem01 As System.Windows.Forms.Button
    Friend WithEvents fgS2Item As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents fgItemSetLevel As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
End Class
