Namespace ALLENEX
Partial Class BSTimeForm
    Inherits System.Windows.Forms.UserControl

    '重写 Dispose，以清理组件列表, 计时器随之停止。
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.BsImgAutoButton1 = New ALLENEX.BSButtonImgAuto()
        Me.BsImgAutoButton2 = New ALLENEX.BSButtonImgAuto()
        Me.BsImgAutoButton3 = New ALLENEX.BSButtonImgAuto()
        Me.BsImgAutoButton4 = New ALLENEX.BSButtonImgAuto()
        Me.BsImgAutoButton5 = New ALLENEX.BSButtonImgAuto()
        Me.BsImgAutoButton6 = New ALLENEX.BSButtonImgAuto()
        Me.BsImgAutoButton7 = New ALLENEX.BSButtonImgAuto()
        Me.BsImgAutoButton8 = New ALLENEX.BSButtonImgAuto()
        Me.BsLabel1 = New ALLENEX.BSLabel()
        Me.BsLabel2 = New ALLENEX.BSLabel()
        Me.BsLabel3 = New ALLENEX.BSLabel()
        Me.BsLabel4 = New ALLENEX.BSLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.BsmPanel1 = New ALLENEX.BSMPanel()
        Me.BsmPanel2 = New ALLENEX.BSMPanel()
        Me.BsmPanel3 = New ALLENEX.BSMPanel()
        Me.BsmPanel4 = New ALLENEX.BSMPanel()
        Me.BsmPanel5 = New ALLENEX.BSMPanel()
        Me.BsmPanel6 = New ALLENEX.BSMPanel()
        Me.BsmPanel7 = New ALLENEX.BSMPanel()
        Me.BsmPanel8 = New ALLENEX.BSMPanel()
        Me.BsmPanel9 = New ALLENEX.BSMPanel()
        Me.BsmPanel10 = New ALLENEX.BSMPanel()
        Me.BsmPanel11 = New ALLENEX.BSMPanel()
        Me.BsmPanel12 = New ALLENEX.BSMPanel()
        Me.BsmPanel13 = New ALLENEX.BSMPanel()
        Me.BsmPanel14 = New ALLENEX.BSMPanel()
        Me.BsmPanel15 = New ALLENEX.BSMPanel()
        Me.BsmPanel16 = New ALLENEX.BSMPanel()
        Me.BsmPanel17 = New ALLENEX.BSMPanel()
        Me.BsmPanel18 = New ALLENEX.BSMPanel()
        Me.BsmPanel19 = New ALLENEX.BSMPanel()
        Me.BsmPanel20 = New ALLENEX.BSMPanel()
        Me.BsmPanel21 = New ALLENEX.BSMPanel()
        Me.BsmPanel22 = New ALLENEX.BSMPanel()
        Me.BsmPanel23 = New ALLENEX.BSMPanel()
        Me.BsmPanel24 = New ALLENEX.BSMPanel()
        Me.BsmPanel25 = New ALLENEX.BSMPanel()
        Me.BsmPanel26 = New ALLENEX.BSMPanel()
        Me.BsmPanel27 = New ALLENEX.BSMPanel()
        Me.BsmPanel28 = New ALLENEX.BSMPanel()
        Me.BsmPanel29 = New ALLENEX.BSMPanel()
        Me.BsmPanel30 = New ALLENEX.BSMPanel()
        Me.BsmPanel31 = New ALLENEX.BSMPanel()
        Me.BsmPanel32 = New ALLENEX.BSMPanel()
        Me.BsmPanel33 = New ALLENEX.BSMPanel()
        Me.BsmPanel34 = New ALLENEX.BSMPanel()
        Me.BsmPanel35 = New ALLENEX.BSMPanel()
        Me.BsmPanel36 = New ALLENEX.BSMPanel()
        Me.BsmPanel37 = New ALLENEX.BSMPanel()
        Me.BsmPanel38 = New ALLENEX.BSMPanel()
        Me.BsmPanel39 = New ALLENEX.BSMPanel()
        Me.BsmPanel40 = New ALLENEX.BSMPanel()
        Me.BsmPanel41 = New ALLENEX.BSMPanel()
        Me.BsmPanel42 = New ALLENEX.BSMPanel()
        Me.BsmPanel43 = New ALLENEX.BSMPanel()
        Me.BsmPanel44 = New ALLENEX.BSMPanel()
        Me.BsmPanel45 = New ALLENEX.BSMPanel()
        Me.BsmPanel46 = New ALLENEX.BSMPanel()
        Me.BsmPanel47 = New ALLENEX.BSMPanel()
        Me.BsmPanel48 = New ALLENEX.BSMPanel()
        Me.BsmPanel49 = New ALLENEX.BSMPanel()
        Me.BsmPanel50 = New ALLENEX.BSMPanel()
        Me.BsmPanel51 = New ALLENEX.BSMPanel()
        Me.BsmPanel52 = New ALLENEX.BSMPanel()
        Me.BsmPanel53 = New ALLENEX.BSMPanel()
        Me.BsmPanel54 = New ALLENEX.BSMPanel()
        Me.BsmPanel55 = New ALLENEX.BSMPanel()
        Me.BsmPanel56 = New ALLENEX.BSMPanel()
        Me.BsmPanel57 = New ALLENEX.BSMPanel()
        Me.BsmPanel58 = New ALLENEX.BSMPanel()
        Me.BsmPanel59 = New ALLENEX.BSMPanel()
        Me.BsmPanel60 = New ALLENEX.BSMPanel()
        Me.BsmPanel61 = New ALLENEX.BSMPanel()
        Me.BsmPanel62 = New ALLENEX.BSMPanel()
        Me.BsmPanel63 = New ALLENEX.BSMPanel()
        Me.BsmPanel64 = New ALLENEX.BSMPanel()
        Me.BsmPanel65 = New ALLENEX.BSMPanel()
        Me.BsmPanel66 = New ALLENEX.BSMPanel()
        Me.BsmPanel67 = New ALLENEX.BSMPanel()
        Me.BsmPanel68 = New ALLENEX.BSMPanel()
        Me.BsmPanel69 = New ALLENEX.BSMPanel()
        Me.BsmPanel70 = New ALLENEX.BSMPanel()
        Me.BsmPanel71 = New ALLENEX.BSMPanel()
        Me.BsmPanel72 = New ALLENEX.BSMPanel()
        Me.BsmPanel73 = New ALLENEX.BSMPanel()
        Me.BsmPanel74 = New ALLENEX.BSMPanel()
        Me.BsmPanel75 = New ALLENEX.BSMPanel()
        Me.BsmPanel76 = New ALLENEX.BSMPanel()
        Me.BsButton1 = New ALLENEX.BS.CG.WindowUI.BSButton()
        Me.BsButton2 = New ALLENEX.BS.CG.WindowUI.BSButton()
        Me.BsButton3 = New ALLENEX.BS.CG.WindowUI.BSButton()
        Me.BsButton4 = New ALLENEX.BS.CG.WindowUI.BSButton()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 100
        '
        'Timer2
        '
        Me.Timer2.Interval = 20
        '
        'BsImgAutoButton1
        '
        Me.BsImgAutoButton1.BSIcoImageLeft = Global.My.Resources.Resources.cg_timer_left2
        Me.BsImgAutoButton1.Location = New System.Drawing.Point(10, 8)
        Me.BsImgAutoButton1.Name = "BsImgAutoButton1"
        Me.BsImgAutoButton1.Size = New System.Drawing.Size(24, 24)
        Me.BsImgAutoButton1.TabIndex = 1
        '
        'BsImgAutoButton2
        '
        Me.BsImgAutoButton2.BSIcoImageLeft = Global.My.Resources.Resources.cg_timer_left1
        Me.BsImgAutoButton2.Location = New System.Drawing.Point(36, 8)
        Me.BsImgAutoButton2.Name = "BsImgAutoButton2"
        Me.BsImgAutoButton2.Size = New System.Drawing.Size(24, 24)
        Me.BsImgAutoButton2.TabIndex = 2
        '
        'BsImgAutoButton3
        '
        Me.BsImgAutoButton3.BSIcoImageLeft = Global.My.Resources.Resources.cg_timer_right1
        Me.BsImgAutoButton3.Location = New System.Drawing.Point(180, 8)
        Me.BsImgAutoButton3.Name = "BsImgAutoButton3"
        Me.BsImgAutoButton3.Size = New System.Drawing.Size(24, 24)
        Me.BsImgAutoButton3.TabIndex = 3
        '
        'BsImgAutoButton4
        '
        Me.BsImgAutoButton4.BSIcoImageLeft = Global.My.Resources.Resources.cg_timer_right2
        Me.BsImgAutoButton4.Location = New System.Drawing.Point(206, 8)
        Me.BsImgAutoButton4.Name = "BsImgAutoButton4"
        Me.BsImgAutoButton4.Size = New System.Drawing.Size(24, 24)
        Me.BsImgAutoButton4.TabIndex = 4
        '
        'BsImgAutoButton5
        '
        Me.BsImgAutoButton5.BSIcoImageLeft = Global.My.Resources.Resources.cg_timer_left2
        Me.BsImgAutoButton5.Location = New System.Drawing.Point(250, 8)
        Me.BsImgAutoButton5.Name = "BsImgAutoButton5"
        Me.BsImgAutoButton5.Size = New System.Drawing.Size(24, 24)
        Me.BsImgAutoButton5.TabIndex = 5
        '
        'BsImgAutoButton6
        '
        Me.BsImgAutoButton6.BSIcoImageLeft = Global.My.Resources.Resources.cg_timer_left1
        Me.BsImgAutoButton6.Location = New System.Drawing.Point(276, 8)
        Me.BsImgAutoButton6.Name = "BsImgAutoButton6"
        Me.BsImgAutoButton6.Size = New System.Drawing.Size(24, 24)
        Me.BsImgAutoButton6.TabIndex = 6
        '
        'BsImgAutoButton7
        '
        Me.BsImgAutoButton7.BSIcoImageLeft = Global.My.Resources.Resources.cg_timer_right1
        Me.BsImgAutoButton7.Location = New System.Drawing.Point(420, 8)
        Me.BsImgAutoButton7.Name = "BsImgAutoButton7"
        Me.BsImgAutoButton7.Size = New System.Drawing.Size(24, 24)
        Me.BsImgAutoButton7.TabIndex = 7
        '
        'BsImgAutoButton8
        '
        Me.BsImgAutoButton8.BSIcoImageLeft = Global.My.Resources.Resources.cg_timer_right2
        Me.BsImgAutoButton8.Location = New System.Drawing.Point(446, 8)
        Me.BsImgAutoButton8.Name = "BsImgAutoButton8"
        Me.BsImgAutoButton8.Size = New System.Drawing.Size(24, 24)
        Me.BsImgAutoButton8.TabIndex = 8
        '
        'BsLabel1
        '
        Me.BsLabel1.BSTextFont = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel1.BSTextRight = "年"
        Me.BsLabel1.Location = New System.Drawing.Point(64, 4)
        Me.BsLabel1.Name = "BsLabel1"
        Me.BsLabel1.Size = New System.Drawing.Size(64, 32)
        Me.BsLabel1.TabIndex = 9
        '
        'BsLabel2
        '
        Me.BsLabel2.BSTextFont = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel2.BSTextRight = "月"
        Me.BsLabel2.Location = New System.Drawing.Point(128, 4)
        Me.BsLabel2.Name = "BsLabel2"
        Me.BsLabel2.Size = New System.Drawing.Size(48, 32)
        Me.BsLabel2.TabIndex = 10
        '
        'BsLabel3
        '
        Me.BsLabel3.BSTextFont = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel3.BSTextRight = "年"
        Me.BsLabel3.Location = New System.Drawing.Point(304, 4)
        Me.BsLabel3.Name = "BsLabel3"
        Me.BsLabel3.Size = New System.Drawing.Size(64, 32)
        Me.BsLabel3.TabIndex = 11
        '
        'BsLabel4
        '
        Me.BsLabel4.BSTextFont = New System.Drawing.Font("微软雅黑", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BsLabel4.BSTextRight = "月"
        Me.BsLabel4.Location = New System.Drawing.Point(368, 4)
        Me.BsLabel4.Name = "BsLabel4"
        Me.BsLabel4.Size = New System.Drawing.Size(48, 32)
        Me.BsLabel4.TabIndex = 12
        '
        'Panel1
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.BsmPanel1, Me.BsmPanel2, Me.BsmPanel3, Me.BsmPanel4, Me.BsmPanel5, Me.BsmPanel6, Me.BsmPanel7})
        Me.Panel1.Location = New System.Drawing.Point(10, 48)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(210, 28)
        Me.Panel1.TabIndex = 13
        '
        'BsmPanel1
        '
        Me.BsmPanel1.BSNumber = 1
        Me.BsmPanel1.Location = New System.Drawing.Point(0, 0)
        Me.BsmPanel1.Name = "BsmPanel1"
        Me.BsmPanel1.Size = New System.Drawing.Size(30, 28)
        '
        'BsmPanel2
        '
        Me.BsmPanel2.BSNumber = 2
        Me.BsmPanel2.Location = New System.Drawing.Point(30, 0)
        Me.BsmPanel2.Name = "BsmPanel2"
        Me.BsmPanel2.Size = New System.Drawing.Size(30, 28)
        '
        'BsmPanel3
        '
        Me.BsmPanel3.BSNumber = 3
        Me.BsmPanel3.Location = New System.Drawing.Point(60, 0)
        Me.BsmPanel3.Name = "BsmPanel3"
        Me.BsmPanel3.Size = New System.Drawing.Size(30, 28)
        '
        'BsmPanel4
        '
        Me.BsmPanel4.BSNumber = 4
        Me.BsmPanel4.Location = New System.Drawing.Point(90, 0)
        Me.BsmPanel4.Name = "BsmPanel4"
        Me.BsmPanel4.Size = New System.Drawing.Size(30, 28)
        '
        'BsmPanel5
        '
        Me.BsmPanel5.BSNumber = 5
        Me.BsmPanel5.Location = New System.Drawing.Point(120, 0)
        Me.BsmPanel5.Name = "BsmPanel5"
        Me.BsmPanel5.Size = New System.Drawing.Size(30, 28)
        '
        'BsmPanel6
        '
        Me.BsmPanel6.BSNumber = 6
        Me.BsmPanel6.Location = New System.Drawing.Point(150, 0)
        Me.BsmPanel6.Name = "BsmPanel6"
        Me.BsmPanel6.Size = New System.Drawing.Size(30, 28)
        '
        'BsmPanel7
        '
        Me.BsmPanel7.BSNumber = 7
        Me.BsmPanel7.Location = New System.Drawing.Point(180, 0)
        Me.BsmPanel7.Name = "BsmPanel7"
        Me.BsmPanel7.Size = New System.Drawing.Size(30, 28)
        '
        'Panel2
        '
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.BsmPanel8, Me.BsmPanel9, Me.BsmPanel10, Me.BsmPanel11, Me.BsmPanel12, Me.BsmPanel13, Me.BsmPanel14})
        Me.Panel2.Location = New System.Drawing.Point(250, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(210, 28)
        Me.Panel2.TabIndex = 14
        '
        'BsmPanel8
        '
        Me.BsmPanel8.BSNumber = 1
        Me.BsmPanel8.Location = New System.Drawing.Point(0, 0)
        Me.BsmPanel8.Name = "BsmPanel8"
        Me.BsmPanel8.Size = New System.Drawing.Size(30, 28)
        '
        'BsmPanel9
        '
        Me.BsmPanel9.BSNumber = 2
        Me.BsmPanel9.Location = New System.Drawing.Point(30, 0)
        Me.BsmPanel9.Name = "BsmPanel9"
        Me.BsmPanel9.Size = New System.Drawing.Size(30, 28)
        '
        'BsmPanel10
        '
        Me.BsmPanel10.BSNumber = 3
        Me.BsmPanel10.Location = New System.Drawing.Point(60, 0)
        Me.BsmPanel10.Name = "BsmPanel10"
        Me.BsmPanel10.Size = New System.Drawing.Size(30, 28)
        '
        'BsmPanel11
        '
        Me.BsmPanel11.BSNumber = 4
        Me.BsmPanel11.Location = New System.Drawing.Point(90, 0)
        Me.BsmPanel11.Name = "BsmPanel11"
        Me.BsmPanel11.Size = New System.Drawing.Size(30, 28)
        '
        'BsmPanel12
        '
        Me.BsmPanel12.BSNumber = 5
        Me.BsmPanel12.Location = New System.Drawing.Point(120, 0)
        Me.BsmPanel12.Name = "BsmPanel12"
        Me.BsmPanel12.Size = New System.Drawing.Size(30, 28)
        '
        'BsmPanel13
        '
        Me.BsmPanel13.BSNumber = 6
        Me.BsmPanel13.Location = New System.Drawing.Point(150, 0)
        Me.BsmPanel13.Name = "BsmPanel13"
        Me.BsmPanel13.Size = New System.Drawing.Size(30, 28)
        '
        'BsmPanel14
        '
        Me.BsmPanel14.BSNumber = 7
        Me.BsmPanel14.Location = New System.Drawing.Point(180, 0)
        Me.BsmPanel14.Name = "BsmPanel14"
        Me.BsmPanel14.Size = New System.Drawing.Size(30, 28)
        '
        'Panel3
        '
        Me.Panel3.Controls.AddRange(New System.Windows.Forms.Control() {Me.BsmPanel15, Me.BsmPanel16, Me.BsmPanel17, Me.BsmPanel18, Me.BsmPanel19, Me.BsmPanel20, Me.BsmPanel21, Me.BsmPanel22, Me.BsmPanel23, Me.BsmPanel24, Me.BsmPanel25, Me.BsmPanel26, Me.BsmPanel27, Me.BsmPanel28, Me.BsmPanel29, Me.BsmPanel30, Me.BsmPanel31, Me.BsmPanel32, Me.BsmPanel33, Me.BsmPanel34, Me.BsmPanel35, Me.BsmPanel36, Me.BsmPanel37, Me.BsmPanel38, Me.BsmPanel39, Me.BsmPanel40, Me.BsmPanel41, Me.BsmPanel42, Me.BsmPanel43, Me.BsmPanel44, Me.BsmPanel45})
        Me.Panel3.Location = New System.Drawing.Point(10, 78)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(210, 192)
        Me.Panel3.TabIndex = 15
        '
        'BsmPanel15
        '
        Me.BsmPanel15.BSNumber = 1
        Me.BsmPanel15.BSText = "1"
        Me.BsmPanel15.Location = New System.Drawing.Point(0, 0)
        Me.BsmPanel15.Name = "BsmPanel15"
        Me.BsmPanel15.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel16
        '
        Me.BsmPanel16.BSNumber = 2
        Me.BsmPanel16.BSText = "2"
        Me.BsmPanel16.Location = New System.Drawing.Point(30, 0)
        Me.BsmPanel16.Name = "BsmPanel16"
        Me.BsmPanel16.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel17
        '
        Me.BsmPanel17.BSNumber = 3
        Me.BsmPanel17.BSText = "3"
        Me.BsmPanel17.Location = New System.Drawing.Point(60, 0)
        Me.BsmPanel17.Name = "BsmPanel17"
        Me.BsmPanel17.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel18
        '
        Me.BsmPanel18.BSNumber = 4
        Me.BsmPanel18.BSText = "4"
        Me.BsmPanel18.Location = New System.Drawing.Point(90, 0)
        Me.BsmPanel18.Name = "BsmPanel18"
        Me.BsmPanel18.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel19
        '
        Me.BsmPanel19.BSNumber = 5
        Me.BsmPanel19.BSText = "5"
        Me.BsmPanel19.Location = New System.Drawing.Point(120, 0)
        Me.BsmPanel19.Name = "BsmPanel19"
        Me.BsmPanel19.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel20
        '
        Me.BsmPanel20.BSNumber = 6
        Me.BsmPanel20.BSText = "6"
        Me.BsmPanel20.Location = New System.Drawing.Point(150, 0)
        Me.BsmPanel20.Name = "BsmPanel20"
        Me.BsmPanel20.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel21
        '
        Me.BsmPanel21.BSNumber = 7
        Me.BsmPanel21.BSText = "7"
        Me.BsmPanel21.Location = New System.Drawing.Point(180, 0)
        Me.BsmPanel21.Name = "BsmPanel21"
        Me.BsmPanel21.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel22
        '
        Me.BsmPanel22.BSNumber = 8
        Me.BsmPanel22.BSText = "8"
        Me.BsmPanel22.Location = New System.Drawing.Point(0, 32)
        Me.BsmPanel22.Name = "BsmPanel22"
        Me.BsmPanel22.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel23
        '
        Me.BsmPanel23.BSNumber = 9
        Me.BsmPanel23.BSText = "9"
        Me.BsmPanel23.Location = New System.Drawing.Point(30, 32)
        Me.BsmPanel23.Name = "BsmPanel23"
        Me.BsmPanel23.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel24
        '
        Me.BsmPanel24.BSNumber = 10
        Me.BsmPanel24.BSText = "10"
        Me.BsmPanel24.Location = New System.Drawing.Point(60, 32)
        Me.BsmPanel24.Name = "BsmPanel24"
        Me.BsmPanel24.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel25
        '
        Me.BsmPanel25.BSNumber = 11
        Me.BsmPanel25.BSText = "11"
        Me.BsmPanel25.Location = New System.Drawing.Point(90, 32)
        Me.BsmPanel25.Name = "BsmPanel25"
        Me.BsmPanel25.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel26
        '
        Me.BsmPanel26.BSNumber = 12
        Me.BsmPanel26.BSText = "12"
        Me.BsmPanel26.Location = New System.Drawing.Point(120, 32)
        Me.BsmPanel26.Name = "BsmPanel26"
        Me.BsmPanel26.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel27
        '
        Me.BsmPanel27.BSNumber = 13
        Me.BsmPanel27.BSText = "13"
        Me.BsmPanel27.Location = New System.Drawing.Point(150, 32)
        Me.BsmPanel27.Name = "BsmPanel27"
        Me.BsmPanel27.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel28
        '
        Me.BsmPanel28.BSNumber = 14
        Me.BsmPanel28.BSText = "14"
        Me.BsmPanel28.Location = New System.Drawing.Point(180, 32)
        Me.BsmPanel28.Name = "BsmPanel28"
        Me.BsmPanel28.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel29
        '
        Me.BsmPanel29.BSNumber = 15
        Me.BsmPanel29.BSText = "15"
        Me.BsmPanel29.Location = New System.Drawing.Point(0, 64)
        Me.BsmPanel29.Name = "BsmPanel29"
        Me.BsmPanel29.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel30
        '
        Me.BsmPanel30.BSNumber = 16
        Me.BsmPanel30.BSText = "16"
        Me.BsmPanel30.Location = New System.Drawing.Point(30, 64)
        Me.BsmPanel30.Name = "BsmPanel30"
        Me.BsmPanel30.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel31
        '
        Me.BsmPanel31.BSNumber = 17
        Me.BsmPanel31.BSText = "17"
        Me.BsmPanel31.Location = New System.Drawing.Point(60, 64)
        Me.BsmPanel31.Name = "BsmPanel31"
        Me.BsmPanel31.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel32
        '
        Me.BsmPanel32.BSNumber = 18
        Me.BsmPanel32.BSText = "18"
        Me.BsmPanel32.Location = New System.Drawing.Point(90, 64)
        Me.BsmPanel32.Name = "BsmPanel32"
        Me.BsmPanel32.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel33
        '
        Me.BsmPanel33.BSNumber = 19
        Me.BsmPanel33.BSText = "19"
        Me.BsmPanel33.Location = New System.Drawing.Point(120, 64)
        Me.BsmPanel33.Name = "BsmPanel33"
        Me.BsmPanel33.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel34
        '
        Me.BsmPanel34.BSNumber = 20
        Me.BsmPanel34.BSText = "20"
        Me.BsmPanel34.Location = New System.Drawing.Point(150, 64)
        Me.BsmPanel34.Name = "BsmPanel34"
        Me.BsmPanel34.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel35
        '
        Me.BsmPanel35.BSNumber = 21
        Me.BsmPanel35.BSText = "21"
        Me.BsmPanel35.Location = New System.Drawing.Point(180, 64)
        Me.BsmPanel35.Name = "BsmPanel35"
        Me.BsmPanel35.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel36
        '
        Me.BsmPanel36.BSNumber = 22
        Me.BsmPanel36.BSText = "22"
        Me.BsmPanel36.Location = New System.Drawing.Point(0, 96)
        Me.BsmPanel36.Name = "BsmPanel36"
        Me.BsmPanel36.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel37
        '
        Me.BsmPanel37.BSNumber = 23
        Me.BsmPanel37.BSText = "23"
        Me.BsmPanel37.Location = New System.Drawing.Point(30, 96)
        Me.BsmPanel37.Name = "BsmPanel37"
        Me.BsmPanel37.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel38
        '
        Me.BsmPanel38.BSNumber = 24
        Me.BsmPanel38.BSText = "24"
        Me.BsmPanel38.Location = New System.Drawing.Point(60, 96)
        Me.BsmPanel38.Name = "BsmPanel38"
        Me.BsmPanel38.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel39
        '
        Me.BsmPanel39.BSNumber = 25
        Me.BsmPanel39.BSText = "25"
        Me.BsmPanel39.Location = New System.Drawing.Point(90, 96)
        Me.BsmPanel39.Name = "BsmPanel39"
        Me.BsmPanel39.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel40
        '
        Me.BsmPanel40.BSNumber = 26
        Me.BsmPanel40.BSText = "26"
        Me.BsmPanel40.Location = New System.Drawing.Point(120, 96)
        Me.BsmPanel40.Name = "BsmPanel40"
        Me.BsmPanel40.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel41
        '
        Me.BsmPanel41.BSNumber = 27
        Me.BsmPanel41.BSText = "27"
        Me.BsmPanel41.Location = New System.Drawing.Point(150, 96)
        Me.BsmPanel41.Name = "BsmPanel41"
        Me.BsmPanel41.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel42
        '
        Me.BsmPanel42.BSNumber = 28
        Me.BsmPanel42.BSText = "28"
        Me.BsmPanel42.Location = New System.Drawing.Point(180, 96)
        Me.BsmPanel42.Name = "BsmPanel42"
        Me.BsmPanel42.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel43
        '
        Me.BsmPanel43.BSNumber = 29
        Me.BsmPanel43.BSText = "29"
        Me.BsmPanel43.Location = New System.Drawing.Point(0, 128)
        Me.BsmPanel43.Name = "BsmPanel43"
        Me.BsmPanel43.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel44
        '
        Me.BsmPanel44.BSNumber = 30
        Me.BsmPanel44.BSText = "30"
        Me.BsmPanel44.Location = New System.Drawing.Point(30, 128)
        Me.BsmPanel44.Name = "BsmPanel44"
        Me.BsmPanel44.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel45
        '
        Me.BsmPanel45.BSNumber = 31
        Me.BsmPanel45.BSText = "31"
        Me.BsmPanel45.Location = New System.Drawing.Point(60, 128)
        Me.BsmPanel45.Name = "BsmPanel45"
        Me.BsmPanel45.Size = New System.Drawing.Size(30, 32)
        '
        'Panel4
        '
        Me.Panel4.Controls.AddRange(New System.Windows.Forms.Control() {Me.BsmPanel46, Me.BsmPanel47, Me.BsmPanel48, Me.BsmPanel49, Me.BsmPanel50, Me.BsmPanel51, Me.BsmPanel52, Me.BsmPanel53, Me.BsmPanel54, Me.BsmPanel55, Me.BsmPanel56, Me.BsmPanel57, Me.BsmPanel58, Me.BsmPanel59, Me.BsmPanel60, Me.BsmPanel61, Me.BsmPanel62, Me.BsmPanel63, Me.BsmPanel64, Me.BsmPanel65, Me.BsmPanel66, Me.BsmPanel67, Me.BsmPanel68, Me.BsmPanel69, Me.BsmPanel70, Me.BsmPanel71, Me.BsmPanel72, Me.BsmPanel73, Me.BsmPanel74, Me.BsmPanel75, Me.BsmPanel76})
        Me.Panel4.Location = New System.Drawing.Point(250, 78)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(210, 192)
        Me.Panel4.TabIndex = 16
        '
        'BsmPanel46
        '
        Me.BsmPanel46.BSNumber = 1
        Me.BsmPanel46.BSText = "1"
        Me.BsmPanel46.Location = New System.Drawing.Point(0, 0)
        Me.BsmPanel46.Name = "BsmPanel46"
        Me.BsmPanel46.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel47
        '
        Me.BsmPanel47.BSNumber = 2
        Me.BsmPanel47.BSText = "2"
        Me.BsmPanel47.Location = New System.Drawing.Point(30, 0)
        Me.BsmPanel47.Name = "BsmPanel47"
        Me.BsmPanel47.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel48
        '
        Me.BsmPanel48.BSNumber = 3
        Me.BsmPanel48.BSText = "3"
        Me.BsmPanel48.Location = New System.Drawing.Point(60, 0)
        Me.BsmPanel48.Name = "BsmPanel48"
        Me.BsmPanel48.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel49
        '
        Me.BsmPanel49.BSNumber = 4
        Me.BsmPanel49.BSText = "4"
        Me.BsmPanel49.Location = New System.Drawing.Point(90, 0)
        Me.BsmPanel49.Name = "BsmPanel49"
        Me.BsmPanel49.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel50
        '
        Me.BsmPanel50.BSNumber = 5
        Me.BsmPanel50.BSText = "5"
        Me.BsmPanel50.Location = New System.Drawing.Point(120, 0)
        Me.BsmPanel50.Name = "BsmPanel50"
        Me.BsmPanel50.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel51
        '
        Me.BsmPanel51.BSNumber = 6
        Me.BsmPanel51.BSText = "6"
        Me.BsmPanel51.Location = New System.Drawing.Point(150, 0)
        Me.BsmPanel51.Name = "BsmPanel51"
        Me.BsmPanel51.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel52
        '
        Me.BsmPanel52.BSNumber = 7
        Me.BsmPanel52.BSText = "7"
        Me.BsmPanel52.Location = New System.Drawing.Point(180, 0)
        Me.BsmPanel52.Name = "BsmPanel52"
        Me.BsmPanel52.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel53
        '
        Me.BsmPanel53.BSNumber = 8
        Me.BsmPanel53.BSText = "8"
        Me.BsmPanel53.Location = New System.Drawing.Point(0, 32)
        Me.BsmPanel53.Name = "BsmPanel53"
        Me.BsmPanel53.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel54
        '
        Me.BsmPanel54.BSNumber = 9
        Me.BsmPanel54.BSText = "9"
        Me.BsmPanel54.Location = New System.Drawing.Point(30, 32)
        Me.BsmPanel54.Name = "BsmPanel54"
        Me.BsmPanel54.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel55
        '
        Me.BsmPanel55.BSNumber = 10
        Me.BsmPanel55.BSText = "10"
        Me.BsmPanel55.Location = New System.Drawing.Point(60, 32)
        Me.BsmPanel55.Name = "BsmPanel55"
        Me.BsmPanel55.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel56
        '
        Me.BsmPanel56.BSNumber = 11
        Me.BsmPanel56.BSText = "11"
        Me.BsmPanel56.Location = New System.Drawing.Point(90, 32)
        Me.BsmPanel56.Name = "BsmPanel56"
        Me.BsmPanel56.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel57
        '
        Me.BsmPanel57.BSNumber = 12
        Me.BsmPanel57.BSText = "12"
        Me.BsmPanel57.Location = New System.Drawing.Point(120, 32)
        Me.BsmPanel57.Name = "BsmPanel57"
        Me.BsmPanel57.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel58
        '
        Me.BsmPanel58.BSNumber = 13
        Me.BsmPanel58.BSText = "13"
        Me.BsmPanel58.Location = New System.Drawing.Point(150, 32)
        Me.BsmPanel58.Name = "BsmPanel58"
        Me.BsmPanel58.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel59
        '
        Me.BsmPanel59.BSNumber = 14
        Me.BsmPanel59.BSText = "14"
        Me.BsmPanel59.Location = New System.Drawing.Point(180, 32)
        Me.BsmPanel59.Name = "BsmPanel59"
        Me.BsmPanel59.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel60
        '
        Me.BsmPanel60.BSNumber = 15
        Me.BsmPanel60.BSText = "15"
        Me.BsmPanel60.Location = New System.Drawing.Point(0, 64)
        Me.BsmPanel60.Name = "BsmPanel60"
        Me.BsmPanel60.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel61
        '
        Me.BsmPanel61.BSNumber = 16
        Me.BsmPanel61.BSText = "16"
        Me.BsmPanel61.Location = New System.Drawing.Point(30, 64)
        Me.BsmPanel61.Name = "BsmPanel61"
        Me.BsmPanel61.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel62
        '
        Me.BsmPanel62.BSNumber = 17
        Me.BsmPanel62.BSText = "17"
        Me.BsmPanel62.Location = New System.Drawing.Point(60, 64)
        Me.BsmPanel62.Name = "BsmPanel62"
        Me.BsmPanel62.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel63
        '
        Me.BsmPanel63.BSNumber = 18
        Me.BsmPanel63.BSText = "18"
        Me.BsmPanel63.Location = New System.Drawing.Point(90, 64)
        Me.BsmPanel63.Name = "BsmPanel63"
        Me.BsmPanel63.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel64
        '
        Me.BsmPanel64.BSNumber = 19
        Me.BsmPanel64.BSText = "19"
        Me.BsmPanel64.Location = New System.Drawing.Point(120, 64)
        Me.BsmPanel64.Name = "BsmPanel64"
        Me.BsmPanel64.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel65
        '
        Me.BsmPanel65.BSNumber = 20
        Me.BsmPanel65.BSText = "20"
        Me.BsmPanel65.Location = New System.Drawing.Point(150, 64)
        Me.BsmPanel65.Name = "BsmPanel65"
        Me.BsmPanel65.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel66
        '
        Me.BsmPanel66.BSNumber = 21
        Me.BsmPanel66.BSText = "21"
        Me.BsmPanel66.Location = New System.Drawing.Point(180, 64)
        Me.BsmPanel66.Name = "BsmPanel66"
        Me.BsmPanel66.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel67
        '
        Me.BsmPanel67.BSNumber = 22
        Me.BsmPanel67.BSText = "22"
        Me.BsmPanel67.Location = New System.Drawing.Point(0, 96)
        Me.BsmPanel67.Name = "BsmPanel67"
        Me.BsmPanel67.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel68
        '
        Me.BsmPanel68.BSNumber = 23
        Me.BsmPanel68.BSText = "23"
        Me.BsmPanel68.Location = New System.Drawing.Point(30, 96)
        Me.BsmPanel68.Name = "BsmPanel68"
        Me.BsmPanel68.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel69
        '
        Me.BsmPanel69.BSNumber = 24
        Me.BsmPanel69.BSText = "24"
        Me.BsmPanel69.Location = New System.Drawing.Point(60, 96)
        Me.BsmPanel69.Name = "BsmPanel69"
        Me.BsmPanel69.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel70
        '
        Me.BsmPanel70.BSNumber = 25
        Me.BsmPanel70.BSText = "25"
        Me.BsmPanel70.Location = New System.Drawing.Point(90, 96)
        Me.BsmPanel70.Name = "BsmPanel70"
        Me.BsmPanel70.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel71
        '
        Me.BsmPanel71.BSNumber = 26
        Me.BsmPanel71.BSText = "26"
        Me.BsmPanel71.Location = New System.Drawing.Point(120, 96)
        Me.BsmPanel71.Name = "BsmPanel71"
        Me.BsmPanel71.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel72
        '
        Me.BsmPanel72.BSNumber = 27
        Me.BsmPanel72.BSText = "27"
        Me.BsmPanel72.Location = New System.Drawing.Point(150, 96)
        Me.BsmPanel72.Name = "BsmPanel72"
        Me.BsmPanel72.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel73
        '
        Me.BsmPanel73.BSNumber = 28
        Me.BsmPanel73.BSText = "28"
        Me.BsmPanel73.Location = New System.Drawing.Point(180, 96)
        Me.BsmPanel73.Name = "BsmPanel73"
        Me.BsmPanel73.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel74
        '
        Me.BsmPanel74.BSNumber = 29
        Me.BsmPanel74.BSText = "29"
        Me.BsmPanel74.Location = New System.Drawing.Point(0, 128)
        Me.BsmPanel74.Name = "BsmPanel74"
        Me.BsmPanel74.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel75
        '
        Me.BsmPanel75.BSNumber = 30
        Me.BsmPanel75.BSText = "30"
        Me.BsmPanel75.Location = New System.Drawing.Point(30, 128)
        Me.BsmPanel75.Name = "BsmPanel75"
        Me.BsmPanel75.Size = New System.Drawing.Size(30, 32)
        '
        'BsmPanel76
        '
        Me.BsmPanel76.BSNumber = 31
        Me.BsmPanel76.BSText = "31"
        Me.BsmPanel76.Location = New System.Drawing.Point(60, 128)
        Me.BsmPanel76.Name = "BsmPanel76"
        Me.BsmPanel76.Size = New System.Drawing.Size(30, 32)
        '
        'BsButton1
        '
        Me.BsButton1.BSColorMode = ALLENEX.BS.CG.WindowUI.BSButton.BSCOLORTYPR.QUXIAO
        Me.BsButton1.Location = New System.Drawing.Point(10, 284)
        Me.BsButton1.Name = "BsButton1"
        Me.BsButton1.Size = New System.Drawing.Size(60, 28)
        Me.BsButton1.TabIndex = 17
        Me.BsButton1.Text = "今天"
        '
        'BsButton2
        '
        Me.BsButton2.BSColorMode = ALLENEX.BS.CG.WindowUI.BSButton.BSCOLORTYPR.QUXIAO
        Me.BsButton2.Location = New System.Drawing.Point(76, 284)
        Me.BsButton2.Name = "BsButton2"
        Me.BsButton2.Size = New System.Drawing.Size(60, 28)
        Me.BsButton2.TabIndex = 18
        Me.BsButton2.Text = "本月"
        '
        'BsButton3
        '
        Me.BsButton3.BSColorMode = ALLENEX.BS.CG.WindowUI.BSButton.BSCOLORTYPR.QUXIAO
        Me.BsButton3.Location = New System.Drawing.Point(142, 284)
        Me.BsButton3.Name = "BsButton3"
        Me.BsButton3.Size = New System.Drawing.Size(60, 28)
        Me.BsButton3.TabIndex = 19
        Me.BsButton3.Text = "本年"
        '
        'BsButton4
        '
        Me.BsButton4.BSColorMode = ALLENEX.BS.CG.WindowUI.BSButton.BSCOLORTYPR.QUEREN
        Me.BsButton4.Location = New System.Drawing.Point(390, 284)
        Me.BsButton4.Name = "BsButton4"
        Me.BsButton4.Size = New System.Drawing.Size(80, 28)
        Me.BsButton4.TabIndex = 20
        Me.BsButton4.Text = "确定"
        '
        'BSTimeForm
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.BsImgAutoButton1, Me.BsImgAutoButton2, Me.BsImgAutoButton3, Me.BsImgAutoButton4, Me.BsImgAutoButton5, Me.BsImgAutoButton6, Me.BsImgAutoButton7, Me.BsImgAutoButton8, Me.BsLabel1, Me.BsLabel2, Me.BsLabel3, Me.BsLabel4, Me.Panel1, Me.Panel2, Me.Panel3, Me.Panel4, Me.BsButton1, Me.BsButton2, Me.BsButton3, Me.BsButton4})
        Me.Name = "BSTimeForm"
        Me.Size = New System.Drawing.Size(480, 320)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents BsImgAutoButton1 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsImgAutoButton2 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsImgAutoButton3 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsImgAutoButton4 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsImgAutoButton5 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsImgAutoButton6 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsImgAutoButton7 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsImgAutoButton8 As ALLENEX.BSButtonImgAuto
    Friend WithEvents BsLabel1 As ALLENEX.BSLabel
    Friend WithEvents BsLabel2 As ALLENEX.BSLabel
    Friend WithEvents BsLabel3 As ALLENEX.BSLabel
    Friend WithEvents BsLabel4 As ALLENEX.BSLabel
    Friend WithEvents BsmPanel1 As ALLENEX.BSMPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BsmPanel7 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel6 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel5 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel4 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel3 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel2 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel15 As ALLENEX.BSMPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents BsmPanel21 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel20 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel19 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel18 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel17 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel16 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel28 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel27 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel26 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel25 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel24 As ALLENEX.BSMPanel
    Friend WithEvents BsmPanel23 As ALLENEX.BSMPanel
End Class
End Namespace
