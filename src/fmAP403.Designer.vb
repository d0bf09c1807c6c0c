Partial Class fmAP403
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fmAP403))
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.cmdPrintGen = New System.Windows.Forms.Button
        Me.cmdPrintOut = New System.Windows.Forms.Button
        Me.cmdPrintSOut = New System.Windows.Forms.Button
        Me.cmdPrintLabel = New System.Windows.Forms.Button
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblProgID = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.lblUserID = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblMode = New System.Windows.Forms.Label
        Me.cmdExit = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.pnlMenu = New System.Windows.Forms.Panel
        Me.pnlItemAdjust = New System.Windows.Forms.Panel
        Me.cmdPrice5 = New System.Windows.Forms.Button
        Me.cmdPrice4 = New System.Windows.Forms.Button
        Me.cmdPrice3 = New System.Windows.Forms.Button
        Me.cmdPrice2 = New System.Windows.Forms.Button
        Me.cmdPrice1 = New System.Windows.Forms.Button
        Me.cmdQty = New System.Windows.Forms.Button
        Me.cmdQtyMinus = New System.Windows.Forms.Button
        Me.cmdQtyAdd = New System.Windows.Forms.Button
        Me.pnlMenuItem = New System.Windows.Forms.Panel
        Me.cmdMenuItem = New System.Windows.Forms.Button
        Me.pnlFunc = New System.Windows.Forms.Panel
        Me.cmdImportPO = New System.Windows.Forms.Button
        Me.CmdOK = New System.Windows.Forms.Button
        Me.cmdItemUnPack = New System.Windows.Forms.Button
        Me.cmdItemPack = New System.Windows.Forms.Button
        Me.cmdPrevPage = New System.Windows.Forms.Button
        Me.cmdNextPage = New System.Windows.Forms.Button
        Me.cmdItemNote = New System.Windows.Forms.Button
        Me.pnlMenuType = New System.Windows.Forms.Panel
        Me.cmdMenuType = New System.Windows.Forms.Button
        Me.cmdVipNo = New System.Windows.Forms.Button
        Me.cmdTbl = New System.Windows.Forms.Button
        Me.pnlOrder = New System.Windows.Forms.Panel
        Me.cmdHQIn = New System.Windows.Forms.Button
        Me.cmdServType = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdProdID = New System.Windows.Forms.Button
        Me.cmdReturn = New System.Windows.Forms.Button
        Me.txtProdTime = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.fgTmp = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.cmdQuery = New System.Windows.Forms.Button
        Me.C1SizerLight1 = New C1.Win.C1Sizer.C1SizerLight(Me.components)
        Me.cmdProdType = New System.Windows.Forms.Button
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.pnlMenu.SuspendLayout()
        Me.pnlItemAdjust.SuspendLayout()
        Me.pnlMenuItem.SuspendLayout()
        Me.pnlFunc.SuspendLayout()
        Me.pnlMenuType.SuspendLayout()
        Me.pnlOrder.SuspendLayout()
        CType(Me.fgTmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SizerLight1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.cmdPrintGen)
        Me.pnlTop.Controls.Add(Me.cmdPrintOut)
        Me.pnlTop.Controls.Add(Me.cmdPrintSOut)
        Me.pnlTop.Controls.Add(Me.cmdPrintLabel)
        Me.pnlTop.Controls.Add(Me.lblDate)
        Me.pnlTop.Controls.Add(Me.lblProgID)
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1024, 40)
        Me.pnlTop.TabIndex = 3
        '
        'cmdPrintGen
        '
        Me.cmdPrintGen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdPrintGen.Font = New System.Drawing.Font("新細明體", 11.5!)
        Me.cmdPrintGen.Location = New System.Drawing.Point(827, 0)
        Me.cmdPrintGen.Name = "cmdPrintGen"
        Me.cmdPrintGen.Size = New System.Drawing.Size(61, 40)
        Me.cmdPrintGen.TabIndex = 97
        Me.cmdPrintGen.Text = "印單"
        Me.cmdPrintGen.UseVisualStyleBackColor = False
        '
        'cmdPrintOut
        '
        Me.cmdPrintOut.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdPrintOut.Font = New System.Drawing.Font("新細明體", 11.5!)
        Me.cmdPrintOut.Location = New System.Drawing.Point(760, 0)
        Me.cmdPrintOut.Name = "cmdPrintOut"
        Me.cmdPrintOut.Size = New System.Drawing.Size(67, 40)
        Me.cmdPrintOut.TabIndex = 96
        Me.cmdPrintOut.Text = "轉出單"
        Me.cmdPrintOut.UseVisualStyleBackColor = False
        '
        'cmdPrintSOut
        '
        Me.cmdPrintSOut.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdPrintSOut.Font = New System.Drawing.Font("新細明體", 11.5!)
        Me.cmdPrintSOut.Location = New System.Drawing.Point(682, -1)
        Me.cmdPrintSOut.Name = "cmdPrintSOut"
        Me.cmdPrintSOut.Size = New System.Drawing.Size(78, 40)
        Me.cmdPrintSOut.TabIndex = 95
        Me.cmdPrintSOut.Text = "生產單"
        Me.cmdPrintSOut.UseVisualStyleBackColor = False
        '
        'cmdPrintLabel
        '
        Me.cmdPrintLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdPrintLabel.Font = New System.Drawing.Font("新細明體", 11.5!)
        Me.cmdPrintLabel.Location = New System.Drawing.Point(596, -1)
        Me.cmdPrintLabel.Name = "cmdPrintLabel"
        Me.cmdPrintLabel.Size = New System.Drawing.Size(88, 40)
        Me.cmdPrintLabel.TabIndex = 94
        Me.cmdPrintLabel.Text = "列印標籤"
        Me.cmdPrintLabel.UseVisualStyleBackColor = False
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblDate.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(872, 9)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(146, 26)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "2014-09-11"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgID
        '
        Me.lblProgID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblProgID.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgID.Location = New System.Drawing.Point(12, 9)
        Me.lblProgID.Name = "lblProgID"
        Me.lblProgID.Size = New System.Drawing.Size(110, 26)
        Me.lblProgID.TabIndex = 1
        Me.lblProgID.Text = "AP403"
        Me.lblProgID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle.Font = New System.Drawing.Font("新細明體", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle.Location = New System.Drawing.Point(205, 4)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(223, 35)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "生產資料輸入"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBottom.Controls.Add(Me.lblUserID)
        Me.pnlBottom.Controls.Add(Me.lblMsg)
        Me.pnlBottom.Controls.Add(Me.lblMode)
        Me.pnlBottom.Controls.Add(Me.cmdExit)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 729)
        Me.pnlBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1024, 41)
        Me.pnlBottom.TabIndex = 4
        '
        'lblUserID
        '
        Me.lblUserID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUserID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblUserID.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblUserID.Location = New System.Drawing.Point(787, 9)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Size = New System.Drawing.Size(94, 26)
        Me.lblUserID.TabIndex = 16
        Me.lblUserID.Text = "UserID"
        Me.lblUserID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsg.Font = New System.Drawing.Font("新細明體", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg.Location = New System.Drawing.Point(200, 3)
        Me.lblMsg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(580, 35)
        Me.lblMsg.TabIndex = 12
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMode
        '
        Me.lblMode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblMode.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode.Location = New System.Drawing.Point(9, 9)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(146, 26)
        Me.lblMode.TabIndex = 11
        Me.lblMode.Text = "lblMode"
        Me.lblMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(912, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(108, 35)
        Me.cmdExit.TabIndex = 10
        Me.cmdExit.Text = "結束"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Green
        Me.pnlMain.Controls.Add(Me.pnlRight)
        Me.pnlMain.Controls.Add(Me.pnlOrder)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 40)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1024, 689)
        Me.pnlMain.TabIndex = 5
        '
        'pnlRight
        '
        Me.pnlRight.BackColor = System.Drawing.Color.Green
        Me.pnlRight.Controls.Add(Me.pnlMenu)
        Me.pnlRight.Location = New System.Drawing.Point(439, 3)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(586, 686)
        Me.pnlRight.TabIndex = 9
        '
        'pnlMenu
        '
        Me.pnlMenu.BackColor = System.Drawing.Color.LightGray
        Me.pnlMenu.Controls.Add(Me.pnlItemAdjust)
        Me.pnlMenu.Controls.Add(Me.pnlMenuItem)
        Me.pnlMenu.Controls.Add(Me.pnlFunc)
        Me.pnlMenu.Controls.Add(Me.pnlMenuType)
        Me.pnlMenu.Location = New System.Drawing.Point(2, 0)
        Me.pnlMenu.Name = "pnlMenu"
        Me.pnlMenu.Size = New System.Drawing.Size(580, 685)
        Me.pnlMenu.TabIndex = 9
        '
        'pnlItemAdjust
        '
        Me.pnlItemAdjust.BackColor = System.Drawing.Color.Green
        Me.pnlItemAdjust.Controls.Add(Me.cmdPrice5)
        Me.pnlItemAdjust.Controls.Add(Me.cmdPrice4)
        Me.pnlItemAdjust.Controls.Add(Me.cmdPrice3)
        Me.pnlItemAdjust.Controls.Add(Me.cmdPrice2)
        Me.pnlItemAdjust.Controls.Add(Me.cmdPrice1)
        Me.pnlItemAdjust.Controls.Add(Me.cmdQty)
        Me.pnlItemAdjust.Controls.Add(Me.cmdQtyMinus)
        Me.pnlItemAdjust.Controls.Add(Me.cmdQtyAdd)
        Me.pnlItemAdjust.Location = New System.Drawing.Point(3, 636)
        Me.pnlItemAdjust.Name = "pnlItemAdjust"
        Me.pnlItemAdjust.Size = New System.Drawing.Size(574, 45)
        Me.pnlItemAdjust.TabIndex = 3
        '
        'cmdPrice5
        '
        Me.cmdPrice5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdPrice5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrice5.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdPrice5.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdPrice5.Location = New System.Drawing.Point(269, 3)
        Me.cmdPrice5.Name = "cmdPrice5"
        Me.cmdPrice5.Size = New System.Drawing.Size(67, 40)
        Me.cmdPrice5.TabIndex = 90
        Me.cmdPrice5.TabStop = False
        Me.cmdPrice5.Text = "下架"
        Me.cmdPrice5.UseVisualStyleBackColor = False
        '
        'cmdPrice4
        '
        Me.cmdPrice4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdPrice4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrice4.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdPrice4.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdPrice4.Location = New System.Drawing.Point(202, 3)
        Me.cmdPrice4.Name = "cmdPrice4"
        Me.cmdPrice4.Size = New System.Drawing.Size(67, 40)
        Me.cmdPrice4.TabIndex = 89
        Me.cmdPrice4.TabStop = False
        Me.cmdPrice4.Text = "不良"
        Me.cmdPrice4.UseVisualStyleBackColor = False
        '
        'cmdPrice3
        '
        Me.cmdPrice3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdPrice3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrice3.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdPrice3.Location = New System.Drawing.Point(135, 3)
        Me.cmdPrice3.Name = "cmdPrice3"
        Me.cmdPrice3.Size = New System.Drawing.Size(67, 40)
        Me.cmdPrice3.TabIndex = 88
        Me.cmdPrice3.TabStop = False
        Me.cmdPrice3.Text = "價格3"
        Me.cmdPrice3.UseVisualStyleBackColor = False
        '
        'cmdPrice2
        '
        Me.cmdPrice2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdPrice2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrice2.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdPrice2.Location = New System.Drawing.Point(68, 3)
        Me.cmdPrice2.Name = "cmdPrice2"
        Me.cmdPrice2.Size = New System.Drawing.Size(67, 40)
        Me.cmdPrice2.TabIndex = 87
        Me.cmdPrice2.TabStop = False
        Me.cmdPrice2.Text = "價格2"
        Me.cmdPrice2.UseVisualStyleBackColor = False
        '
        'cmdPrice1
        '
        Me.cmdPrice1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdPrice1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrice1.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdPrice1.Location = New System.Drawing.Point(1, 3)
        Me.cmdPrice1.Name = "cmdPrice1"
        Me.cmdPrice1.Size = New System.Drawing.Size(67, 40)
        Me.cmdPrice1.TabIndex = 86
        Me.cmdPrice1.TabStop = False
        Me.cmdPrice1.Text = "價格"
        Me.cmdPrice1.UseVisualStyleBackColor = False
        '
        'cmdQty
        '
        Me.cmdQty.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdQty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdQty.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdQty.Location = New System.Drawing.Point(498, 3)
        Me.cmdQty.Name = "cmdQty"
        Me.cmdQty.Size = New System.Drawing.Size(74, 40)
        Me.cmdQty.TabIndex = 85
        Me.cmdQty.TabStop = False
        Me.cmdQty.Text = "數量"
        Me.cmdQty.UseVisualStyleBackColor = False
        '
        'cmdQtyMinus
        '
        Me.cmdQtyMinus.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdQtyMinus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdQtyMinus.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdQtyMinus.Location = New System.Drawing.Point(381, 3)
        Me.cmdQtyMinus.Name = "cmdQtyMinus"
        Me.cmdQtyMinus.Size = New System.Drawing.Size(57, 40)
        Me.cmdQtyMinus.TabIndex = 84
        Me.cmdQtyMinus.TabStop = False
        Me.cmdQtyMinus.Text = "-1"
        Me.cmdQtyMinus.UseVisualStyleBackColor = False
        '
        'cmdQtyAdd
        '
        Me.cmdQtyAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdQtyAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdQtyAdd.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdQtyAdd.Location = New System.Drawing.Point(438, 3)
        Me.cmdQtyAdd.Name = "cmdQtyAdd"
        Me.cmdQtyAdd.Size = New System.Drawing.Size(60, 40)
        Me.cmdQtyAdd.TabIndex = 83
        Me.cmdQtyAdd.TabStop = False
        Me.cmdQtyAdd.Text = "+1"
        Me.cmdQtyAdd.UseVisualStyleBackColor = False
        '
        'pnlMenuItem
        '
        Me.pnlMenuItem.BackColor = System.Drawing.Color.Green
        Me.pnlMenuItem.Controls.Add(Me.cmdMenuItem)
        Me.pnlMenuItem.Location = New System.Drawing.Point(1, 281)
        Me.pnlMenuItem.Name = "pnlMenuItem"
        Me.pnlMenuItem.Size = New System.Drawing.Size(576, 352)
        Me.pnlMenuItem.TabIndex = 2
        '
        'cmdMenuItem
        '
        Me.cmdMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdMenuItem.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdMenuItem.Location = New System.Drawing.Point(21, 20)
        Me.cmdMenuItem.Name = "cmdMenuItem"
        Me.cmdMenuItem.Size = New System.Drawing.Size(100, 40)
        Me.cmdMenuItem.TabIndex = 78
        Me.cmdMenuItem.Text = "MenuItem"
        Me.cmdMenuItem.UseVisualStyleBackColor = False
        '
        'pnlFunc
        '
        Me.pnlFunc.BackColor = System.Drawing.Color.Green
        Me.pnlFunc.Controls.Add(Me.cmdImportPO)
        Me.pnlFunc.Controls.Add(Me.CmdOK)
        Me.pnlFunc.Controls.Add(Me.cmdItemUnPack)
        Me.pnlFunc.Controls.Add(Me.cmdItemPack)
        Me.pnlFunc.Controls.Add(Me.cmdPrevPage)
        Me.pnlFunc.Controls.Add(Me.cmdNextPage)
        Me.pnlFunc.Controls.Add(Me.cmdItemNote)
        Me.pnlFunc.Location = New System.Drawing.Point(3, 227)
        Me.pnlFunc.Name = "pnlFunc"
        Me.pnlFunc.Size = New System.Drawing.Size(576, 50)
        Me.pnlFunc.TabIndex = 1
        '
        'cmdImportPO
        '
        Me.cmdImportPO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdImportPO.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdImportPO.Location = New System.Drawing.Point(121, 5)
        Me.cmdImportPO.Name = "cmdImportPO"
        Me.cmdImportPO.Size = New System.Drawing.Size(108, 40)
        Me.cmdImportPO.TabIndex = 100
        Me.cmdImportPO.Text = "訂單入庫"
        Me.cmdImportPO.UseVisualStyleBackColor = False
        '
        'CmdOK
        '
        Me.CmdOK.BackColor = System.Drawing.Color.DarkGray
        Me.CmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmdOK.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.CmdOK.Location = New System.Drawing.Point(469, 5)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(84, 40)
        Me.CmdOK.TabIndex = 99
        Me.CmdOK.TabStop = False
        Me.CmdOK.Text = "確認"
        Me.CmdOK.UseVisualStyleBackColor = False
        '
        'cmdItemUnPack
        '
        Me.cmdItemUnPack.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdItemUnPack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdItemUnPack.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdItemUnPack.Location = New System.Drawing.Point(59, 5)
        Me.cmdItemUnPack.Name = "cmdItemUnPack"
        Me.cmdItemUnPack.Size = New System.Drawing.Size(56, 40)
        Me.cmdItemUnPack.TabIndex = 98
        Me.cmdItemUnPack.TabStop = False
        Me.cmdItemUnPack.Text = "分解"
        Me.cmdItemUnPack.UseVisualStyleBackColor = False
        Me.cmdItemUnPack.Visible = False
        '
        'cmdItemPack
        '
        Me.cmdItemPack.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdItemPack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdItemPack.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdItemPack.Location = New System.Drawing.Point(3, 5)
        Me.cmdItemPack.Name = "cmdItemPack"
        Me.cmdItemPack.Size = New System.Drawing.Size(56, 40)
        Me.cmdItemPack.TabIndex = 97
        Me.cmdItemPack.TabStop = False
        Me.cmdItemPack.Text = "組合"
        Me.cmdItemPack.UseVisualStyleBackColor = False
        Me.cmdItemPack.Visible = False
        '
        'cmdPrevPage
        '
        Me.cmdPrevPage.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdPrevPage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrevPage.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdPrevPage.Location = New System.Drawing.Point(235, 5)
        Me.cmdPrevPage.Name = "cmdPrevPage"
        Me.cmdPrevPage.Size = New System.Drawing.Size(75, 40)
        Me.cmdPrevPage.TabIndex = 79
        Me.cmdPrevPage.TabStop = False
        Me.cmdPrevPage.Text = "上一頁"
        Me.cmdPrevPage.UseVisualStyleBackColor = False
        '
        'cmdNextPage
        '
        Me.cmdNextPage.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdNextPage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdNextPage.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdNextPage.Location = New System.Drawing.Point(316, 5)
        Me.cmdNextPage.Name = "cmdNextPage"
        Me.cmdNextPage.Size = New System.Drawing.Size(80, 40)
        Me.cmdNextPage.TabIndex = 78
        Me.cmdNextPage.TabStop = False
        Me.cmdNextPage.Text = "下一頁"
        Me.cmdNextPage.UseVisualStyleBackColor = False
        '
        'cmdItemNote
        '
        Me.cmdItemNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdItemNote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdItemNote.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdItemNote.Location = New System.Drawing.Point(373, 10)
        Me.cmdItemNote.Name = "cmdItemNote"
        Me.cmdItemNote.Size = New System.Drawing.Size(90, 40)
        Me.cmdItemNote.TabIndex = 80
        Me.cmdItemNote.TabStop = False
        Me.cmdItemNote.Text = "口味備註"
        Me.cmdItemNote.UseVisualStyleBackColor = False
        Me.cmdItemNote.Visible = False
        '
        'pnlMenuType
        '
        Me.pnlMenuType.BackColor = System.Drawing.Color.Green
        Me.pnlMenuType.Controls.Add(Me.cmdMenuType)
        Me.pnlMenuType.Controls.Add(Me.cmdVipNo)
        Me.pnlMenuType.Controls.Add(Me.cmdTbl)
        Me.pnlMenuType.Location = New System.Drawing.Point(3, 1)
        Me.pnlMenuType.Name = "pnlMenuType"
        Me.pnlMenuType.Size = New System.Drawing.Size(576, 220)
        Me.pnlMenuType.TabIndex = 0
        '
        'cmdMenuType
        '
        Me.cmdMenuType.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdMenuType.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdMenuType.Location = New System.Drawing.Point(22, 18)
        Me.cmdMenuType.Name = "cmdMenuType"
        Me.cmdMenuType.Size = New System.Drawing.Size(100, 40)
        Me.cmdMenuType.TabIndex = 77
        Me.cmdMenuType.Text = "MenuType"
        Me.cmdMenuType.UseVisualStyleBackColor = False
        '
        'cmdVipNo
        '
        Me.cmdVipNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdVipNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdVipNo.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdVipNo.Location = New System.Drawing.Point(3, 87)
        Me.cmdVipNo.Name = "cmdVipNo"
        Me.cmdVipNo.Size = New System.Drawing.Size(65, 37)
        Me.cmdVipNo.TabIndex = 85
        Me.cmdVipNo.TabStop = False
        Me.cmdVipNo.Text = "會員"
        Me.cmdVipNo.UseVisualStyleBackColor = False
        '
        'cmdTbl
        '
        Me.cmdTbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdTbl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdTbl.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdTbl.Location = New System.Drawing.Point(1, 130)
        Me.cmdTbl.Name = "cmdTbl"
        Me.cmdTbl.Size = New System.Drawing.Size(78, 37)
        Me.cmdTbl.TabIndex = 73
        Me.cmdTbl.TabStop = False
        Me.cmdTbl.Text = "桌號"
        Me.cmdTbl.UseVisualStyleBackColor = False
        '
        'pnlOrder
        '
        Me.pnlOrder.BackColor = System.Drawing.Color.Green
        Me.pnlOrder.Controls.Add(Me.cmdProdType)
        Me.pnlOrder.Controls.Add(Me.cmdHQIn)
        Me.pnlOrder.Controls.Add(Me.cmdServType)
        Me.pnlOrder.Controls.Add(Me.cmdClear)
        Me.pnlOrder.Controls.Add(Me.Label1)
        Me.pnlOrder.Controls.Add(Me.cmdProdID)
        Me.pnlOrder.Controls.Add(Me.cmdReturn)
        Me.pnlOrder.Controls.Add(Me.txtProdTime)
        Me.pnlOrder.Controls.Add(Me.lblTotal)
        Me.pnlOrder.Controls.Add(Me.fgTmp)
        Me.pnlOrder.Controls.Add(Me.cmdQuery)
        Me.pnlOrder.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.pnlOrder.Location = New System.Drawing.Point(1, 1)
        Me.pnlOrder.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlOrder.Name = "pnlOrder"
        Me.pnlOrder.Size = New System.Drawing.Size(436, 687)
        Me.pnlOrder.TabIndex = 6
        '
        'cmdHQIn
        '
        Me.cmdHQIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdHQIn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdHQIn.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdHQIn.Location = New System.Drawing.Point(3, 641)
        Me.cmdHQIn.Name = "cmdHQIn"
        Me.cmdHQIn.Size = New System.Drawing.Size(63, 40)
        Me.cmdHQIn.TabIndex = 100
        Me.cmdHQIn.TabStop = False
        Me.cmdHQIn.Text = "配送"
        Me.cmdHQIn.UseVisualStyleBackColor = False
        '
        'cmdServType
        '
        Me.cmdServType.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdServType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdServType.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdServType.Location = New System.Drawing.Point(65, 641)
        Me.cmdServType.Name = "cmdServType"
        Me.cmdServType.Size = New System.Drawing.Size(63, 40)
        Me.cmdServType.TabIndex = 99
        Me.cmdServType.TabStop = False
        Me.cmdServType.Text = "備註"
        Me.cmdServType.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClear.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdClear.Location = New System.Drawing.Point(127, 641)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(63, 40)
        Me.cmdClear.TabIndex = 98
        Me.cmdClear.TabStop = False
        Me.cmdClear.Text = "清除"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(278, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 18)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "時間:"
        '
        'cmdProdID
        '
        Me.cmdProdID.BackColor = System.Drawing.Color.DarkGray
        Me.cmdProdID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdProdID.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdProdID.Location = New System.Drawing.Point(166, 4)
        Me.cmdProdID.Name = "cmdProdID"
        Me.cmdProdID.Size = New System.Drawing.Size(90, 47)
        Me.cmdProdID.TabIndex = 94
        Me.cmdProdID.TabStop = False
        Me.cmdProdID.Text = "生產日期"
        Me.cmdProdID.UseVisualStyleBackColor = False
        '
        'cmdReturn
        '
        Me.cmdReturn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdReturn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdReturn.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdReturn.Location = New System.Drawing.Point(104, 4)
        Me.cmdReturn.Name = "cmdReturn"
        Me.cmdReturn.Size = New System.Drawing.Size(56, 47)
        Me.cmdReturn.TabIndex = 93
        Me.cmdReturn.TabStop = False
        Me.cmdReturn.Text = "批次刪除"
        Me.cmdReturn.UseVisualStyleBackColor = False
        '
        'txtProdTime
        '
        Me.txtProdTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtProdTime.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtProdTime.Location = New System.Drawing.Point(277, 27)
        Me.txtProdTime.Name = "txtProdTime"
        Me.txtProdTime.Size = New System.Drawing.Size(65, 20)
        Me.txtProdTime.TabIndex = 92
        Me.txtProdTime.Text = "Text1"
        Me.txtProdTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTotal.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(200, 646)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(225, 29)
        Me.lblTotal.TabIndex = 90
        Me.lblTotal.Text = "1,100,000"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fgTmp
        '
        Me.fgTmp.BackColorBkg = System.Drawing.Color.Green
        Me.fgTmp.BackColorFixed = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.fgTmp.BackColorSel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.fgTmp.ColumnInfo = "10,0,0,0,0,130,Columns:"
        Me.fgTmp.ExtendLastCol = True
        Me.fgTmp.FixedCols = 0
        Me.fgTmp.ForeColorSel = System.Drawing.SystemColors.ControlText
        Me.fgTmp.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.fgTmp.Location = New System.Drawing.Point(3, 53)
        Me.fgTmp.Name = "fgTmp"
        Me.fgTmp.NodeClosedPicture = Nothing
        Me.fgTmp.NodeOpenPicture = Nothing
        Me.fgTmp.OutlineCol = -1
        Me.fgTmp.RowHeightMin = 30
        Me.fgTmp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fgTmp.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionByRow
        Me.fgTmp.Size = New System.Drawing.Size(430, 579)
        Me.fgTmp.StyleInfo = resources.GetString("fgTmp.StyleInfo")
        Me.fgTmp.TabIndex = 0
        Me.fgTmp.TreeColor = System.Drawing.Color.DarkGray
        '
        'cmdQuery
        '
        Me.cmdQuery.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdQuery.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdQuery.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdQuery.Location = New System.Drawing.Point(3, 3)
        Me.cmdQuery.Name = "cmdQuery"
        Me.cmdQuery.Size = New System.Drawing.Size(95, 47)
        Me.cmdQuery.TabIndex = 74
        Me.cmdQuery.TabStop = False
        Me.cmdQuery.Text = "查詢"
        Me.cmdQuery.UseVisualStyleBackColor = False
        '
        'C1SizerLight1
        '
        Me.C1SizerLight1.ResizeFonts = False
        '
        'cmdProdType
        '
        Me.cmdProdType.BackColor = System.Drawing.Color.DarkGray
        Me.cmdProdType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdProdType.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdProdType.Location = New System.Drawing.Point(358, 3)
        Me.cmdProdType.Name = "cmdProdType"
        Me.cmdProdType.Size = New System.Drawing.Size(58, 47)
        Me.cmdProdType.TabIndex = 101
        Me.cmdProdType.TabStop = False
        Me.cmdProdType.Text = "輸入類型"
        Me.cmdProdType.UseVisualStyleBackColor = False
        Me.cmdProdType.Visible = False
        '
        'fmAP403
        '
        Me.C1SizerLight1.SetAutoResize(Me, True)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 770)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "fmAP403"
        Me.Text = "fmBlank"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlMenu.ResumeLayout(False)
        Me.pnlItemAdjust.ResumeLayout(False)
        Me.pnlMenuItem.ResumeLayout(False)
        Me.pnlFunc.ResumeLayout(False)
        Me.pnlMenuType.ResumeLayout(False)
        Me.pnlOrder.ResumeLayout(False)
        CType(Me.fgTmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SizerLight1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
