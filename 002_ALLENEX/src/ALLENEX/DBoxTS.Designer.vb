Namespace ALLENEX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DBoxTS
    Inherits ALLENEX.DALNONIXWin.SkinMain

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BsButton1 = New ALLENEX.BS.CG.WindowUI.BSButton()
        Me.SuspendLayout()
        '
        'BsButton1
        '
        Me.BsButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BsButton1.BSColorMode = ALLENEX.BS.CG.WindowUI.BSButton.BSCOLORTYPR.None
        Me.BsButton1.BSDefaultControlColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton1.BSDefaultTxtColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton1.BSFocusedControlColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.BsButton1.BSFocusedTxtColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton1.BSHeightLightControlColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton1.BSHeightLightTxtColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton1.BSLine_DefaultControlColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton1.BSLine_FocusedControlColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.BsButton1.BSLine_HeightLightControlColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsButton1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BsButton1.Image = Nothing
        Me.BsButton1.Location = New System.Drawing.Point(277, 117)
        Me.BsButton1.Name = "BsButton1"
        Me.BsButton1.Size = New System.Drawing.Size(95, 40)
        Me.BsButton1.TabIndex = 1
        Me.BsButton1.Text = "确定"
        Me.BsButton1.UseVisualStyleBackColor = True
        '
        'DBoxTS
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(399, 183)
        Me.Controls.Add(Me.BsButton1)
        Me.Name = "DBoxTS"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "提示"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BsButton1 As ALLENEX.BS.CG.WindowUI.BSButton
End Class
End Namespace
