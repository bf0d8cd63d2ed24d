Namespace DalnoNix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DBoxGO
    Inherits System.Windows.Forms.Form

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
        Me.BsButton1 = New DalnoNix.BS.CG.WindowUI.BSButton()
        Me.BsButton2 = New DalnoNix.BS.CG.WindowUI.BSButton()
        Me.SuspendLayout()
        '
        'BsButton1
        '
        Me.BsButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BsButton1.BSColorMode = DalnoNix.BS.CG.WindowUI.BSButton.BSCOLORTYPR.QUEREN
        Me.BsButton1.Font = New System.Drawing.Font("微软雅黑", 12.0!)
        Me.BsButton1.Location = New System.Drawing.Point(277, 117)
        Me.BsButton1.Name = "BsButton1"
        Me.BsButton1.Size = New System.Drawing.Size(95, 40)
        Me.BsButton1.TabIndex = 1
        Me.BsButton1.Text = "确定"
        '
        'BsButton2
        '
        Me.BsButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BsButton2.BSColorMode = DalnoNix.BS.CG.WindowUI.BSButton.BSCOLORTYPR.QUXIAO
        Me.BsButton2.Font = New System.Drawing.Font("微软雅黑", 12.0!)
        Me.BsButton2.Location = New System.Drawing.Point(170, 117)
        Me.BsButton2.Name = "BsButton2"
        Me.BsButton2.Size = New System.Drawing.Size(95, 40)
        Me.BsButton2.TabIndex = 2
        Me.BsButton2.Text = "取消"
        '
        'DBoxGO
        '
        Me.AcceptButton = Me.BsButton1
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.BsButton2
        Me.ClientSize = New System.Drawing.Size(399, 183)
        Me.Controls.Add(Me.BsButton1)
        Me.Controls.Add(Me.BsButton2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "DBoxGO"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "确认"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BsButton1 As DalnoNix.BS.CG.WindowUI.BSButton
    Friend WithEvents BsButton2 As DalnoNix.BS.CG.WindowUI.BSButton
End Class
End Namespace
