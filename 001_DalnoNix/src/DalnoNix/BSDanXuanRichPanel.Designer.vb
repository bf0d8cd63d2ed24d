Namespace DalnoNix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BSDanXuanRichPanel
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
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.BsButton1 = New DalnoNix.BS.CG.WindowUI.BSButton()
        Me.myPanel10 = New DalnoNix.MyPanel()
        Me.BsLabel4 = New DalnoNix.BSLabel(Me.components)
        Me.BsLabel3 = New DalnoNix.BSLabel(Me.components)
        Me.BsLabel2 = New DalnoNix.BSLabel(Me.components)
        Me.BsLabel1 = New DalnoNix.BSLabel(Me.components)
        Me.myPanel1 = New DalnoNix.MyPanel()
        Me.myPanel9 = New DalnoNix.MyPanel()
        Me.BsDanXuanRich7 = New DalnoNix.BSDanXuanRich()
        Me.myPanel8 = New DalnoNix.MyPanel()
        Me.BsDanXuanRich6 = New DalnoNix.BSDanXuanRich()
        Me.myPanel7 = New DalnoNix.MyPanel()
        Me.BsDanXuanRich5 = New DalnoNix.BSDanXuanRich()
        Me.myPanel5 = New DalnoNix.MyPanel()
        Me.BsDanXuanRich4 = New DalnoNix.BSDanXuanRich()
        Me.myPanel4 = New DalnoNix.MyPanel()
        Me.BsDanXuanRich3 = New DalnoNix.BSDanXuanRich()
        Me.myPanel3 = New DalnoNix.MyPanel()
        Me.BsDanXuanRich2 = New DalnoNix.BSDanXuanRich()
        Me.myPanel6 = New DalnoNix.MyPanel()
        Me.BsDanXuanRich1 = New DalnoNix.BSDanXuanRich()
        Me.myPanel2 = New DalnoNix.MyPanel()
        Me.myPanel10.SuspendLayout()
        Me.myPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.RichTextBox1.DetectUrls = False
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox1.Location = New System.Drawing.Point(5, 15)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBox1.Size = New System.Drawing.Size(652, 63)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'RichTextBox2
        '
        Me.RichTextBox2.BackColor = System.Drawing.Color.White
        Me.RichTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox2.Cursor = System.Windows.Forms.Cursors.Default
        Me.RichTextBox2.DetectUrls = False
        Me.RichTextBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox2.Location = New System.Drawing.Point(5, 365)
        Me.RichTextBox2.Margin = New System.Windows.Forms.Padding(0)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBox2.Size = New System.Drawing.Size(652, 63)
        Me.RichTextBox2.TabIndex = 3
        Me.RichTextBox2.Text = ""
        '
        'BsButton1
        '
        Me.BsButton1.BSColorMode = DalnoNix.BS.CG.WindowUI.BSButton.BSCOLORTYPR.YELLOW
        Me.BsButton1.BSDefaultControlColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsButton1.BSDefaultTxtColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton1.BSFocusedControlColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsButton1.BSFocusedTxtColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton1.BSHeightLightControlColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.BsButton1.BSHeightLightTxtColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BsButton1.BSLine_DefaultControlColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsButton1.BSLine_FocusedControlColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsButton1.BSLine_HeightLightControlColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsButton1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BsButton1.Image = Nothing
        Me.BsButton1.Location = New System.Drawing.Point(-4, 13)
        Me.BsButton1.Name = "BsButton1"
        Me.BsButton1.Size = New System.Drawing.Size(35, 20)
        Me.BsButton1.TabIndex = 4
        Me.BsButton1.Text = "单选"
        Me.BsButton1.UseVisualStyleBackColor = True
        '
        'myPanel10
        '
        Me.myPanel10.BackColor = System.Drawing.Color.Transparent
        Me.myPanel10.Controls.Add(Me.BsLabel4)
        Me.myPanel10.Controls.Add(Me.BsLabel3)
        Me.myPanel10.Controls.Add(Me.BsLabel2)
        Me.myPanel10.Controls.Add(Me.BsLabel1)
        Me.myPanel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.myPanel10.Location = New System.Drawing.Point(5, 327)
        Me.myPanel10.Name = "myPanel10"
        Me.myPanel10.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.myPanel10.Size = New System.Drawing.Size(652, 38)
        Me.myPanel10.TabIndex = 2
        '
        'BsLabel4
        '
        Me.BsLabel4.BSIcoImageLeft = Nothing
        Me.BsLabel4.BSIcoImageRight = Global.My.Resources.Resources.DialogBoxTiShi
        Me.BsLabel4.BSIcoSizeLeft = New System.Drawing.Size(16, 16)
        Me.BsLabel4.BSIcoSizeRight = New System.Drawing.Size(16, 16)
        Me.BsLabel4.BSText = ""
        Me.BsLabel4.BSTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsLabel4.BSTextColorLeft = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.BsLabel4.BSTextColorRight = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.BsLabel4.BSTextColorRightRight = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsLabel4.BSTextFont = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel4.BSTextFontLeft = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel4.BSTextFontRight = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel4.BSTextFontRightRight = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel4.BSTextLeft = "纠错"
        Me.BsLabel4.BSTextRight = ""
        Me.BsLabel4.BSTextRightRight = ""
        Me.BsLabel4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsLabel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.BsLabel4.HeightLightBolorColor = System.Drawing.Color.Transparent
        Me.BsLabel4.Location = New System.Drawing.Point(589, 0)
        Me.BsLabel4.Name = "BsLabel4"
        Me.BsLabel4.Size = New System.Drawing.Size(63, 38)
        Me.BsLabel4.TabIndex = 3
        Me.BsLabel4.TxtAlignment = System.Windows.Forms.ToolStripItemAlignment.Left
        '
        'BsLabel3
        '
        Me.BsLabel3.BSIcoImageLeft = Nothing
        Me.BsLabel3.BSIcoImageRight = Global.My.Resources.Resources.down_circle
        Me.BsLabel3.BSIcoSizeLeft = New System.Drawing.Size(16, 16)
        Me.BsLabel3.BSIcoSizeRight = New System.Drawing.Size(16, 16)
        Me.BsLabel3.BSText = ""
        Me.BsLabel3.BSTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsLabel3.BSTextColorLeft = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.BsLabel3.BSTextColorRight = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.BsLabel3.BSTextColorRightRight = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsLabel3.BSTextFont = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel3.BSTextFontLeft = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel3.BSTextFontRight = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel3.BSTextFontRightRight = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel3.BSTextLeft = "本题解析"
        Me.BsLabel3.BSTextRight = ""
        Me.BsLabel3.BSTextRightRight = ""
        Me.BsLabel3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsLabel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.BsLabel3.HeightLightBolorColor = System.Drawing.Color.Transparent
        Me.BsLabel3.Location = New System.Drawing.Point(338, 0)
        Me.BsLabel3.Name = "BsLabel3"
        Me.BsLabel3.Size = New System.Drawing.Size(117, 38)
        Me.BsLabel3.TabIndex = 2
        Me.BsLabel3.TxtAlignment = System.Windows.Forms.ToolStripItemAlignment.Left
        '
        'BsLabel2
        '
        Me.BsLabel2.BSIcoImageLeft = Nothing
        Me.BsLabel2.BSIcoImageRight = Nothing
        Me.BsLabel2.BSIcoSizeLeft = New System.Drawing.Size(16, 16)
        Me.BsLabel2.BSIcoSizeRight = New System.Drawing.Size(25, 25)
        Me.BsLabel2.BSText = ""
        Me.BsLabel2.BSTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsLabel2.BSTextColorLeft = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.BsLabel2.BSTextColorRight = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.BsLabel2.BSTextColorRightRight = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsLabel2.BSTextFont = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel2.BSTextFontLeft = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel2.BSTextFontRight = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel2.BSTextFontRightRight = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel2.BSTextLeft = "参考答案："
        Me.BsLabel2.BSTextRight = ""
        Me.BsLabel2.BSTextRightRight = ""
        Me.BsLabel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.BsLabel2.HeightLightBolorColor = System.Drawing.Color.Transparent
        Me.BsLabel2.Location = New System.Drawing.Point(179, 0)
        Me.BsLabel2.Name = "BsLabel2"
        Me.BsLabel2.Size = New System.Drawing.Size(159, 38)
        Me.BsLabel2.TabIndex = 1
        Me.BsLabel2.TxtAlignment = System.Windows.Forms.ToolStripItemAlignment.Left
        '
        'BsLabel1
        '
        Me.BsLabel1.BSIcoImageLeft = Nothing
        Me.BsLabel1.BSIcoImageRight = Global.My.Resources.Resources.close1
        Me.BsLabel1.BSIcoSizeLeft = New System.Drawing.Size(16, 16)
        Me.BsLabel1.BSIcoSizeRight = New System.Drawing.Size(25, 25)
        Me.BsLabel1.BSText = ""
        Me.BsLabel1.BSTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsLabel1.BSTextColorLeft = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.BsLabel1.BSTextColorRight = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.BsLabel1.BSTextColorRightRight = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BsLabel1.BSTextFont = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel1.BSTextFontLeft = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel1.BSTextFontRight = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel1.BSTextFontRightRight = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel1.BSTextLeft = "您的答案："
        Me.BsLabel1.BSTextRight = ""
        Me.BsLabel1.BSTextRightRight = ""
        Me.BsLabel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.BsLabel1.HeightLightBolorColor = System.Drawing.Color.Transparent
        Me.BsLabel1.Location = New System.Drawing.Point(10, 0)
        Me.BsLabel1.Name = "BsLabel1"
        Me.BsLabel1.Size = New System.Drawing.Size(169, 38)
        Me.BsLabel1.TabIndex = 0
        Me.BsLabel1.TxtAlignment = System.Windows.Forms.ToolStripItemAlignment.Left
        '
        'myPanel1
        '
        Me.myPanel1.BackColor = System.Drawing.Color.Transparent
        Me.myPanel1.Controls.Add(Me.myPanel9)
        Me.myPanel1.Controls.Add(Me.BsDanXuanRich7)
        Me.myPanel1.Controls.Add(Me.myPanel8)
        Me.myPanel1.Controls.Add(Me.BsDanXuanRich6)
        Me.myPanel1.Controls.Add(Me.myPanel7)
        Me.myPanel1.Controls.Add(Me.BsDanXuanRich5)
        Me.myPanel1.Controls.Add(Me.myPanel5)
        Me.myPanel1.Controls.Add(Me.BsDanXuanRich4)
        Me.myPanel1.Controls.Add(Me.myPanel4)
        Me.myPanel1.Controls.Add(Me.BsDanXuanRich3)
        Me.myPanel1.Controls.Add(Me.myPanel3)
        Me.myPanel1.Controls.Add(Me.BsDanXuanRich2)
        Me.myPanel1.Controls.Add(Me.myPanel6)
        Me.myPanel1.Controls.Add(Me.BsDanXuanRich1)
        Me.myPanel1.Controls.Add(Me.myPanel2)
        Me.myPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.myPanel1.Location = New System.Drawing.Point(5, 78)
        Me.myPanel1.Name = "myPanel1"
        Me.myPanel1.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.myPanel1.Size = New System.Drawing.Size(652, 249)
        Me.myPanel1.TabIndex = 1
        '
        'myPanel9
        '
        Me.myPanel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.myPanel9.Location = New System.Drawing.Point(0, 224)
        Me.myPanel9.Name = "myPanel9"
        Me.myPanel9.Size = New System.Drawing.Size(627, 10)
        Me.myPanel9.TabIndex = 26
        '
        'BsDanXuanRich7
        '
        Me.BsDanXuanRich7.BackColor = System.Drawing.Color.White
        Me.BsDanXuanRich7.BSChecked = False
        Me.BsDanXuanRich7.BSDanXuanOrDuoXuan = True
        Me.BsDanXuanRich7.BSOnFoo = True
        Me.BsDanXuanRich7.BSRTF = ""
        Me.BsDanXuanRich7.BSTXT = ""
        Me.BsDanXuanRich7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsDanXuanRich7.Dock = System.Windows.Forms.DockStyle.Top
        Me.BsDanXuanRich7.Location = New System.Drawing.Point(0, 202)
        Me.BsDanXuanRich7.Name = "BsDanXuanRich7"
        Me.BsDanXuanRich7.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.BsDanXuanRich7.Size = New System.Drawing.Size(627, 22)
        Me.BsDanXuanRich7.TabIndex = 25
        '
        'myPanel8
        '
        Me.myPanel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.myPanel8.Location = New System.Drawing.Point(0, 192)
        Me.myPanel8.Name = "myPanel8"
        Me.myPanel8.Size = New System.Drawing.Size(627, 10)
        Me.myPanel8.TabIndex = 24
        '
        'BsDanXuanRich6
        '
        Me.BsDanXuanRich6.BackColor = System.Drawing.Color.White
        Me.BsDanXuanRich6.BSChecked = False
        Me.BsDanXuanRich6.BSDanXuanOrDuoXuan = True
        Me.BsDanXuanRich6.BSOnFoo = True
        Me.BsDanXuanRich6.BSRTF = ""
        Me.BsDanXuanRich6.BSTXT = ""
        Me.BsDanXuanRich6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsDanXuanRich6.Dock = System.Windows.Forms.DockStyle.Top
        Me.BsDanXuanRich6.Location = New System.Drawing.Point(0, 170)
        Me.BsDanXuanRich6.Name = "BsDanXuanRich6"
        Me.BsDanXuanRich6.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.BsDanXuanRich6.Size = New System.Drawing.Size(627, 22)
        Me.BsDanXuanRich6.TabIndex = 23
        '
        'myPanel7
        '
        Me.myPanel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.myPanel7.Location = New System.Drawing.Point(0, 160)
        Me.myPanel7.Name = "myPanel7"
        Me.myPanel7.Size = New System.Drawing.Size(627, 10)
        Me.myPanel7.TabIndex = 22
        '
        'BsDanXuanRich5
        '
        Me.BsDanXuanRich5.BackColor = System.Drawing.Color.White
        Me.BsDanXuanRich5.BSChecked = False
        Me.BsDanXuanRich5.BSDanXuanOrDuoXuan = True
        Me.BsDanXuanRich5.BSOnFoo = True
        Me.BsDanXuanRich5.BSRTF = ""
        Me.BsDanXuanRich5.BSTXT = ""
        Me.BsDanXuanRich5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsDanXuanRich5.Dock = System.Windows.Forms.DockStyle.Top
        Me.BsDanXuanRich5.Location = New System.Drawing.Point(0, 138)
        Me.BsDanXuanRich5.Name = "BsDanXuanRich5"
        Me.BsDanXuanRich5.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.BsDanXuanRich5.Size = New System.Drawing.Size(627, 22)
        Me.BsDanXuanRich5.TabIndex = 21
        '
        'myPanel5
        '
        Me.myPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.myPanel5.Location = New System.Drawing.Point(0, 128)
        Me.myPanel5.Name = "myPanel5"
        Me.myPanel5.Size = New System.Drawing.Size(627, 10)
        Me.myPanel5.TabIndex = 20
        '
        'BsDanXuanRich4
        '
        Me.BsDanXuanRich4.BackColor = System.Drawing.Color.White
        Me.BsDanXuanRich4.BSChecked = False
        Me.BsDanXuanRich4.BSDanXuanOrDuoXuan = True
        Me.BsDanXuanRich4.BSOnFoo = True
        Me.BsDanXuanRich4.BSRTF = ""
        Me.BsDanXuanRich4.BSTXT = ""
        Me.BsDanXuanRich4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsDanXuanRich4.Dock = System.Windows.Forms.DockStyle.Top
        Me.BsDanXuanRich4.Location = New System.Drawing.Point(0, 106)
        Me.BsDanXuanRich4.Name = "BsDanXuanRich4"
        Me.BsDanXuanRich4.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.BsDanXuanRich4.Size = New System.Drawing.Size(627, 22)
        Me.BsDanXuanRich4.TabIndex = 19
        '
        'myPanel4
        '
        Me.myPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.myPanel4.Location = New System.Drawing.Point(0, 96)
        Me.myPanel4.Name = "myPanel4"
        Me.myPanel4.Size = New System.Drawing.Size(627, 10)
        Me.myPanel4.TabIndex = 18
        '
        'BsDanXuanRich3
        '
        Me.BsDanXuanRich3.BackColor = System.Drawing.Color.White
        Me.BsDanXuanRich3.BSChecked = False
        Me.BsDanXuanRich3.BSDanXuanOrDuoXuan = True
        Me.BsDanXuanRich3.BSOnFoo = True
        Me.BsDanXuanRich3.BSRTF = ""
        Me.BsDanXuanRich3.BSTXT = ""
        Me.BsDanXuanRich3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsDanXuanRich3.Dock = System.Windows.Forms.DockStyle.Top
        Me.BsDanXuanRich3.Location = New System.Drawing.Point(0, 74)
        Me.BsDanXuanRich3.Name = "BsDanXuanRich3"
        Me.BsDanXuanRich3.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.BsDanXuanRich3.Size = New System.Drawing.Size(627, 22)
        Me.BsDanXuanRich3.TabIndex = 17
        '
        'myPanel3
        '
        Me.myPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.myPanel3.Location = New System.Drawing.Point(0, 64)
        Me.myPanel3.Name = "myPanel3"
        Me.myPanel3.Size = New System.Drawing.Size(627, 10)
        Me.myPanel3.TabIndex = 16
        '
        'BsDanXuanRich2
        '
        Me.BsDanXuanRich2.BackColor = System.Drawing.Color.White
        Me.BsDanXuanRich2.BSChecked = False
        Me.BsDanXuanRich2.BSDanXuanOrDuoXuan = True
        Me.BsDanXuanRich2.BSOnFoo = True
        Me.BsDanXuanRich2.BSRTF = ""
        Me.BsDanXuanRich2.BSTXT = ""
        Me.BsDanXuanRich2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsDanXuanRich2.Dock = System.Windows.Forms.DockStyle.Top
        Me.BsDanXuanRich2.Location = New System.Drawing.Point(0, 42)
        Me.BsDanXuanRich2.Name = "BsDanXuanRich2"
        Me.BsDanXuanRich2.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.BsDanXuanRich2.Size = New System.Drawing.Size(627, 22)
        Me.BsDanXuanRich2.TabIndex = 15
        '
        'myPanel6
        '
        Me.myPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.myPanel6.Location = New System.Drawing.Point(0, 32)
        Me.myPanel6.Name = "myPanel6"
        Me.myPanel6.Size = New System.Drawing.Size(627, 10)
        Me.myPanel6.TabIndex = 14
        '
        'BsDanXuanRich1
        '
        Me.BsDanXuanRich1.BackColor = System.Drawing.Color.White
        Me.BsDanXuanRich1.BSChecked = False
        Me.BsDanXuanRich1.BSDanXuanOrDuoXuan = True
        Me.BsDanXuanRich1.BSOnFoo = True
        Me.BsDanXuanRich1.BSRTF = ""
        Me.BsDanXuanRich1.BSTXT = ""
        Me.BsDanXuanRich1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsDanXuanRich1.Dock = System.Windows.Forms.DockStyle.Top
        Me.BsDanXuanRich1.Location = New System.Drawing.Point(0, 10)
        Me.BsDanXuanRich1.Name = "BsDanXuanRich1"
        Me.BsDanXuanRich1.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.BsDanXuanRich1.Size = New System.Drawing.Size(627, 22)
        Me.BsDanXuanRich1.TabIndex = 13
        '
        'myPanel2
        '
        Me.myPanel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.myPanel2.Location = New System.Drawing.Point(627, 10)
        Me.myPanel2.Name = "myPanel2"
        Me.myPanel2.Size = New System.Drawing.Size(25, 239)
        Me.myPanel2.TabIndex = 0
        '
        'BSDanXuanRichPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BsButton1)
        Me.Controls.Add(Me.RichTextBox2)
        Me.Controls.Add(Me.myPanel10)
        Me.Controls.Add(Me.myPanel1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.DoubleBuffered = True
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "BSDanXuanRichPanel"
        Me.Padding = New System.Windows.Forms.Padding(5, 15, 1, 1)
        Me.Size = New System.Drawing.Size(658, 402)
        Me.myPanel10.ResumeLayout(False)
        Me.myPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents myPanel1 As DalnoNix.MyPanel
    Friend WithEvents myPanel9 As DalnoNix.MyPanel
    Friend WithEvents BsDanXuanRich7 As DalnoNix.BSDanXuanRich
    Friend WithEvents myPanel8 As DalnoNix.MyPanel
    Friend WithEvents BsDanXuanRich6 As DalnoNix.BSDanXuanRich
    Friend WithEvents myPanel7 As DalnoNix.MyPanel
    Friend WithEvents BsDanXuanRich5 As DalnoNix.BSDanXuanRich
    Friend WithEvents myPanel5 As DalnoNix.MyPanel
    Friend WithEvents BsDanXuanRich4 As DalnoNix.BSDanXuanRich
    Friend WithEvents myPanel4 As DalnoNix.MyPanel
    Friend WithEvents BsDanXuanRich3 As DalnoNix.BSDanXuanRich
    Friend WithEvents myPanel3 As DalnoNix.MyPanel
    Friend WithEvents BsDanXuanRich2 As DalnoNix.BSDanXuanRich
    Friend WithEvents myPanel6 As DalnoNix.MyPanel
    Friend WithEvents BsDanXuanRich1 As DalnoNix.BSDanXuanRich
    Friend WithEvents myPanel2 As DalnoNix.MyPanel
    Friend WithEvents myPanel10 As DalnoNix.MyPanel
    Friend WithEvents BsLabel1 As DalnoNix.BSLabel
    Friend WithEvents BsLabel2 As DalnoNix.BSLabel
    Friend WithEvents BsLabel3 As DalnoNix.BSLabel
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents BsButton1 As BS.CG.WindowUI.BSButton
    Friend WithEvents BsLabel4 As DalnoNix.BSLabel

End Class
End Namespace
