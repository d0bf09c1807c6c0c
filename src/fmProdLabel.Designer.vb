<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fmProdLabel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.lblDscp = New System.Windows.Forms.Label
        Me.lblItemName = New System.Windows.Forms.Label
        Me.cmdDateE = New System.Windows.Forms.Button
        Me.cmdDateB = New System.Windows.Forms.Button
        Me.txtDateE = New System.Windows.Forms.TextBox
        Me.txtDateB = New System.Windows.Forms.TextBox
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.txtItemName = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlBottom.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBottom.Controls.Add(Me.cmdPrint)
        Me.pnlBottom.Controls.Add(Me.cmdCancel)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 416)
        Me.pnlBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(594, 49)
        Me.pnlBottom.TabIndex = 4
        '
        'cmdPrint
        '
        Me.cmdPrint.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdPrint.Location = New System.Drawing.Point(186, 6)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(108, 35)
        Me.cmdPrint.TabIndex = 11
        Me.cmdPrint.Text = "列印"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(310, 6)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 35)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "離開"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.lblDscp)
        Me.pnlMain.Controls.Add(Me.lblItemName)
        Me.pnlMain.Controls.Add(Me.cmdDateE)
        Me.pnlMain.Controls.Add(Me.cmdDateB)
        Me.pnlMain.Controls.Add(Me.txtDateE)
        Me.pnlMain.Controls.Add(Me.txtDateB)
        Me.pnlMain.Controls.Add(Me.txtRemark)
        Me.pnlMain.Controls.Add(Me.txtItemName)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(594, 416)
        Me.pnlMain.TabIndex = 5
        '
        'lblDscp
        '
        Me.lblDscp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblDscp.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDscp.Location = New System.Drawing.Point(40, 85)
        Me.lblDscp.Name = "lblDscp"
        Me.lblDscp.Size = New System.Drawing.Size(146, 116)
        Me.lblDscp.TabIndex = 98
        Me.lblDscp.Text = "說明:    (請以/符號分行. 最多3行)"
        Me.lblDscp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemName
        '
        Me.lblItemName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblItemName.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.Location = New System.Drawing.Point(40, 35)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(146, 26)
        Me.lblItemName.TabIndex = 97
        Me.lblItemName.Text = "項目名稱"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDateE
        '
        Me.cmdDateE.BackColor = System.Drawing.Color.DarkGray
        Me.cmdDateE.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDateE.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdDateE.Location = New System.Drawing.Point(78, 294)
        Me.cmdDateE.Name = "cmdDateE"
        Me.cmdDateE.Size = New System.Drawing.Size(90, 37)
        Me.cmdDateE.TabIndex = 96
        Me.cmdDateE.TabStop = False
        Me.cmdDateE.Text = "有效日期"
        Me.cmdDateE.UseVisualStyleBackColor = False
        '
        'cmdDateB
        '
        Me.cmdDateB.BackColor = System.Drawing.Color.DarkGray
        Me.cmdDateB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDateB.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdDateB.Location = New System.Drawing.Point(78, 241)
        Me.cmdDateB.Name = "cmdDateB"
        Me.cmdDateB.Size = New System.Drawing.Size(90, 37)
        Me.cmdDateB.TabIndex = 95
        Me.cmdDateB.TabStop = False
        Me.cmdDateB.Text = "生產日期"
        Me.cmdDateB.UseVisualStyleBackColor = False
        '
        'txtDateE
        '
        Me.txtDateE.BackColor = System.Drawing.Color.White
        Me.txtDateE.Font = New System.Drawing.Font("新細明體", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtDateE.Location = New System.Drawing.Point(192, 299)
        Me.txtDateE.Name = "txtDateE"
        Me.txtDateE.ReadOnly = True
        Me.txtDateE.Size = New System.Drawing.Size(130, 30)
        Me.txtDateE.TabIndex = 3
        Me.txtDateE.Text = "2018-09-01"
        '
        'txtDateB
        '
        Me.txtDateB.BackColor = System.Drawing.Color.White
        Me.txtDateB.Font = New System.Drawing.Font("新細明體", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtDateB.Location = New System.Drawing.Point(192, 246)
        Me.txtDateB.Name = "txtDateB"
        Me.txtDateB.ReadOnly = True
        Me.txtDateB.Size = New System.Drawing.Size(130, 30)
        Me.txtDateB.TabIndex = 2
        '
        'txtRemark
        '
        Me.txtRemark.Font = New System.Drawing.Font("新細明體", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtRemark.Location = New System.Drawing.Point(192, 85)
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(254, 141)
        Me.txtRemark.TabIndex = 1
        '
        'txtItemName
        '
        Me.txtItemName.Font = New System.Drawing.Font("新細明體", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.txtItemName.Location = New System.Drawing.Point(192, 31)
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(225, 30)
        Me.txtItemName.TabIndex = 0
        '
        'fmProdLabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 465)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlBottom)
        Me.Name = "fmProdLabel"
        Me.Text = "fmProdLabel"
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents txtItemName As System.Windows.Forms.TextBox
    Friend WithEvents txtDateB As System.Windows.Forms.TextBox
    Friend WithEvents txtDateE As System.Windows.Forms.TextBox
    Friend WithEvents cmdDateE As System.Windows.Forms.Button
    Friend WithEvents cmdDateB As System.Windows.Forms.Button
    Friend WithEvents lblDscp As System.Windows.Forms.Label
    Friend WithEvents lblItemName As System.Windows.Forms.Label
End Class
