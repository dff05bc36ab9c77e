<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrint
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.vsp = New C1.Win.VSPrinter.VSPrinter()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.fgPrint = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.pnlBottom.SuspendLayout()
        CType(Me.fgPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'vsp
        '
        Me.vsp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.vsp.Font = New System.Drawing.Font("新細明體", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.vsp.Name = "vsp"
        Me.vsp.TabIndex = 0
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.fgPrint)
        Me.pnlBottom.Controls.Add(Me.cmdClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(900, 130)
        Me.pnlBottom.TabIndex = 1
        '
        'fgPrint
        '
        Me.fgPrint.ClipSeparators = "#;"
        Me.fgPrint.Cols = 6
        Me.fgPrint.Rows = 1
        Me.fgPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgPrint.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.fgPrint.Name = "fgPrint"
        Me.fgPrint.TabIndex = 0
        '
        'cmdClose
        '
        Me.cmdClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdClose.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 130)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "關閉"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'frmPrint
        '
        Me.CancelButton = Me.cmdClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 700)
        Me.Controls.Add(Me.vsp)
        Me.Controls.Add(Me.pnlBottom)
        Me.Name = "frmPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "預覽列印"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.fgPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents vsp As C1.Win.VSPrinter.VSPrinter
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents fgPrint As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
