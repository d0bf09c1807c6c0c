<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVSPBlank
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.cmdExit = New System.Windows.Forms.Button
        Me.vsp = New AxVSPrinter8Lib.AxVSPrinter
        Me.pnlBottom.SuspendLayout()
        CType(Me.vsp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.cmdExit)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 560)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(480, 40)
        Me.pnlBottom.TabIndex = 1
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(406, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(68, 35)
        Me.cmdExit.TabIndex = 0
        Me.cmdExit.Text = "離開"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'vsp
        '
        Me.vsp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.vsp.Location = New System.Drawing.Point(0, 0)
        Me.vsp.Name = "vsp"
        Me.vsp.Size = New System.Drawing.Size(480, 560)
        Me.vsp.TabIndex = 0
        '
        'frmVSPBlank
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 600)
        Me.Controls.Add(Me.vsp)
        Me.Controls.Add(Me.pnlBottom)
        Me.Name = "frmVSPBlank"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "列印預覽"
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.vsp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents vsp As AxVSPrinter8Lib.AxVSPrinter
End Class
