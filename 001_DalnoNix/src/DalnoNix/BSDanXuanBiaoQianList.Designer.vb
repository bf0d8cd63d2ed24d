Namespace DalnoNix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BSDanXuanBiaoQianList
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MyPanel1 = New DalnoNix.BS.CG.WindowUI.BSPanel()
        Me.BsButton2 = New DalnoNix.BS.CG.WindowUI.BSButton()
        Me.BsButton1 = New DalnoNix.BS.CG.WindowUI.BSButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BsDanXuanButton3 = New DalnoNix.BSDanXuanButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BsDanXuanButton2 = New DalnoNix.BSDanXuanButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BsDanXuanButton1 = New DalnoNix.BSDanXuanButton()
        Me.BsLabel1 = New DalnoNix.BSLabel(Me.components)
        Me.MyPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(1, 1)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(522, 150)
        Me.FlowLayoutPanel1.TabIndex = 19
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'MyPanel1
        '
        Me.MyPanel1.BackColor = System.Drawing.Color.Transparent
        Me.MyPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MyPanel1.BorderWidth = 0
        Me.MyPanel1.BSFrameButton = False
        Me.MyPanel1.BSFrameLeft = False
        Me.MyPanel1.BSFrameRight = False
        Me.MyPanel1.BSFrameTop = False
        Me.MyPanel1.BSIcoImage = Nothing
        Me.MyPanel1.BSIcoSize = New System.Drawing.Size(16, 16)
        Me.MyPanel1.BSSegmentingLineColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.MyPanel1.BSText = ""
        Me.MyPanel1.BSTextColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.MyPanel1.BSTextFont = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.MyPanel1.BSTopLineColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.MyPanel1.Controls.Add(Me.BsButton2)
        Me.MyPanel1.Controls.Add(Me.BsButton1)
        Me.MyPanel1.Controls.Add(Me.Label3)
        Me.MyPanel1.Controls.Add(Me.BsDanXuanButton3)
        Me.MyPanel1.Controls.Add(Me.Label2)
        Me.MyPanel1.Controls.Add(Me.BsDanXuanButton2)
        Me.MyPanel1.Controls.Add(Me.Label1)
        Me.MyPanel1.Controls.Add(Me.BsDanXuanButton1)
        Me.MyPanel1.Controls.Add(Me.BsLabel1)
        Me.MyPanel1.CornerRadius = 1
        Me.MyPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.MyPanel1.Location = New System.Drawing.Point(523, 1)
        Me.MyPanel1.Name = "MyPanel1"
        Me.MyPanel1.Size = New System.Drawing.Size(265, 150)
        Me.MyPanel1.TabIndex = 0
        '
        'BsButton2
        '
        Me.BsButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BsButton2.BSColorMode = DalnoNix.BS.CG.WindowUI.BSButton.BSCOLORTYPR.YELLOW
        Me.BsButton2.BSDefaultControlColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsButton2.BSDefaultTxtColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton2.BSFocusedControlColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsButton2.BSFocusedTxtColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton2.BSHeightLightControlColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.BsButton2.BSHeightLightTxtColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton2.BSLine_DefaultControlColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsButton2.BSLine_FocusedControlColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsButton2.BSLine_HeightLightControlColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsButton2.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Bold)
        Me.BsButton2.Image = Nothing
        Me.BsButton2.Location = New System.Drawing.Point(7, 101)
        Me.BsButton2.Name = "BsButton2"
        Me.BsButton2.Size = New System.Drawing.Size(80, 36)
        Me.BsButton2.TabIndex = 8
        Me.BsButton2.Text = "退出"
        Me.BsButton2.UseVisualStyleBackColor = True
        '
        'BsButton1
        '
        Me.BsButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BsButton1.BSColorMode = DalnoNix.BS.CG.WindowUI.BSButton.BSCOLORTYPR.BLUE
        Me.BsButton1.BSDefaultControlColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BsButton1.BSDefaultTxtColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton1.BSFocusedControlColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.BsButton1.BSFocusedTxtColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton1.BSHeightLightControlColor = System.Drawing.Color.FromArgb(CType(CType(85, Byte), Integer), CType(CType(152, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.BsButton1.BSHeightLightTxtColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton1.BSLine_DefaultControlColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.BsButton1.BSLine_FocusedControlColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.BsButton1.BSLine_HeightLightControlColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.BsButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsButton1.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BsButton1.Image = Nothing
        Me.BsButton1.Location = New System.Drawing.Point(94, 101)
        Me.BsButton1.Name = "BsButton1"
        Me.BsButton1.Size = New System.Drawing.Size(163, 36)
        Me.BsButton1.TabIndex = 7
        Me.BsButton1.Text = "提交试卷"
        Me.BsButton1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(216, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "答错题"
        '
        'BsDanXuanButton3
        '
        Me.BsDanXuanButton3.BackColor_CUOWU = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsDanXuanButton3.BackColor_JiaoDian = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.BsDanXuanButton3.BackColor_WEIXUAN = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsDanXuanButton3.BackColor_YIXUAN = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsDanXuanButton3.BSDanXuanRichPanel = Nothing
        Me.BsDanXuanButton3.BSHeightLightBolorColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.BsDanXuanButton3.BSIsJiaoDian = False
        Me.BsDanXuanButton3.BSText = ""
        Me.BsDanXuanButton3.BSTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsDanXuanButton3.BSTextFont = New System.Drawing.Font("宋体", 10.0!)
        Me.BsDanXuanButton3.BSZhuangTai = DalnoNix.BSDanXuanButton.ZhuangTai.CUOWU
        Me.BsDanXuanButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsDanXuanButton3.Enabled = False
        Me.BsDanXuanButton3.Location = New System.Drawing.Point(177, 56)
        Me.BsDanXuanButton3.Margin = New System.Windows.Forms.Padding(0)
        Me.BsDanXuanButton3.Name = "BsDanXuanButton3"
        Me.BsDanXuanButton3.Size = New System.Drawing.Size(35, 20)
        Me.BsDanXuanButton3.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(133, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "已答题"
        '
        'BsDanXuanButton2
        '
        Me.BsDanXuanButton2.BackColor_CUOWU = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsDanXuanButton2.BackColor_JiaoDian = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.BsDanXuanButton2.BackColor_WEIXUAN = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsDanXuanButton2.BackColor_YIXUAN = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsDanXuanButton2.BSDanXuanRichPanel = Nothing
        Me.BsDanXuanButton2.BSHeightLightBolorColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.BsDanXuanButton2.BSIsJiaoDian = False
        Me.BsDanXuanButton2.BSText = ""
        Me.BsDanXuanButton2.BSTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsDanXuanButton2.BSTextFont = New System.Drawing.Font("宋体", 10.0!)
        Me.BsDanXuanButton2.BSZhuangTai = DalnoNix.BSDanXuanButton.ZhuangTai.YIXUAN
        Me.BsDanXuanButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsDanXuanButton2.Enabled = False
        Me.BsDanXuanButton2.Location = New System.Drawing.Point(94, 56)
        Me.BsDanXuanButton2.Margin = New System.Windows.Forms.Padding(0)
        Me.BsDanXuanButton2.Name = "BsDanXuanButton2"
        Me.BsDanXuanButton2.Size = New System.Drawing.Size(35, 20)
        Me.BsDanXuanButton2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(46, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "未答题"
        '
        'BsDanXuanButton1
        '
        Me.BsDanXuanButton1.BackColor_CUOWU = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsDanXuanButton1.BackColor_JiaoDian = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.BsDanXuanButton1.BackColor_WEIXUAN = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsDanXuanButton1.BackColor_YIXUAN = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsDanXuanButton1.BSDanXuanRichPanel = Nothing
        Me.BsDanXuanButton1.BSHeightLightBolorColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.BsDanXuanButton1.BSIsJiaoDian = False
        Me.BsDanXuanButton1.BSText = ""
        Me.BsDanXuanButton1.BSTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsDanXuanButton1.BSTextFont = New System.Drawing.Font("宋体", 10.0!)
        Me.BsDanXuanButton1.BSZhuangTai = DalnoNix.BSDanXuanButton.ZhuangTai.WEIXUAN
        Me.BsDanXuanButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsDanXuanButton1.Enabled = False
        Me.BsDanXuanButton1.Location = New System.Drawing.Point(7, 56)
        Me.BsDanXuanButton1.Margin = New System.Windows.Forms.Padding(0)
        Me.BsDanXuanButton1.Name = "BsDanXuanButton1"
        Me.BsDanXuanButton1.Size = New System.Drawing.Size(35, 20)
        Me.BsDanXuanButton1.TabIndex = 1
        '
        'BsLabel1
        '
        Me.BsLabel1.BSIcoImageLeft = Nothing
        Me.BsLabel1.BSIcoImageRight = Nothing
        Me.BsLabel1.BSIcoSizeLeft = New System.Drawing.Size(25, 25)
        Me.BsLabel1.BSIcoSizeRight = New System.Drawing.Size(16, 16)
        Me.BsLabel1.BSText = "00:00"
        Me.BsLabel1.BSTextColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BsLabel1.BSTextColorLeft = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.BsLabel1.BSTextColorRight = System.Drawing.Color.Red
        Me.BsLabel1.BSTextColorRightRight = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsLabel1.BSTextFont = New System.Drawing.Font("微软雅黑", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BsLabel1.BSTextFontLeft = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel1.BSTextFontRight = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BsLabel1.BSTextFontRightRight = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel1.BSTextLeft = "剩余时间："
        Me.BsLabel1.BSTextRight = ""
        Me.BsLabel1.BSTextRightRight = ""
        Me.BsLabel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.BsLabel1.HeightLightBolorColor = System.Drawing.Color.Transparent
        Me.BsLabel1.Location = New System.Drawing.Point(0, 0)
        Me.BsLabel1.Name = "BsLabel1"
        Me.BsLabel1.Size = New System.Drawing.Size(265, 48)
        Me.BsLabel1.TabIndex = 0
        Me.BsLabel1.TxtAlignment = System.Windows.Forms.ToolStripItemAlignment.Left
        '
        'BSDanXuanBiaoQianList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.MyPanel1)
        Me.DoubleBuffered = True
        Me.Name = "BSDanXuanBiaoQianList"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.Size = New System.Drawing.Size(789, 152)
        Me.MyPanel1.ResumeLayout(False)
        Me.MyPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MyPanel1 As BS.CG.WindowUI.BSPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents BsLabel1 As BSLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BsDanXuanButton3 As BSDanXuanButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BsDanXuanButton2 As BSDanXuanButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BsDanXuanButton1 As BSDanXuanButton
    Friend WithEvents BsButton1 As BS.CG.WindowUI.BSButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BsButton2 As BS.CG.WindowUI.BSButton
End Class
End Namespace
