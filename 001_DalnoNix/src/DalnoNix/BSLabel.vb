Imports System.ComponentModel

Namespace DalnoNix
''' <summary>
''' 一行显示: 左图标、左文字、文字、右文字、最右文字、右图标, 每段文字各有字体和颜色.
''' </summary>
<DefaultEvent("Click")> _
<ToolboxBitmap(GetType(Label))> _
<Description("多段文字标签")> _
Partial Public Class BSLabel

    ''' <summary>
    ''' Each icon is drawn only when set, and is scaled to its size property rather than drawn at
    ''' its own size.
    ''' </summary>
    Private _BSIcoImageLeft As Image
    Private _BSIcoImageRight As Image
    Private _BSIcoSizeLeft As Size = New Size(16, 16)
    Private _BSIcoSizeRight As Size = New Size(16, 16)
    Private _BSTextLeft As String = ""
    Private _BSText As String = ""
    Private _BSTextRight As String = ""
    Private _BSTextRightRight As String = ""
    Private _BSTextFont As Font = New Font("微软雅黑", 10.0!, FontStyle.Bold)
    Private _BSTextFontLeft As Font = New Font("微软雅黑", 10.0!, FontStyle.Bold)
    Private _BSTextFontRight As Font = New Font("微软雅黑", 10.0!, FontStyle.Bold)
    Private _BSTextFontRightRight As Font = New Font("微软雅黑", 10.0!, FontStyle.Bold)
    ''' <summary>
    ''' The main and rightmost texts default to black, and the left and right texts to grey 102.
    ''' </summary>
    Private _BSTextColor As Color = Color.FromArgb(0, 0, 0)
    Private _BSTextColorLeft As Color = Color.FromArgb(102, 102, 102)
    Private _BSTextColorRight As Color = Color.FromArgb(102, 102, 102)
    Private _BSTextColorRightRight As Color = Color.FromArgb(0, 0, 0)
    ''' <summary>
    ''' Only Right changes the layout; any other value starts the line at x 0.
    ''' </summary>
    Private _TxtAlignment As ToolStripItemAlignment = ToolStripItemAlignment.Left
    ''' <summary>
    ''' The border is always drawn, but with the default Transparent colour it cannot be seen until
    ''' a colour is set.
    ''' </summary>
    Private _HeightLightBolorColor As Color = Color.Transparent

#Region "属性"
    <Category("BS"), Description("左边图标")> _
    Public Property BSIcoImageLeft() As Image
        Get
            Return Me._BSIcoImageLeft
        End Get
        Set(ByVal value As Image)
            Me._BSIcoImageLeft = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("右边图标")> _
    Public Property BSIcoImageRight() As Image
        Get
            Return Me._BSIcoImageRight
        End Get
        Set(ByVal value As Image)
            Me._BSIcoImageRight = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("左边图标大小")> _
    Public Property BSIcoSizeLeft() As Size
        Get
            Return Me._BSIcoSizeLeft
        End Get
        Set(ByVal value As Size)
            Me._BSIcoSizeLeft = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("右边图标大小")> _
    Public Property BSIcoSizeRight() As Size
        Get
            Return Me._BSIcoSizeRight
        End Get
        Set(ByVal value As Size)
            Me._BSIcoSizeRight = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("左边文字")> _
    Public Property BSTextLeft() As String
        Get
            Return Me._BSTextLeft
        End Get
        Set(ByVal value As String)
            Me._BSTextLeft = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("显示文字")> _
    Public Property BSText() As String
        Get
            Return Me._BSText
        End Get
        Set(ByVal value As String)
            Me._BSText = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("右边文字")> _
    Public Property BSTextRight() As String
        Get
            Return Me._BSTextRight
        End Get
        Set(ByVal value As String)
            Me._BSTextRight = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("最右边文字")> _
    Public Property BSTextRightRight() As String
        Get
            Return Me._BSTextRightRight
        End Get
        Set(ByVal value As String)
            Me._BSTextRightRight = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' A font of Nothing is harmless while its text is empty; with non-empty text, measuring in
    ''' OnPaint fails.
    ''' </summary>
    <Category("BS"), Description("显示文字的字体")> _
    Public Property BSTextFont() As Font
        Get
            Return Me._BSTextFont
        End Get
        Set(ByVal value As Font)
            Me._BSTextFont = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("左边文字的字体")> _
    Public Property BSTextFontLeft() As Font
        Get
            Return Me._BSTextFontLeft
        End Get
        Set(ByVal value As Font)
            Me._BSTextFontLeft = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("右边文字的字体")> _
    Public Property BSTextFontRight() As Font
        Get
            Return Me._BSTextFontRight
        End Get
        Set(ByVal value As Font)
            Me._BSTextFontRight = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("最右边文字的字体")> _
    Public Property BSTextFontRightRight() As Font
        Get
            Return Me._BSTextFontRightRight
        End Get
        Set(ByVal value As Font)
            Me._BSTextFontRightRight = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("显示文字的颜色")> _
    Public Property BSTextColor() As Color
        Get
            Return Me._BSTextColor
        End Get
        Set(ByVal value As Color)
            Me._BSTextColor = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("左边文字的颜色")> _
    Public Property BSTextColorLeft() As Color
        Get
            Return Me._BSTextColorLeft
        End Get
        Set(ByVal value As Color)
            Me._BSTextColorLeft = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("右边文字的颜色")> _
    Public Property BSTextColorRight() As Color
        Get
            Return Me._BSTextColorRight
        End Get
        Set(ByVal value As Color)
            Me._BSTextColorRight = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("最右边文字的颜色")> _
    Public Property BSTextColorRightRight() As Color
        Get
            Return Me._BSTextColorRightRight
        End Get
        Set(ByVal value As Color)
            Me._BSTextColorRightRight = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("整行内容靠左或靠右")> _
    Public Property TxtAlignment() As ToolStripItemAlignment
        Get
            Return Me._TxtAlignment
        End Get
        Set(ByVal value As ToolStripItemAlignment)
            Me._TxtAlignment = value
            Me.Invalidate()
        End Set
    End Property

    <Category("BS"), Description("边框颜色")> _
    Public Property HeightLightBolorColor() As Color
        Get
            Return Me._HeightLightBolorColor
        End Get
        Set(ByVal value As Color)
            Me._HeightLightBolorColor = value
            Me.Invalidate()
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Painting takes two passes over the same parts: the first measures the total width, and the
    ''' second draws from the chosen start point.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' The three arrays run in parallel in left-to-right order: left, main, right, rightmost.
        Dim texts() As String = {Me.BSTextLeft, Me.BSText, Me.BSTextRight, Me.BSTextRightRight}
        Dim fonts() As Font = {Me.BSTextFontLeft, Me.BSTextFont, Me.BSTextFontRight, Me.BSTextFontRightRight}
        Dim colors() As Color = {Me.BSTextColorLeft, Me.BSTextColor, Me.BSTextColorRight, Me.BSTextColorRightRight}
        ' A width stays 0 for empty or Nothing text, which both leaves it out of the total and
        ' skips it in the drawing loop.
        Dim widths(3) As Single
        ' 先量出整行的宽度, 靠右时从右边倒推起点.
        Dim total As Single = 0
        ' Icon widths count only when an image is set, matching when they are drawn below.
        If Me.BSIcoImageLeft IsNot Nothing Then total += Me.BSIcoSizeLeft.Width
        If Me.BSIcoImageRight IsNot Nothing Then total += Me.BSIcoSizeRight.Width
        For i As Integer = 0 To 3
            If Not String.IsNullOrEmpty(texts(i)) Then widths(i) = g.MeasureString(texts(i), fonts(i)).Width
            total += widths(i)
        Next
        ' With right alignment the start is Width minus total. For example, width 230 and total
        ' 180 start at x 50; a total wider than the control starts at a negative x and clips the
        ' left side.
        Dim x As Single = If(Me.TxtAlignment = ToolStripItemAlignment.Right, Me.Width - total, 0)
        If Me.BSIcoImageLeft IsNot Nothing Then
            ' The icon is centred vertically by integer division: height 38 and a 16-pixel icon
            ' put its top at 11.
            g.DrawImage(Me.BSIcoImageLeft, New Rectangle(CInt(x), (Me.Height - Me.BSIcoSizeLeft.Height) \ 2, Me.BSIcoSizeLeft.Width, Me.BSIcoSizeLeft.Height))
            x += Me.BSIcoSizeLeft.Width
        End If
        ' Text is centred vertically in the full control height and starts at the left of its
        ' slot.
        Dim format As New StringFormat With {.LineAlignment = StringAlignment.Center}
        For i As Integer = 0 To 3
            If widths(i) > 0 Then
                Using brush As New SolidBrush(colors(i))
                    ' The slot is one pixel wider than measured, leaving slack so rounding does
                    ' not wrap or trim the text.
                    g.DrawString(texts(i), fonts(i), brush, New RectangleF(x, 0, widths(i) + 1, Me.Height), format)
                End Using
                ' Advancing by the measured width makes the segments abut with no added gap.
                x += widths(i)
            End If
        Next
        If Me.BSIcoImageRight IsNot Nothing Then
            ' The right icon follows the last text directly and is not pinned to the control's
            ' right edge.
            g.DrawImage(Me.BSIcoImageRight, New Rectangle(CInt(x), (Me.Height - Me.BSIcoSizeRight.Height) \ 2, Me.BSIcoSizeRight.Width, Me.BSIcoSizeRight.Height))
        End If
        Using pen As New Pen(Me.HeightLightBolorColor)
            ' Width-1 and Height-1 keep the right and bottom border lines inside the drawable
            ' area.
            g.DrawRectangle(pen, 0, 0, Me.Width - 1, Me.Height - 1)
        End Using
    End Sub

End Class
End Namespace
