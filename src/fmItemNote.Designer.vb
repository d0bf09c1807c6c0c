<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fmItemNote
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdNextPage = New System.Windows.Forms.Button
        Me.cmdReturn = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.chkReserve = New System.Windows.Forms.CheckBox
        Me.chkShowSeatNo = New System.Windows.Forms.CheckBox
        Me.cmdKB = New System.Windows.Forms.Button
        Me.txtMenuNote = New System.Windows.Forms.TextBox
        Me.cmdCopy = New System.Windows.Forms.Button
        Me.plItem = New System.Windows.Forms.Panel
        Me.chkNote = New System.Windows.Forms.CheckBox
        Me.plSeat = New System.Windows.Forms.Panel
        Me.cmdSeat = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.plItem.SuspendLayout()
        Me.plSeat.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdNextPage)
        Me.Panel1.Controls.Add(Me.cmdReturn)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdOK)
        Me.Panel1.Controls.Add(Me.chkReserve)
        Me.Panel1.Controls.Add(Me.chkShowSeatNo)
        Me.Panel1.Controls.Add(Me.cmdKB)
        Me.Panel1.Controls.Add(Me.txtMenuNote)
        Me.Panel1.Controls.Add(Me.cmdCopy)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(796, 42)
        Me.Panel1.TabIndex = 1
        '
        'cmdNextPage
        '
        Me.cmdNextPage.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdNextPage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNextPage.Font = New System.Drawing.Font("新細明體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdNextPage.Location = New System.Drawing.Point(454, 2)
        Me.cmdNextPage.Name = "cmdNextPage"
        Me.cmdNextPage.Size = New System.Drawing.Size(53, 39)
        Me.cmdNextPage.TabIndex = 79
        Me.cmdNextPage.TabStop = False
        Me.cmdNextPage.Text = "下頁"
        Me.cmdNextPage.UseVisualStyleBackColor = False
        Me.cmdNextPage.Visible = False
        '
        'cmdReturn
        '
        Me.cmdReturn.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdReturn.Location = New System.Drawing.Point(396, 3)
        Me.cmdReturn.Name = "cmdReturn"
        Me.cmdReturn.Size = New System.Drawing.Size(52, 36)
        Me.cmdReturn.TabIndex = 7
        Me.cmdReturn.Text = "退項"
        Me.cmdReturn.UseVisualStyleBackColor = True
        Me.cmdReturn.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(717, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(67, 36)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(640, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(71, 36)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "確定"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'chkReserve
        '
        Me.chkReserve.AutoSize = True
        Me.chkReserve.Location = New System.Drawing.Point(578, 12)
        Me.chkReserve.Name = "chkReserve"
        Me.chkReserve.Size = New System.Drawing.Size(59, 20)
        Me.chkReserve.TabIndex = 4
        Me.chkReserve.Text = "保留"
        Me.chkReserve.UseVisualStyleBackColor = True
        '
        'chkShowSeatNo
        '
        Me.chkShowSeatNo.AutoSize = True
        Me.chkShowSeatNo.Location = New System.Drawing.Point(513, 12)
        Me.chkShowSeatNo.Name = "chkShowSeatNo"
        Me.chkShowSeatNo.Size = New System.Drawing.Size(59, 20)
        Me.chkShowSeatNo.TabIndex = 3
        Me.chkShowSeatNo.Text = "座次"
        Me.chkShowSeatNo.UseVisualStyleBackColor = True
        '
        'cmdKB
        '
        Me.cmdKB.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdKB.Location = New System.Drawing.Point(338, 3)
        Me.cmdKB.Name = "cmdKB"
        Me.cmdKB.Size = New System.Drawing.Size(52, 36)
        Me.cmdKB.TabIndex = 2
        Me.cmdKB.Text = "附加說明"
        Me.cmdKB.UseVisualStyleBackColor = True
        '
        'txtMenuNote
        '
        Me.txtMenuNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMenuNote.Location = New System.Drawing.Point(58, 8)
        Me.txtMenuNote.Name = "txtMenuNote"
        Me.txtMenuNote.Size = New System.Drawing.Size(274, 27)
        Me.txtMenuNote.TabIndex = 1
        '
        'cmdCopy
        '
        Me.cmdCopy.Font = New System.Drawing.Font("新細明體", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdCopy.Location = New System.Drawing.Point(0, 3)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(52, 36)
        Me.cmdCopy.TabIndex = 0
        Me.cmdCopy.Text = "Copy"
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'plItem
        '
        Me.plItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.plItem.Controls.Add(Me.chkNote)
        Me.plItem.Location = New System.Drawing.Point(0, 42)
        Me.plItem.Name = "plItem"
        Me.plItem.Size = New System.Drawing.Size(793, 383)
        Me.plItem.TabIndex = 2
        '
        'chkNote
        '
        Me.chkNote.AutoSize = True
        Me.chkNote.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.chkNote.Location = New System.Drawing.Point(144, 68)
        Me.chkNote.Name = "chkNote"
        Me.chkNote.Size = New System.Drawing.Size(87, 20)
        Me.chkNote.TabIndex = 0
        Me.chkNote.Text = "chkNote"
        Me.chkNote.UseVisualStyleBackColor = True
        Me.chkNote.Visible = False
        '
        'plSeat
        '
        Me.plSeat.Controls.Add(Me.cmdSeat)
        Me.plSeat.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.plSeat.Location = New System.Drawing.Point(0, 431)
        Me.plSeat.Name = "plSeat"
        Me.plSeat.Size = New System.Drawing.Size(796, 148)
        Me.plSeat.TabIndex = 3
        '
        'cmdSeat
        '
        Me.cmdSeat.Location = New System.Drawing.Point(101, 37)
        Me.cmdSeat.Name = "cmdSeat"
        Me.cmdSeat.Size = New System.Drawing.Size(117, 31)
        Me.cmdSeat.TabIndex = 0
        Me.cmdSeat.Text = "cmdSeat"
        Me.cmdSeat.UseVisualStyleBackColor = True
        Me.cmdSeat.Visible = False
        '
        'fmItemNote
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(796, 579)
        Me.ControlBox = False
        Me.Controls.Add(Me.plSeat)
        Me.Controls.Add(Me.plItem)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fmItemNote"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fmItemNoe"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.plItem.ResumeLayout(False)
        Me.plItem.PerformLayout()
        Me.plSeat.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents chkReserve As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowSeatNo As System.Windows.Forms.CheckBox
    Friend WithEvents cmdKB As System.Windows.Forms.Button
    Friend WithEvents txtMenuNote As System.Windows.Forms.TextBox
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents plItem As System.Windows.Forms.Panel
    Friend WithEvents plSeat As System.Windows.Forms.Panel
    Friend WithEvents chkNote As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSeat As System.Windows.Forms.Button
    Friend WithEvents cmdReturn As System.Windows.Forms.Button
    Friend WithEvents cmdNextPage As System.Windows.Forms.Button
End Class
