Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace ALLENEX.BSLoadingCircle
''' <summary>
''' 加载中的转圈控件: NumberSpoke 根辐条从内半径画到外半径, 颜色从 Color 渐淡,
''' Active 时每 RotationSpeed 毫秒转一格.
''' </summary>
<ToolboxBitmap(GetType(ProgressBar))>
<Description("加载中转圈控件")>
Public Class LoadingCircle
    Inherits Control

    ''' <summary>
    ''' 预设的大小.
    ''' </summary>
    Public Enum StylePresets
        ''' <summary>
        ''' MacOSX is the only preset. Choosing it through StylePreset overwrites NumberSpoke,
        ''' SpokeThickness, both radii and RotationSpeed.
        ''' </summary>
        MacOSX
    End Enum

    ''' <summary>
    ''' Each Tick advances _Progress by one spoke. The timer starts disabled, and only the Active
    ''' setter turns it on or off.
    ''' </summary>
    Private WithEvents _Timer As New Timer
    Private _Active As Boolean = False
    Private _Color As Color = Color.DarkGray
    Private _InnerCircleRadius As Integer = 8
    Private _OuterCircleRadius As Integer = 10
    Private _NumberSpoke As Integer = 10
    Private _SpokeThickness As Integer = 4
    Private _StylePreset As StylePresets = StylePresets.MacOSX
    ''' <summary>
    ''' _Progress is the index of the darkest spoke. The Tick handler's Mod keeps it in the range 0
    ''' to NumberSpoke - 1.
    ''' </summary>
    Private _Progress As Integer = 0

    Public Sub New()
        ' ResizeRedraw is needed because the spoke centre comes from Width and Height. The
        ' double-buffering flags keep the repaint on every tick from flickering.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        ' RotationSpeed reads and writes this Interval directly, so there is no separate field for
        ' it.
        Me._Timer.Interval = 100
    End Sub

    <Category("DALNONIX"), Description("是否转动; 转动时显示, 停止时隐藏")>
    Public Property Active As Boolean
        Get
            Return Me._Active
        End Get
        Set(ByVal value As Boolean)
            Me._Active = value
            ' Visible follows Active, so stopping the spinner also hides it.
            Me.Visible = value
            Me._Timer.Enabled = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("辐条颜色")>
    Public Property Color As Color
        Get
            Return Me._Color
        End Get
        Set(ByVal value As Color)
            Me._Color = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("辐条起点的半径")>
    Public Property InnerCircleRadius As Integer
        Get
            Return Me._InnerCircleRadius
        End Get
        Set(ByVal value As Integer)
            Me._InnerCircleRadius = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("辐条终点的半径")>
    Public Property OuterCircleRadius As Integer
        Get
            Return Me._OuterCircleRadius
        End Get
        Set(ByVal value As Integer)
            Me._OuterCircleRadius = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("辐条数")>
    Public Property NumberSpoke As Integer
        Get
            Return Me._NumberSpoke
        End Get
        Set(ByVal value As Integer)
            ' The value is clamped to at least 1 because NumberSpoke is the divisor in the Tick
            ' handler's Mod and in OnPaint's angle and alpha. A zero there would throw a
            ' divide-by-zero exception.
            Me._NumberSpoke = Math.Max(value, 1)
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("辐条粗细")>
    Public Property SpokeThickness As Integer
        Get
            Return Me._SpokeThickness
        End Get
        Set(ByVal value As Integer)
            Me._SpokeThickness = value
            Me.Invalidate()
        End Set
    End Property

    <Category("DALNONIX"), Description("每转一格的毫秒数")>
    Public Property RotationSpeed As Integer
        Get
            Return Me._Timer.Interval
        End Get
        Set(ByVal value As Integer)
            ' Timer.Interval rejects values below 1 with an exception, so RotationSpeed must be
            ' positive.
            Me._Timer.Interval = value
        End Set
    End Property

    <Category("DALNONIX"), Description("预设样式")>
    Public Property StylePreset As StylePresets
        Get
            Return Me._StylePreset
        End Get
        Set(ByVal value As StylePresets)
            ' The preset assigns through the public setters, so the NumberSpoke clamp and each
            ' Invalidate still apply. Changing one of those properties later does not reset
            ' StylePreset.
            Me._StylePreset = value
            If value = StylePresets.MacOSX Then
                Me.NumberSpoke = 12
                Me.SpokeThickness = 2
                Me.InnerCircleRadius = 5
                Me.OuterCircleRadius = 11
                Me.RotationSpeed = 80
            End If
        End Set
    End Property

    Private Sub _Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _Timer.Tick
        ' With 12 spokes, _Progress runs from 0 to 11 and then wraps to 0. If NumberSpoke shrinks,
        ' for example to 4 while _Progress is 11, the next tick gives (11 + 1) Mod 4 = 0.
        Me._Progress = (Me._Progress + 1) Mod Me.NumberSpoke
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        ' Floating-point division centres the spokes on odd sizes. A width of 25 gives an X of
        ' 12.5.
        Dim centre As New PointF(Me.Width / 2.0F, Me.Height / 2.0F)
        ' 第 Progress 根最深, 往后逐根变淡.
        For i As Integer = 0 To Me.NumberSpoke - 1
            ' Adding NumberSpoke keeps the left operand of Mod non-negative, since VB's Mod takes
            ' the sign of the dividend. With 12 spokes, Progress 2 and i 5, the result is (2 - 5 +
            ' 12) Mod 12 = 9, or 9/12 of a turn. Screen Y grows downward, so a rising Progress
            ' moves the darkest spoke clockwise.
            Dim angle As Double = 2 * Math.PI * ((Me._Progress - i + Me.NumberSpoke) Mod Me.NumberSpoke) / Me.NumberSpoke
            ' Multiplication binds before integer division, so this is 255 - ((i * 200) \
            ' NumberSpoke), and alpha stays above 55. With 12 spokes, the last spoke (i = 11) gets
            ' 255 - 2200 \ 12 = 255 - 183 = 72.
            Dim alpha As Integer = 255 - i * 200 \ Me.NumberSpoke
            Using pen As New Pen(Drawing.Color.FromArgb(alpha, Me.Color), Me.SpokeThickness)
                pen.StartCap = LineCap.Round
                pen.EndCap = LineCap.Round
                g.DrawLine(pen, CSng(centre.X + Me.InnerCircleRadius * Math.Cos(angle)), CSng(centre.Y + Me.InnerCircleRadius * Math.Sin(angle)), CSng(centre.X + Me.OuterCircleRadius * Math.Cos(angle)), CSng(centre.Y + Me.OuterCircleRadius * Math.Sin(angle)))
            End Using
        Next
    End Sub

End Class
End Namespace
