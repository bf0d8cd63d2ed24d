' A round, animated button drawn on a Panel. Each paint draws a soft glow circle, seven fading
' spots, a solid inner circle, an optional centred image and the caption. Hovering or pressing
' starts two timers. Timer1 shrinks SideWidth so the glow grows. Timer2 sends the spots outward,
' bouncing off the edges, and after seven bounces fades them out. Leaving the control lets
' SideWidth grow back and fades the spots. The timers and DrawButton share SideWidth, fangxiang,
' jishu and mySpotList, and every timer tick calls Invalidate so DrawButton repaints from that
' state.
Option Explicit On
Option Infer Off
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ALLENEX.BS.CG.WindowUI

Namespace ALLENEX
<System.ComponentModel.DefaultEvent("Click"), _
System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.Button)), _
System.ComponentModel.Description("百思按钮控件"), _
System.ComponentModel.ToolboxItem(True)> _
Public Class BSRoundButton
    Inherits Panel
    ''' <summary>
    ''' State of one animated spot. weizhi is the top-left corner of the spot's rectangle, x and y
    ''' are the distance it moves per Timer2 tick, msize is its size and mtouming is the alpha used
    ''' to draw it (0 to 255).
    ''' </summary>
    Structure SpotList
        Public qidian As PointF
        Public weizhi As PointF
        Public x, y As Single
        Public msize As Size
        Public mtouming As Integer
    End Structure

    ''' <summary>
    ''' Current margin between the control's top edge and the glow circle. Timer1 animates it
    ''' between 14 and mSideWidth, and DrawButton uses it for the glow size and the top of both
    ''' circles.
    ''' </summary>
    Dim SideWidth As Single = 20
    ''' <summary>
    ''' Resting margin that Timer1 grows SideWidth back to after the mouse leaves.
    ''' </summary>
    Private mSideWidth As Single = 20
    ''' <summary>
    ''' Fixed margin that sizes the inner solid circle and the image box; it is larger than
    ''' SideWidth, so the glow shows as a ring around the inner circle.
    ''' </summary>
    Private OffSideWidth As Single = 32

    ''' <summary>
    ''' True while the spots fly outward and SideWidth shrinks; False while SideWidth grows back and
    ''' the spots fade.
    ''' </summary>
    Dim fangxiang As Boolean = True
    Dim _backcolor As Color = Color.FromArgb(255, 255, 255, 255)
    Dim _backSmoothcolor As Color = Color.FromArgb(255, 255, 255, 255)

   
    Dim _Image As Image
    Dim _BackgroundImageLayout As System.Windows.Forms.ImageLayout = Windows.Forms.ImageLayout.Center

    Dim _position As PointF

    Dim _size As Size
    ''' <summary>
    ''' Default font and caption below are built from character codes.
    ''' </summary>
    Dim _font As Font = New Font(CStr(ChrW(26999) & ChrW(26354)), 9)
    Dim _FontColor As Color = Color.FromArgb(255, 0, 0, 0)
    Dim _Alignment As StringAlignment = StringAlignment.Center
    Dim _LineAlignment As StringAlignment = StringAlignment.Center
    Dim _Txt As String = CStr(ChrW(36755) & ChrW(20837) & ChrW(25991) & ChrW(26412))

    Dim _speed As Single = 8
    ''' <summary>
    ''' Bounds 0 to 6, so the button has seven spots, matching the count of 7 that Timer2 checks
    ''' for.
    ''' </summary>
    Dim mySpotList(6) As SpotList
    ''' <summary>
    ''' Counter shared by both Timer2 phases. While moving it counts bounces off the edges, and
    ''' while fading it counts spots whose alpha reaches zero. Every phase switch resets it to 0.
    ''' </summary>
    Dim jishu As Integer = 0


#Region "控件属性"
    <System.ComponentModel.Description("圆形颜色."), System.ComponentModel.Browsable(True), System.ComponentModel.Category("图片设置"), System.ComponentModel.DefaultValue(GetType(Color), "255,255,255,255")>
    Public Property BSBackColor() As Color
        Get
            Return _backcolor
        End Get
        Set(ByVal Value As Color)
            If _backcolor <> Value Then
                ' Invalidate only queues a repaint, so the value stored just after is already in
                ' place when painting runs.
                Invalidate()
            End If
            _backcolor = Value
        End Set
    End Property


    <System.ComponentModel.Category("图片设置")> _
    <System.ComponentModel.DefaultValue(GetType(Color), "255,255,255,255") > _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("背景渐变颜色.")> _
    Public Property BSBackSmoothColor() As Color
        Get
            Return _backSmoothcolor
        End Get
        Set(ByVal Value As Color)
            If _backSmoothcolor <> Value Then
                Invalidate()
            End If
            _backSmoothcolor = Value

        End Set
    End Property
    <System.ComponentModel.Description("图片"), _
    System.ComponentModel.Browsable(True), _
   System.ComponentModel.Category("图片设置") > _
    Public Property BSImage() As Image
        Get
            Return _Image
        End Get
        Set(ByVal Value As Image)
            Invalidate()

            _Image = Value

        End Set
    End Property

    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("图片设置"), System.ComponentModel.Description("图像布局")> _
    Public Property BackgroundImageLayout() As System.Windows.Forms.ImageLayout
        Get
            Return Me._BackgroundImageLayout
        End Get
        Set(ByVal value As System.Windows.Forms.ImageLayout)
            Invalidate()

            Me._BackgroundImageLayout = value
        End Set
    End Property


    <System.ComponentModel.Description("位置."), _
    System.ComponentModel.DefaultValue(GetType(Point), "0,0"), _
    System.ComponentModel.Browsable(True), _
    System.ComponentModel.Category("图片设置") > _
    Public Property BSPosition() As PointF
        Get
            Return _position
        End Get
        Set(ByVal Value As PointF)
            ' DrawButton recalculates this on every paint that has an image, so a value set from
            ' outside does not last past the next repaint.
            If _position <> Value Then Invalidate()
            _position = Value

        End Set
    End Property


    <System.ComponentModel.Category("图片设置"), _
    System.ComponentModel.Browsable(True), _
    System.ComponentModel.Description("大小."), _
    System.ComponentModel.DefaultValue(GetType(Size), "120,45") > _
    Public Property BSSize() As Size
        Get
            Return _size
        End Get
        Set(ByVal Value As Size)
            If _size <> Value Then Invalidate()
            _size = Value

        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.Description("字体."), _
    System.ComponentModel.DefaultValue(GetType(Font), "宋体"), _
    System.ComponentModel.Category("文本设置") > _
    Public Property BSFont() As Font
        Get
            Return _font
        End Get
        Set(ByVal Value As Font)
            Invalidate()
            _font = Value

        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(Boolean), "255, 0, 0, 0"), _
     System.ComponentModel.Browsable(True), _
    System.ComponentModel.Description("字体颜色."), _
    System.ComponentModel.Category("文本设置") > _
    Public Property BSFontColor() As Color
        Get
            Return _FontColor
        End Get
        Set(ByVal Value As Color)
            If _FontColor <> Value Then Invalidate()
            _FontColor = Value

        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
   System.ComponentModel.DefaultValue(GetType(StringAlignment), "Center"), _
   System.ComponentModel.Description("水平对齐方式."), _
   System.ComponentModel.Category("文本设置") > _
    Public Property BSAlignment() As StringAlignment
        Get
            Return Me._Alignment
        End Get
        Set(ByVal value As StringAlignment)
            If Me._Alignment <> value Then
                Me._Alignment = value
                Me.Invalidate()
            End If

        End Set

    End Property
    <System.ComponentModel.Description("垂直对齐方式."), _
    System.ComponentModel.Browsable(True), _
     System.ComponentModel.DefaultValue(GetType(StringAlignment), "Center"), _
    System.ComponentModel.Category("文本设置") > _
    Public Property BSLineAlignment() As StringAlignment
        Get
            Return Me._LineAlignment
        End Get
        Set(ByVal value As StringAlignment)
            If Me._LineAlignment <> value Then
                Me._LineAlignment = value
                Me.Invalidate()
            End If
        End Set
    End Property

    <System.ComponentModel.Category("文本设置")> _
    <System.ComponentModel.DefaultValue(GetType(String), "输入文本")> _
<System.ComponentModel.Description("固定文本.")> _
<System.ComponentModel.Browsable(True)> _
    Public Property BSTxt() As String
        Get
            Return _Txt
        End Get
        Set(ByVal Value As String)
            If _Txt <> Value Then Invalidate()
            _Txt = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
   System.ComponentModel.DefaultValue(GetType(Single), "8"), _
   System.ComponentModel.Description("速度."), _
       System.ComponentModel.Category("图片设置")> _
    Public Property BSSpeed() As Single
        Get
            Return _speed
        End Get
        Set(ByVal Value As Single)
            If _speed <> Value Then
                Invalidate()
            End If

            _speed = Value

        End Set

    End Property

#End Region

#Region "鼠标离开控件时，重绘控件"
    ''' <summary>
    ''' Hooks each child's MouseLeave, so leaving the button across a child still runs the leave
    ''' check below.
    ''' </summary>
    Protected Overrides Sub OnControlAdded(ByVal e As System.Windows.Forms.ControlEventArgs)
        '在组件添加时给子组件添加鼠标离开事件
        AddHandler e.Control.MouseLeave, AddressOf SubControlLeave

        MyBase.OnControlAdded(e)

    End Sub

    Protected Overrides Sub OnControlRemoved(ByVal e As System.Windows.Forms.ControlEventArgs)
        RemoveHandler e.Control.MouseLeave, AddressOf SubControlLeave
        MyBase.OnControlRemoved(e)
    End Sub

    ''' <summary>
    ''' Calls the base handler, which raises MouseLeave, only when the cursor is really outside the
    ''' control's screen rectangle. Moving from the panel onto one of its children therefore does
    ''' not start the collapse and fade.
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        '鼠标离开控件或组件(子组件没有覆盖的地方)时，调用本事件重绘控件

        If Not Me.RectangleToScreen(Me.ClientRectangle).Contains(Control.MousePosition) Then
            MyBase.OnMouseLeave(e)
        End If
    End Sub

    ''' <summary>
    ''' Same outside-bounds test for children. It calls this control's base OnMouseLeave, so the
    ''' MouseLeave handler runs once the pointer has truly left.
    ''' </summary>
    Public Sub SubControlLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        '鼠标离开子组件时，调用本事件，实现和上一事件同样的功能
        If Not Me.RectangleToScreen(Me.ClientRectangle).Contains(Control.MousePosition) Then
            MyBase.OnMouseLeave(e)
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Centres each spot's rectangle. On a 180x180 control, an 18x18 spot gets weizhi (81, 81).
    ''' </summary>
    Private Sub BSRoundButton_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        For i As Integer = 0 To mySpotList.Length - 1
            '设置光圈的开始位置
            mySpotList(i).weizhi = New PointF(Me.Width / 2 - (mySpotList(i).msize.Width / 2), Me.Height / 2 - (mySpotList(i).msize.Height / 2))
        Next
        Invalidate()
    End Sub

    Private Sub BSRoundButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        DrawButton(e.Graphics)
    End Sub
    ''' <summary>
    ''' All drawing is done here, in this order: glow, spots, inner circle, image, then text, so
    ''' each later layer covers the earlier ones.
    ''' </summary>
    Private Sub DrawButton(ByVal g As Graphics)
        ' Nothing is drawn unless both sides exceed twice SideWidth: more than 40 pixels at rest
        ' and more than 28 when fully shrunk.
        If Me.Width > SideWidth * 2 And Me.Height > SideWidth * 2 Then

        Else
            Exit Sub
        End If
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.CompositingQuality = CompositingQuality.HighQuality
        '在控件上画画
        Dim mypath As GraphicsPath = New GraphicsPath
        ' Glow circle with diameter Height − 2·SideWidth, centred horizontally, with its top at
        ' SideWidth. At 180x180 and SideWidth 20 that is a 140-pixel circle at (20, 20); at
        ' SideWidth 14 it grows to 152 pixels at (14, 14).
        mypath.AddEllipse((CSng(Me.Width - (Me.Height - SideWidth * 2))) / 2, SideWidth, Me.Height - SideWidth * 2, Me.Height - SideWidth * 2)
        Dim pthGrBrush As PathGradientBrush = New PathGradientBrush(mypath)
 
        ' The centre colour is opaque and the edge colour has alpha 0, so the glow fades from
        ' solid in the middle to transparent at the rim.
        pthGrBrush.CenterColor = Color.FromArgb(255, BSBackSmoothColor.R, BSBackSmoothColor.G, BSBackSmoothColor.B)
        Dim colors() As Color = {Color.FromArgb(0, BSBackSmoothColor.R, BSBackSmoothColor.G, BSBackSmoothColor.B)}
        pthGrBrush.SurroundColors = colors
        g.FillEllipse(pthGrBrush, (CSng(Me.Width - (Me.Height - SideWidth * 2))) / 2, SideWidth, Me.Height - SideWidth * 2, Me.Height - SideWidth * 2)

        ' Each spot is drawn in the glow colour with its own alpha. Spots at alpha 0 after the
        ' fade draw nothing visible.
        For i As Integer = 0 To mySpotList.Length - 1
            '画光点

            GDIHelper.FillEllipse(g, New RectangleF(mySpotList(i).weizhi, mySpotList(i).msize), Color.FromArgb(mySpotList(i).mtouming, BSBackSmoothColor.R, BSBackSmoothColor.G, BSBackSmoothColor.B))


        Next

        '  画大圆
        pthGrBrush.CenterColor = BSBackColor
        ' Reusing the gradient brush with the same centre and surround colour makes it a plain
        ' solid fill in BSBackColor.
        Dim colors22() As Color = {BSBackColor}
        pthGrBrush.SurroundColors = colors22
        ' Inner circle diameter is Height − 2·OffSideWidth (116 at height 180), with x at (Width −
        ' 116)/2 = 32. Its top follows SideWidth, so it moves up while Timer1 shrinks the margin.
        g.FillEllipse(pthGrBrush, (CSng(Me.Width - (Me.Height - OffSideWidth * 2))) / 2, SideWidth, Me.Height - OffSideWidth * 2, Me.Height - OffSideWidth * 2)
        If BSImage Is Nothing Then

        Else

            ' Every layout places the image inside the inner circle's 116x116 box. None and Tile
            ' centre a box of BSSize. Center and Stretch centre by the image's own size. Zoom uses
            ' the same position as Center but passes no target size.
            Select Case BackgroundImageLayout
                Case System.Windows.Forms.ImageLayout.None


                    Dim sizef As Size = New Size(CInt(Me.Height - OffSideWidth * 2), CInt(Me.Height - OffSideWidth * 2))
                    Dim sizef2 As Size = BSSize
                    BSPosition = New PointF(CSng(Me.Width - (Me.Height - OffSideWidth * 2)) / 2 + (sizef.Width - sizef2.Width) / 2, SideWidth + CInt((sizef.Height - sizef2.Height) / 2))
                    GDIHelper.DrawImage(g, New Rectangle(New Point(BSPosition.X, BSPosition.Y), BSImage.Size), BSImage, BSSize)
                Case System.Windows.Forms.ImageLayout.Tile

                    Dim sizef As Size = New Size(CInt(Me.Height - OffSideWidth * 2), CInt(Me.Height - OffSideWidth * 2))
                    Dim sizef2 As Size = BSSize
                    BSPosition = New PointF(CSng(Me.Width - (Me.Height - OffSideWidth * 2)) / 2 + (sizef.Width - sizef2.Width) / 2, SideWidth + CInt((sizef.Height - sizef2.Height) / 2))
                    GDIHelper.DrawImage(g, New Rectangle(New Point(BSPosition.X, BSPosition.Y), BSImage.Size), BSImage, BSSize)
                ' Example: a 50x50 image on a 180x180 control gives X = 32 + (116 − 50)/2 = 65 and
                ' Y = 20 + 33 = 53.
                Case System.Windows.Forms.ImageLayout.Center
                    Dim sizef As Size = New Size(CInt(Me.Height - OffSideWidth * 2), CInt(Me.Height - OffSideWidth * 2))

                    Dim sizef2 As Size = BSImage.Size
                    BSPosition = New PointF(CSng(Me.Width - (Me.Height - OffSideWidth * 2)) / 2 + (sizef.Width - sizef2.Width) / 2, SideWidth + CInt((sizef.Height - sizef2.Height) / 2))


                    GDIHelper.DrawImage(g, New Rectangle(New Point(BSPosition.X, BSPosition.Y), BSImage.Size), BSImage, BSImage.Size)
                Case System.Windows.Forms.ImageLayout.Stretch
                    Dim sizef As Size = New Size(CInt(Me.Height - OffSideWidth * 2), CInt(Me.Height - OffSideWidth * 2))

                    Dim sizef2 As Size = BSImage.Size
                    BSPosition = New PointF(CSng(Me.Width - (Me.Height - OffSideWidth * 2)) / 2 + (sizef.Width - sizef2.Width) / 2, SideWidth + CInt((sizef.Height - sizef2.Height) / 2))


                    GDIHelper.DrawImage(g, New Rectangle(New Point(BSPosition.X, BSPosition.Y), BSImage.Size), BSImage, BSImage.Size)
                Case System.Windows.Forms.ImageLayout.Zoom

                    Dim sizef As Size = New Size(CInt(Me.Height - OffSideWidth * 2), CInt(Me.Height - OffSideWidth * 2))
                    Dim sizef2 As Size = BSImage.Size
                    BSPosition = New PointF(CSng(Me.Width - (Me.Height - OffSideWidth * 2)) / 2 + (sizef.Width - sizef2.Width) / 2, SideWidth + CInt((sizef.Height - sizef2.Height) / 2))
                    GDIHelper.DrawImage(g, New Rectangle(New Point(BSPosition.X, BSPosition.Y), BSImage.Size), BSImage)

            End Select

        End If

        ' The text rectangle is the whole control, so BSAlignment and BSLineAlignment position the
        ' caption relative to the full panel, not to the circle.
        Dim rf As New Rectangle(New Point(0, 0), Size)
        Dim sf As New StringFormat
        sf.Alignment = BSAlignment
        sf.LineAlignment = BSLineAlignment
        Dim sb As New SolidBrush(BSFontColor)
        g.DrawString(BSTxt, BSFont, sb, rf, sf)
        ' Brushes, the format and the path are created on every paint and disposed here so they do
        ' not pile up.
        sb.Dispose()
        sf.Dispose()
        pthGrBrush.Dispose()
        mypath.Dispose()

    End Sub

    ''' <summary>
    ''' Runs only once the pointer has really left, because of the filtered OnMouseLeave. Timer1
    ''' then grows SideWidth back to mSideWidth, and Timer2, if still running, switches to its fade
    ''' branch.
    ''' </summary>
    Private Sub BSRoundButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        jishu = 0
        Timer1.Start()
        fangxiang = False

    End Sub

    ''' <summary>
    ''' Puts all spots back at the centre with their full alpha, then starts both timers in the
    ''' outward direction.
    ''' </summary>
    Private Sub BSRoundButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        jishu = 0
        intload()


        Timer1.Start()
        Timer2.Start()
        fangxiang = True


    End Sub

    ''' <summary>
    ''' Moves SideWidth one pixel per tick and stops at the limit. Entering takes 6 ticks to go from
    ''' 20 to 14, and leaving takes as many to return to mSideWidth.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If fangxiang Then


            SideWidth = SideWidth - 1
            If SideWidth <= 14 Then
                SideWidth = 14
                Timer1.Stop()
            End If
            Invalidate()
        Else
            SideWidth = SideWidth + 1
            If SideWidth >= mSideWidth Then
                SideWidth = mSideWidth
                Timer1.Stop()
            End If
            Invalidate()
        End If


    End Sub

    ''' <summary>
    ''' The double-buffer and user-paint styles let Paint redraw every tick without flicker. Setting
    ''' Size raises Resize, which centres the spots before intload gives them their sizes and
    ''' speeds.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            Me.SetStyle(ControlStyles.UserPaint, True)


            Me.Size = New Size(180, 180)
            Me.Cursor = Cursors.Hand

            UpdateStyles()
            intload()
    End Sub
    ''' <summary>
    ''' Puts every spot's corner at the control's centre, with a fixed size, alpha and heading. Its
    ''' per-tick velocity is BSSpeed·(cos θ, sin θ), using angles 15, 145, 160, 240, 285, 300 and
    ''' 315 degrees. With speed 8, spot 0 moves about (7.73, 2.07) per tick. BSSpeed is read only
    ''' here, so changing it takes effect on the next enter or press.
    ''' </summary>
    Private Sub intload()
        Dim mr As New System.Random
        Dim num As Double = 0
        num = mr.Next(0, 360)
        mySpotList(0).weizhi = New PointF(Me.Width / 2, Me.Height / 2)
        mySpotList(0).msize = New Size(18, 18)
        mySpotList(0).mtouming = 80
        mySpotList(0).x = BSSpeed * System.Math.Cos(Math.PI / 180 * 15)
        mySpotList(0).y = BSSpeed * System.Math.Sin(Math.PI / 180 * 15)

        num = mr.Next(0, 360)
        mySpotList(1).weizhi = New PointF(Me.Width / 2, Me.Height / 2)
        mySpotList(1).msize = New Size(13, 13)
        mySpotList(1).mtouming = 180
        mySpotList(1).x = BSSpeed * System.Math.Cos(Math.PI / 180 * 145)
        mySpotList(1).y = BSSpeed * System.Math.Sin(Math.PI / 180 * 145)

        num = mr.Next(0, 360)
        mySpotList(2).weizhi = New PointF(Me.Width / 2, Me.Height / 2)
        mySpotList(2).msize = New Size(8, 8)
        mySpotList(2).mtouming = 160
        mySpotList(2).x = BSSpeed * System.Math.Cos(Math.PI / 180 * 160)
        mySpotList(2).y = BSSpeed * System.Math.Sin(Math.PI / 180 * 160)

        num = mr.Next(0, 360)
        mySpotList(3).weizhi = New PointF(Me.Width / 2, Me.Height / 2)
        mySpotList(3).msize = New Size(15, 15)
        mySpotList(3).mtouming = 50
        mySpotList(3).x = BSSpeed * System.Math.Cos(Math.PI / 180 * 240)
        mySpotList(3).y = BSSpeed * System.Math.Sin(Math.PI / 180 * 240)

        num = mr.Next(0, 360)
        mySpotList(4).weizhi = New PointF(Me.Width / 2, Me.Height / 2)
        mySpotList(4).msize = New Size(6, 6)
        mySpotList(4).mtouming = 180
        mySpotList(4).x = BSSpeed * System.Math.Cos(Math.PI / 180 * 285)
        mySpotList(4).y = BSSpeed * System.Math.Sin(Math.PI / 180 * 285)

        num = mr.Next(0, 360)
        mySpotList(5).weizhi = New PointF(Me.Width / 2, Me.Height / 2)
        mySpotList(5).msize = New Size(11, 11)
        mySpotList(5).mtouming = 150
        mySpotList(5).x = BSSpeed * System.Math.Cos(Math.PI / 180 * 300)
        mySpotList(5).y = BSSpeed * System.Math.Sin(Math.PI / 180 * 300)

        num = mr.Next(0, 360)
        mySpotList(6).weizhi = New PointF(Me.Width / 2, Me.Height / 2)
        mySpotList(6).msize = New Size(9, 9)
        mySpotList(6).mtouming = 100
        mySpotList(6).x = BSSpeed * System.Math.Cos(Math.PI / 180 * 315)
        mySpotList(6).y = BSSpeed * System.Math.Sin(Math.PI / 180 * 315)
    End Sub
    ''' <summary>
    ''' Handles two phases. While fangxiang is True, spots move and bounce, and the bounce count
    ''' drives the switch to fading. While it is False, spots fade, and the timer stops once all
    ''' seven have reached zero.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If fangxiang = True Then

            For i As Integer = 0 To mySpotList.Length - 1
                mySpotList(i).weizhi.X = mySpotList(i).weizhi.X + mySpotList(i).x
                mySpotList(i).weizhi.Y = mySpotList(i).weizhi.Y + mySpotList(i).y

                ' A spot touching any edge reverses both velocity parts, so it goes back along its
                ' own path rather than reflecting. It then steps once back inside. Every bounce of
                ' any spot adds to jishu.
                If mySpotList(i).weizhi.X <= 0 Or mySpotList(i).weizhi.X > (Me.Size.Width - mySpotList(i).msize.Width) Then
                    mySpotList(i).x = mySpotList(i).x * -1
                    mySpotList(i).y = mySpotList(i).y * -1

                    jishu = jishu + 1
                    mySpotList(i).weizhi.X = mySpotList(i).weizhi.X + mySpotList(i).x
                    mySpotList(i).weizhi.Y = mySpotList(i).weizhi.Y + mySpotList(i).y
                ElseIf mySpotList(i).weizhi.Y <= 0 Or mySpotList(i).weizhi.Y >= (Me.Size.Height - mySpotList(i).msize.Height) Then
                    mySpotList(i).y = mySpotList(i).y * -1
                    mySpotList(i).x = mySpotList(i).x * -1

                    jishu = jishu + 1
                    mySpotList(i).weizhi.X = mySpotList(i).weizhi.X + mySpotList(i).x
                    mySpotList(i).weizhi.Y = mySpotList(i).weizhi.Y + mySpotList(i).y

                End If

            Next
            ' The count is of bounces by all spots together, not per spot, so the first seven
            ' bounces end the outward phase.
            If jishu >= 7 Then
                fangxiang = False
                jishu = 0
            End If

        Else
            For i As Integer = 0 To mySpotList.Length - 1
                ' Spots already at zero are skipped, so each spot adds to jishu only once, in the
                ' tick where its alpha first drops to zero or below.
                If mySpotList(i).mtouming = 0 Then
                    Continue For
                End If
                ' Alpha drops by 20 per tick and is clamped at zero. A spot starting at 80 fades
                ' in 4 ticks; one at 50 goes 30, 10, then clamps to 0 on the third tick.
                mySpotList(i).mtouming = mySpotList(i).mtouming - 20
                If mySpotList(i).mtouming <= 0 Then
                    jishu = jishu + 1
                    mySpotList(i).mtouming = 0

                End If
            Next

            ' All seven spots have faded, so the animation stops until the next enter or press
            ' restarts it.
            If jishu >= 7 Then
                Timer2.Stop()
            End If
        End If

        Invalidate()
    End Sub

    ''' <summary>
    ''' Pressing restarts the same burst as entering: spots return to the centre with full alpha,
    ''' and both timers run outward again.
    ''' </summary>
    Private Sub BSRoundButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        jishu = 0
        intload()


        Timer1.Start()
        Timer2.Start()
        fangxiang = True
    End Sub


End Class
End Namespace
