' Draws a time-panel user control and handles its mouse effects. The control draws a rounded,
' bordered frame with an optional glow that follows the mouse, a focus border or fill, text, an
' icon and two divider lines. Nearly every property setter calls Invalidate, so Paint runs Drawing
' again with the new values. Timer1 polls the cursor into MousPosit to move the glow, and Timer2
' steps a counter that darkens a colour while the mouse is pressed or hovering. Clicking gives
' focus to this control and takes it away from sibling BSTimeForm controls. Setting the start or
' end date rebuilds the panel through UpTimePanel.
Imports System
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports ALLENEX.BS.CG
Imports ALLENEX.BS.CG.WindowUI
Imports System.Drawing.Drawing2D
Namespace ALLENEX
Partial Public Class BSTimeForm
	Inherits System.Windows.Forms.UserControl

	''' <summary>
	'''内圆弧.
	''' </summary>
	''' <remarks></remarks>
	Private _radian As Int32 = 0
	''' <summary>
	'''边框颜色
	''' </summary>
	''' <remarks></remarks>
	Private _linecolor As Color = Color.FromArgb(255, 255, 255, 255)
	''' <summary>
	''' 背景颜色.
	''' </summary>
	''' <remarks></remarks>
	Private _backcolor As Color = Color.FromArgb(255, 255, 255, 255)
	''' <summary>
	'''边框宽度.
	''' </summary>
	''' <remarks></remarks>
	Private _lineland As Integer = 1
	''' <summary>
	''' Drawing uses this width for the border pen and for insetting the inner fill. Invalidate is
	''' called before the new value is stored, but the repaint happens later, so it still sees the
	''' new width.
	''' </summary>
	<Category("参数设置"), DefaultValue(GetType(Int32), "1"), Browsable(True), Description("边框厚度.")> Public Property LineLand() As Integer
		Get
			Return _lineland
		End Get
		Set(ByVal value As Integer)
			If _lineland <> value Then
				Invalidate()
			End If
			_lineland = value
		End Set
	End Property
	''' <summary>
	'''是否显示高光外框..
	''' </summary>
	''' <remarks></remarks>
	Private _Highlightframe As Boolean = True


	''' <summary>
	''' This setter does not call Invalidate. A change appears on the next repaint, which a mouse
	''' move or a timer-driven position change will cause.
	''' </summary>
	<Category("参数设置"), Description("是否显示高光外框."), DefaultValue(GetType(Boolean), "True"), Browsable(True)> Public Property Highlightframe() As Boolean
		Get
			Return _Highlightframe
		End Get
		Set(ByVal value As Boolean)

			_Highlightframe = value
		End Set
	End Property
	''' <summary>
	'''背景渐变颜色.
	''' </summary>
	''' <remarks></remarks>
	Private _HighlightSmoothcolor As Color = Color.FromArgb(255, 255, 255, 255)
	''' <summary>
	''' Only the RGB channels are used. Drawing makes the glow centre fully opaque and fades it to
	''' alpha 0 at the edge, so any alpha set here is ignored.
	''' </summary>
	<Category("参数设置"), Description("背景渐变颜色."), DefaultValue(GetType(Color), "255,255,255,255"), Browsable(True)> Public Property BSHighlightSmoothColor() As Color
		Get
			Return _HighlightSmoothcolor
		End Get
		Set(ByVal value As Color)
			If _HighlightSmoothcolor <> value Then
				Invalidate()
			End If
			_HighlightSmoothcolor = value
		End Set
	End Property
	''' <summary>
	'''当处于焦点是外框颜色.
	''' </summary>
	''' <remarks></remarks>
	Private _LineFocuscolor As Color = Color.FromArgb(255, 255, 255, 255)
	<Category("参数设置"), DefaultValue(GetType(Color), "255,255,255,255"), Browsable(True), Description("当处于焦点是外框颜色.")> Public Property LineFocuscolor() As Color
		Get
			Return _LineFocuscolor
		End Get
		Set(ByVal value As Color)
			If _LineFocuscolor <> value Then
				Invalidate()
			End If
			_LineFocuscolor = value
		End Set
	End Property
	''' <summary>
	'''是否开启焦点效果
	''' </summary>
	''' <remarks></remarks>
	Private _TurnOnFocus As Boolean = False
	<Category("参数设置"), DefaultValue(GetType(Boolean), "False"), Browsable(True), Description("是否开启焦点效果.")> Public Property TurnOnFocus() As Boolean
		Get
			Return _TurnOnFocus
		End Get
		Set(ByVal value As Boolean)
			If Not _TurnOnFocus = value Then
				_TurnOnFocus = value
				Invalidate()
			End If
		End Set
	End Property
	''' <summary>
	'''当处于焦点
	''' </summary>
	''' <remarks></remarks>
	Private _IsFocus As Boolean = False
	''' <summary>
	''' This property has no designer attributes. The click handler sets it, and Drawing only uses
	''' it when TurnOnFocus is also true.
	''' </summary>
	Public Property IsFocus() As Boolean
		Get
			Return _IsFocus
		End Get
		Set(ByVal value As Boolean)
			If Not _IsFocus = value Then
				_IsFocus = value
				Invalidate()
			End If
		End Set
	End Property

	''' <summary>
	'''是否开启鼠标按下的效果
	''' </summary>
	''' <remarks></remarks>
	Private _Downeffect As Boolean = False
	''' <summary>
	''' This flag gates the Timer2 darkening animation for both press/release and, when
	''' InAndOutEffect is on, enter/leave.
	''' </summary>
	<Category("参数设置"), Description("是否开启鼠标按下的特效."), Browsable(True)> Public Property Downeffect() As Boolean
		Get

			Return _Downeffect
		End Get
		Set(ByVal value As Boolean)

			_Downeffect = value
		End Set
	End Property
	''' <summary>
	''' 根据传入的Graphics对象,使用GDI在窗体背景上绘制圆角矩性.
	''' 绘制的颜色跟随LineColor属性.
	''' </summary>
	''' <param name="g">用于绘画的Graphics对象</param>
	''' <remarks></remarks>
	Sub Drawing(ByVal g As Graphics)
		'定义外边缘位置与大小
		Dim lPos As New Point(System.Math.Ceiling(LineLand / 2), System.Math.Ceiling(LineLand / 2))
		' Example: with LineLand = 3 and a 100x60 control, lPos is (Ceiling(1.5), Ceiling(1.5)) =
		' (2,2) and lSize is 95x55. The half-width offset keeps a thick pen from being clipped at
		' the top-left.
		Dim lSize As New Size(Me.Size.Width - LineLand - 2, Me.Size.Height - LineLand - 2)
		'初使化绘画表面
		GDIHelper.InitializeGraphics(g)
		'绘制矩形外边框(形状:圆角)
		Dim r As New Rectangle(lPos, lSize)
		Dim mGraphicsPath As New WindowUI.RoundRectangle(r, New CornerRadius(Radian))
		GDIHelper.DrawPathOuterBorder(g, mGraphicsPath, LineColor, LineLand)
		' The focus border is painted over the normal border at the same width, so it hides the
		' normal border completely.
		If Me.TurnOnFocus And Me.IsFocus Then
			If Me.FocusIsFullColor Then
				GDIHelper.DrawPathOuterBorder(g, mGraphicsPath, Me.FocusFullColor, LineLand)
			Else
				GDIHelper.DrawPathOuterBorder(g, mGraphicsPath, Me.LineFocuscolor, LineLand)
			End If
		End If
		' The glow is an ellipse the size of the control, centred on the last polled cursor
		' position. Parts of it outside the control are clipped.
		If Highlightframe Then
			'绘制背景.
			Dim path As GraphicsPath = New GraphicsPath()
			'定义高光范围. 以鼠标位置为中心.
			path.AddEllipse(CSng(Me._mMousPosit.X - Me.Width / 2), CSng(Me._mMousPosit.Y - Me.Height / 2), Me.Width, Me.Height)
			'创建画刷.
			Dim pthGrBrush As New PathGradientBrush(path)
			'设置渐变中心点颜色值, 当然可以设置颜色也可以
			pthGrBrush.CenterColor = Color.FromArgb(255, Me.BSHighlightSmoothColor.R, Me.BSHighlightSmoothColor.G, Me.BSHighlightSmoothColor.B)
			' With a single surround colour, the whole ellipse edge is transparent, giving a
			' radial fade from the opaque centre.
			Dim colors() As Color = {Color.FromArgb(0, Me.BSHighlightSmoothColor.R, Me.BSHighlightSmoothColor.G, Me.BSHighlightSmoothColor.B)}
			'设置渐变边缘颜色值, 设置一个边缘颜色, 可以设置的为一组.
			pthGrBrush.SurroundColors = colors
			'在这里即为填充圆形高光.
			g.FillEllipse(pthGrBrush, CSng(Me._mMousPosit.X - Me.Width / 2), CSng(Me._mMousPosit.Y - Me.Height / 2), Me.Width, Me.Height)
			pthGrBrush.Dispose()
			path.Dispose()
		End If
		' The inner fill rectangle is moved in by another half pen width. With LineLand = 3 it
		' starts at (3,3) and is 93x53. With LineLand = 1 the offset and shrink are both 0, so it
		' matches the outer rectangle.
		lPos.Offset(LineLand \ 2, LineLand \ 2)
		lSize.Width -= LineLand - 1
		lSize.Height -= LineLand - 1
		Dim r2 As New Rectangle(lPos, lSize)
		Dim mGraphicsPath2 As New WindowUI.RoundRectangle(r2, New CornerRadius(Radian / 2))

		'填充背景 
		If Me.TurnOnFocus And Me.IsFocus And Me.FocusIsFullColor Then
			' A full-colour focus replaces the background fill. Because the fill is painted after
			' the glow, it covers the glow inside the inner rectangle.
			GDIHelper.FillRectangle(g, mGraphicsPath2, Me.FocusFullColor)
		Else
			GDIHelper.FillRectangle(g, mGraphicsPath2, mBackColor)
		End If

		' Text is laid out over the whole control, shifted by one pixel, and positioned by the two
		' alignment properties.
		Dim strRec As New Rectangle(1, 1, Me.Width, Me.Height) '文本矩形
		Dim strFormat As New StringFormat '文本格式
		strFormat.Alignment = BSStringFormatAlignment   '水平对齐格式
		strFormat.LineAlignment = BSStringFormatLineAlignment  '垂直对齐格式
		Dim stringBrush As New SolidBrush(BSTextColor)
		' Text that is empty or only whitespace is skipped, so no DrawString call is made.
		If Not BSText.Trim() = "" Then
			g.DrawString(BSText, BSTextFont, stringBrush, strRec, strFormat)
		End If
		Dim ldxi As Size = Me.BSIcoSize
		If Not _BSIcoImage Is Nothing Then
			g.DrawImage(_BSIcoImage, New Rectangle(BSIcoPoint.X, BSIcoPoint.Y, ldxi.Width, ldxi.Height))
		End If
		' The divider lines sit at the fixed heights 40 and 275 and span the full width, whatever
		' the control's height.
		Dim pLeft As Point = New Point(0, 40)
		Dim pRight As New Point(Me.Width, 40)
		Dim p As Pen = New Pen(Color.FromArgb(255, 240, 240, 240), 1)
		g.DrawLine(p, pLeft, pRight)

		'画分割
		pLeft = New Point(0, 275)
		pRight = New Point(Me.Width, 275)

		Dim p1 As Pen = New Pen(Color.FromArgb(255, 240, 240, 240), 1)
		g.DrawLine(p1, pLeft, pRight)
		strFormat.Dispose()
		stringBrush.Dispose()
		p.Dispose()
		p1.Dispose()
	End Sub
	
	Private Sub BSTimeForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
		' Each repaint goes through Drawing, which is why the property setters only need to call
		' Invalidate.
		Drawing(e.Graphics)
	End Sub

	''' <summary>
	''' The repaint redraws the glow at the position last stored by MousPosit. The position itself
	''' is only updated on Timer1 ticks.
	''' </summary>
	Private Sub BSTimeForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
		If Highlightframe Then
			Me.Invalidate()
		End If
	End Sub

	Private Property MousPosit() As Point
		Get
			Return _mMousPosit
		End Get
		Set(ByVal value As Point)
			' A repaint is requested only when the position actually changes, the glow is on, and
			' the cursor (in screen coordinates) is inside the control. Otherwise the new position
			' is stored without repainting.
			If _mMousPosit <> value Then
				_mMousPosit = value
				If Highlightframe Then

					If Me.RectangleToScreen(Me.ClientRectangle).Contains(MousePosition) Then

						Invalidate()
					End If
				Else
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Each tick converts the screen cursor position to client coordinates. When Text equals
	''' "BSConfiguration", both timers are stopped and the control disposes itself.
	''' </summary>
	Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		MousPosit = Me.PointToClient(Cursor.Position)
		If Me.Text = "BSConfiguration" Then
			Timer1.Stop()
			Timer2.Stop()
			Me.Dispose()
		End If
	End Sub
	''' <summary>
	''' This makes this control the only focused BSTimeForm among its parent's children. If Parent
	''' is Nothing, the resulting exception is absorbed by the outer Try.
	''' </summary>
	Private Sub BSTimeForm_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
		Me.IsFocus = True
		Try

			For Each ctl As Control In Me.Parent.Controls

				Try
					If TypeOf ctl Is BSTimeForm Then
						If Not ctl.Equals(Me) Then
							DirectCast(ctl, BSTimeForm).IsFocus = False

						End If
					End If
				Catch

				End Try
			Next

		Catch ex As Exception


		End Try
	End Sub

	''' <summary>
	'''记录鼠标按下效果颜色.
	''' </summary>
	''' <remarks></remarks>
	Private _tempColor As Color = Color.FromArgb(255, 255, 255, 255)
	''' <summary>
	'''动画效果记数
	''' </summary>
	''' <remarks></remarks>
	Private _jishu As Integer = 0
	''' <summary>
	'''动画效果方向.
	''' </summary>
	''' <remarks></remarks>
	Private _fangxiang As Integer = 0
	''' <summary>
	''' A positive step makes Timer2 count up toward 20, darkening the colour.
	''' </summary>
	Private Sub BSTimeForm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
		If e.Button = Windows.Forms.MouseButtons.Left Then
			If Downeffect Then
				_fangxiang = 2
				Timer2.Start()
			End If
		End If
	End Sub
	Private Sub BSTimeForm_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
		If e.Button = Windows.Forms.MouseButtons.Left Then
			If Downeffect Then
				_fangxiang = -2
				Timer2.Start()
			End If
		End If
	End Sub
	''' <summary>
	''' The counter moves in steps of 2 from 0 to 20, with a repaint at each step. For example,
	''' after a press it goes 2, 4, …, 20 over ten ticks. The next tick reaches 22, which is clamped
	''' back to 20 and stops the timer. Release counts down to 0 the same way. Pressing
	''' mid-animation simply reverses the direction from the current count.
	''' </summary>
	Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
		
			_jishu = _jishu + _fangxiang
			If _jishu >= 0 And _jishu <= 20 Then
				_backcolor = ChangeColor(Me._tempColor, _jishu)
				Me.Invalidate()
			Else
				If _jishu < 0 Then _jishu = 0
				If _jishu > 20 Then _jishu = 20
				Timer2.Stop()
			End If
	End Sub
	''' <summary>
	''' The factor is subtracted from each RGB channel, which is then clamped to 0–255, and alpha is
	''' kept. Example: (A=255, 200, 10, 255) with factor 20 gives (255, 180, 0, 235).
	''' </summary>
	Public Shared Function ChangeColor(ByVal color As Color, ByVal correctionFactor As Single) As Color
		Dim red As Single = color.R
		Dim green As Single = color.G
		Dim blue As Single = color.B

		red -= correctionFactor
		green -= correctionFactor
		blue -= correctionFactor

		If red < 0 Then
			red = 0
		End If
		If red > 255 Then
			red = 255
		End If

		If green < 0 Then
			green = 0
		End If
		If green > 255 Then
			green = 255
		End If

		If blue < 0 Then
			blue = 0
		End If
		If blue > 255 Then
			blue = 255
		End If

		Return Color.FromArgb(color.A, CInt(red), CInt(green), CInt(blue))
	End Function

	''' <summary>
	''' Hovering reuses the press animation. Enter darkens and leave restores, but only when both
	''' InAndOutEffect and Downeffect are on.
	''' </summary>
	Private Sub BSTimeForm_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
		If InAndOutEffect Then
			If Downeffect Then 
				_fangxiang = 2
				Timer2.Start()
			End If
		End If
	End Sub
	Private Sub BSTimeForm_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
		If InAndOutEffect Then
			If Downeffect Then
				_fangxiang = -2
				Timer2.Start()
			End If
		End If
	End Sub
	''' <summary>
	'''鼠标进出效果. 
	''' </summary>
	'''  ''' <remarks></remarks>
	Private _InAndOutEffect As Boolean = False
	''' <summary>
	''' This flag is only read by the enter/leave handlers, which also need Downeffect to be set.
	''' </summary>
	<Category("参数设置"), Description("鼠标进出效果."), Browsable(True), DefaultValue(GetType(Boolean), "False")> Public Property InAndOutEffect() As Boolean
		Get
			Return _InAndOutEffect
		End Get
		Set(ByVal value As Boolean)
			If _InAndOutEffect <> value Then


				_InAndOutEffect = value
				Invalidate()
			End If
		End Set
	End Property
	''' <summary>
	'''当控件为焦点时，可以指定其为完全颜色填充.
	''' </summary>
	'''  ''' <remarks></remarks>
	Private _FocusIsFullColor As Boolean = False
	''' <summary>
	''' When on, Drawing uses FocusFullColor for both the focus border and the inner fill, instead
	''' of LineFocuscolor.
	''' </summary>
	<Category("参数设置"), Description("是焦点时是否满颜色填充."), Browsable(True), DefaultValue(GetType(Boolean), "False")> Public Property FocusIsFullColor() As Boolean
		Get
			Return _FocusIsFullColor
		End Get
		Set(ByVal value As Boolean)
			If _FocusIsFullColor <> value Then
				_FocusIsFullColor = value
				Invalidate()
			End If
		End Set
	End Property
	''' <summary>
	'''当处于焦点满填充颜色.
	''' </summary>
	''' <remarks></remarks>
	Private _FocusFullColor As Color = Color.FromArgb(255, 255, 255, 255)
	<Category("参数设置"), DefaultValue(GetType(Color), "255,255,255,255"), Browsable(True), Description("当处于焦点满填充颜色.")> Public Property FocusFullColor() As Color
		Get
			Return _FocusFullColor
		End Get
		Set(ByVal value As Color)
			If _FocusFullColor <> value Then
				Invalidate()
			End If
			_FocusFullColor = value
		End Set
	End Property
	<Category("参数设置"), Browsable(True), Description("文本水平对齐方式.")> Public Property BSStringFormatAlignment() As System.Drawing.StringAlignment
		Get
			Return _BSStringFormatAlignment
		End Get
		Set(ByVal value As StringAlignment)
			_BSStringFormatAlignment = value
			Invalidate()
		End Set
	End Property
	<Category("参数设置"), Browsable(True), Description("文本垂直对齐方式.")> Public Property BSStringFormatLineAlignment() As System.Drawing.StringAlignment
		Get
			Return _BSStringFormatLineAlignment
		End Get
		Set(ByVal value As StringAlignment)
			_BSStringFormatLineAlignment = value
			Invalidate()
		End Set
	End Property
	''' <summary>
	'''显示文本
	''' </summary>
	''' <remarks></remarks>
	Private _BSText As String = ""

	<Category("参数设置"), Browsable(True), Description("显示文本.")> Property BSText() As String
		Get
			Return _BSText
		End Get
		Set(ByVal value As String)
			_BSText = value
			Invalidate()
		End Set
	End Property
	''' <summary>
	'''字体.
	''' </summary>
	''' <remarks></remarks>
	Private _BSTextFont As Font = New Font("宋体", 9)
	<Description("字体."), Category("参数设置"), Browsable(True)> Public Property BSTextFont() As Font
		Get
			Return _BSTextFont
		End Get
		Set(ByVal value As Font)
			_BSTextFont = value
			Invalidate()
		End Set
	End Property
	''' <summary>
	'''字体颜色.
	''' </summary>
	''' <remarks></remarks>
	Private _BSTextColor As Color = Color.FromArgb(0, 0, 0)
	<Browsable(True), Category("参数设置"), Description("字体颜色.")> Public Property BSTextColor() As Color
		Get
			Return _BSTextColor
		End Get
		Set(ByVal value As Color)
			_BSTextColor = value
			Invalidate()
		End Set
	End Property
	<Category("参数设置"), Browsable(True), Description("图标.")> Public Property BSIcoImage() As Bitmap
		Get

			Return _BSIcoImage
		End Get
		Set(ByVal value As Bitmap)
			If (value Is Nothing) Then
				_BSIcoImage = Nothing
			Else
				_BSIcoImage = value
			End If
			Me.Invalidate()
		End Set
	End Property
	''' <summary>
	'''图标大小.
	''' </summary>
	''' <remarks></remarks>
	Private _BSIcoSize As Size = New Size(16, 16)
	<Browsable(True), Description("图标大小."), Category("参数设置")> Property BSIcoSize() As Size
		Get
			Return _BSIcoSize
		End Get
		Set(ByVal value As Size)
			_BSIcoSize = value
			Invalidate()
		End Set
	End Property
	<Category("参数设置"), Browsable(True), Description("图标位置.")> Public Property BSIcoPoint() As Point
		Get
			Return _BSIcoPoint
		End Get
		Set(ByVal value As Point)
			_BSIcoPoint = value
			Invalidate()
		End Set
	End Property
	''' <summary>
	'''起始日期..
	''' </summary>
	''' <remarks></remarks>
	Private _QiShiTime As DateTime = DateAndTime.Now
	''' <summary>
	''' UpTimePanel runs only when the value really changes, so setting the same date again does
	''' nothing.
	''' </summary>
	<Category("参数设置"), Browsable(True), Description("起始日期.")> Public Property QiShiTime() As DateTime
		Get
			Return _QiShiTime
		End Get
		Set(ByVal value As DateTime)
			If Not _QiShiTime = value Then
				_QiShiTime = value
				UpTimePanel()
			End If
		End Set
	End Property
	''' <summary>
	''' The start date is set first, so its UpTimePanel call still sees the default end date. The
	''' explicit UpTimePanel call at the end makes sure the panel is built with both dates, even
	''' when the passed dates equal the field defaults and no setter fired.
	''' </summary>
	Sub New(ByVal qishi As Date, ByVal jieshu As Date)

		' This call is required by the Windows Form Designer.
		InitializeComponent()
		Me.QiShiTime = qishi
		Me.JieShuTime = jieshu
		UpTimePanel()
		' Add any initialization after the InitializeComponent() call.

	End Sub
	''' <summary>
	''' This field defaults to the construction time, the same way the start date does.
	''' </summary>
	Private _JieShuTime As DateTime = DateAndTime.Now
	<Browsable(True), Category("参数设置"), Description("结束日期.")> Public Property JieShuTime() As DateTime
		Get
			Return _JieShuTime
		End Get
		Set(ByVal value As DateTime)
			If Not _JieShuTime = value Then
				_JieShuTime = value
				UpTimePanel()
			End If
		End Set
	End Property
End Class
End Namespace
