Imports System.Drawing
Imports System.Drawing.Design
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.ObjectSelectorEditor
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Namespace ALLENEX
Partial Public Class BSNavigationBarPanel

    Inherits BS.CG.WindowUI.BSPanel

    '定义文本颜色,背景颜色、
    Private _BSTextColor As Color = Color.FromArgb(102, 102, 102)
    Private _BSBackColor As Color = Color.FromArgb(255, 240, 241, 245)
    ''' <summary>
    ''' Hover darkening limit: each working channel may fall at most this far below BSBackColor, so
    ''' a default R of 240 with depth 5 stops at 235.
    ''' </summary>
    Private _BSColorDepth As Integer = 5
    Private MouseIsDown As Boolean = False

    ''' <summary>
    ''' BSColorA to BSColorB are the working colour that OnPaint fills with. The BSBackColor setter
    ''' resets them, and the jinru and likai ticks move them. Their defaults match _BSBackColor so
    ''' the first paint shows the plain back colour.
    ''' </summary>
    Private BSColorA As Integer = 255
    Private BSColorR As Integer = 240
    Private BSColorG As Integer = 241
    Private BSColorB As Integer = 245
    ''' <summary>
    ''' Amount added to or subtracted from every RGB channel on each timer tick.
    ''' </summary>
    Private BSColorLong As Integer = 1


    '分割线颜色
    Private _BSSegmentingLineColor As Color = Color.FromArgb(220, 220, 220)
    ''' <summary>
    ''' Each of these four flags adds a 1-pixel line in BSSegmentingLineColor along one edge when
    ''' painting.
    ''' </summary>
    Private _BSFrameTop As Boolean = False
    Private _BSFrameButton As Boolean = False
    Private _BSFrameLeft As Boolean = False
    Private _BSFrameRight As Boolean = False


    '定义显示图片
    Private _BSIcoImage As Bitmap
    '定义显示图片是否显示
    Private _BSIcoImageShow As Boolean = False


    Private _BSIsJianBian As Boolean = True

    ''' <summary>
    ''' Requested panel height. The getter returns this stored value, not the live Height, so the
    ''' two can differ after the control is resized some other way.
    ''' </summary>
    Private _BSPanelHight As Integer = 100

    <CategoryAttribute("BS")> _
    <DescriptionAttribute("内容的高度")> _
    Public Property BSPanelHight() As Integer
        Get
            Return Me._BSPanelHight
        End Get
        Set(ByVal Value As Integer)
            Me._BSPanelHight = Value
            ' Applying the value to Height raises Resize, which also repaints.
            Me.Height = Me._BSPanelHight
            Me.Invalidate()
        End Set
    End Property


    <DescriptionAttribute("是否渐变显示")> _
    <CategoryAttribute("BS")> _
    Public Property BSIsJianBian() As Boolean
        Get
            Return Me._BSIsJianBian
        End Get
        Set(ByVal Value As Boolean)
            ' No repaint here. The flag is read only on mouse enter and leave, so a fade that is
            ' already running finishes even after the flag is turned off.
            Me._BSIsJianBian = Value

        End Set
    End Property

    <CategoryAttribute("BS")> _
    <DescriptionAttribute("显示图标")> _
    Public Property BSIcoImageShow() As Boolean
        Get
            Return Me._BSIcoImageShow
        End Get
        Set(ByVal Value As Boolean)
            Me._BSIcoImageShow = Value
            Me.Refresh()
        End Set
    End Property

    <DescriptionAttribute("图标")> _
    <CategoryAttribute("BS")> _
    Public Property BSIcoImage() As Bitmap
        Get
            Return Me._BSIcoImage
        End Get
        Set(ByVal Value As Bitmap)
            ' Both branches store Value. A Nothing image simply makes OnPaint skip the icon.
            If (Value Is Nothing) Then
                Me._BSIcoImage = Nothing
            Else
                Me._BSIcoImage = Value
            End If
            Me.Refresh()
        End Set
    End Property



    Public Property BSFrameRight() As Boolean
        Get
            Return Me._BSFrameRight
        End Get
        Set(ByVal Value As Boolean)
            Me._BSFrameRight = Value
            Me.Refresh()
        End Set
    End Property

    Public Property BSFrameLeft() As Boolean
        Get
            Return Me._BSFrameLeft
        End Get
        Set(ByVal Value As Boolean)
            Me._BSFrameLeft = Value
            Me.Refresh()
        End Set
    End Property

    Public Property BSFrameButton() As Boolean
        Get
            Return Me._BSFrameButton
        End Get
        Set(ByVal Value As Boolean)
            Me._BSFrameButton = Value
            Me.Refresh()
        End Set
    End Property

    Public Property BSFrameTop() As Boolean
        Get
            Return Me._BSFrameTop
        End Get
        Set(ByVal Value As Boolean)
            Me._BSFrameTop = Value
            Me.Refresh()
        End Set
    End Property

    Public Property BSSegmentingLineColor() As Color
        Get
            Return Me._BSSegmentingLineColor
        End Get
        Set(ByVal Value As Color)
            Me._BSSegmentingLineColor = Value
            Me.Refresh()
        End Set
    End Property

    Public Property BSColorDepth() As Integer
        Get
            Return Me._BSColorDepth
        End Get
        Set(ByVal Value As Integer)
            Me._BSColorDepth = Value
            Me.Refresh()
        End Set
    End Property

    Public Property BSTextColor() As Color
        Get
            Return Me._BSTextColor
        End Get
        Set(ByVal Value As Color)
            Me._BSTextColor = Value
            Me.Refresh()
        End Set
    End Property

    Public Property BSBackColor() As Color
        Get
            Return Me._BSBackColor
        End Get
        Set(ByVal Value As Color)
            Me._BSBackColor = Value
            ' Copying the channels back into the working fields cancels any partly finished hover
            ' fade, so the next paint shows the new colour exactly. Alpha is copied too, and
            ' neither timer ever changes it.
            BSColorA = Me._BSBackColor.A
            BSColorR = Me._BSBackColor.R
            BSColorG = Me._BSBackColor.G
            BSColorB = Me._BSBackColor.B
            ' The base control's BackColor is kept in step so anything the base class paints uses
            ' the same colour.
            Me.BackColor = Me._BSBackColor
            Me.Refresh()
        End Set
    End Property

    Private Sub BSNavigationBarPanel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        '进入按钮
        If Me.BSIsJianBian Then
            ' Enabling one timer and disabling the other means only one of them changes the
            ' working channels at a time. A fade in one direction can start from wherever the
            ' other stopped.
            Me.jinru.Enabled = True
            Me.likai.Enabled = False
        End If
    End Sub

    Private Sub BSNavigationBarPanel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        '离开按钮
        If Me.BSIsJianBian Then
            Me.jinru.Enabled = False
            Me.likai.Enabled = True
        End If
    End Sub

    Private Sub BSNavigationBarPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        '点击上
        Me.MouseIsDown = True
        Me.Refresh()
    End Sub

    Private Sub BSNavigationBarPanel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        '点击上
        Me.MouseIsDown = False
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' 先让 BSPanel 画完, 再画导航栏自己的底色、边线和图标, 不被 BSPanel 的背景盖住.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Calling the base first lets this panel's fill, edge lines and icon draw over whatever
        ' BSPanel paints.
        MyBase.OnPaint(e)
        BSNavigationBarPanel_Paint(Me, e)
    End Sub
    Private Sub BSNavigationBarPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Try
            Dim rect As New Rectangle(0, 0, Me.Width, Me.Height)
            ' Both gradient end colours are the same working colour, so the brush fills the whole
            ' client area with one solid colour.
            Dim ColorBrush As New System.Drawing.Drawing2D.LinearGradientBrush(rect, Color.FromArgb(BSColorA, BSColorR, BSColorG, BSColorB), Color.FromArgb(BSColorA, BSColorR, BSColorG, BSColorB), Drawing2D.LinearGradientMode.Horizontal)
            e.Graphics.FillRectangle(ColorBrush, rect)

            If Me.BSFrameTop Then
                Dim TP1 As New Point(0, 0)
                ' Width - 1 is the last visible pixel column. Using Width would draw one pixel
                ' outside the control.
                Dim TP2 As New Point(Me.Width - 1, 0)
                Dim TPen As New Pen(Me.BSSegmentingLineColor, 1)
                e.Graphics.DrawLine(TPen, TP1, TP2)
            End If

            If Me.BSFrameButton Then
                Dim TP1 As New Point(0, Me.Height - 1)
                Dim TP2 As New Point(Me.Width - 1, Me.Height - 1)
                Dim TPen As New Pen(Me.BSSegmentingLineColor, 1)
                e.Graphics.DrawLine(TPen, TP1, TP2)
            End If

            If Me.BSFrameLeft Then
                Dim TP1 As New Point(0, 0)
                Dim TP2 As New Point(0, Me.Height - 1)
                Dim TPen As New Pen(Me.BSSegmentingLineColor, 1)
                e.Graphics.DrawLine(TPen, TP1, TP2)
            End If

            If Me.BSFrameRight Then
                Dim TP1 As New Point(Me.Width - 1, 0)
                Dim TP2 As New Point(Me.Width - 1, Me.Height - 1)
                Dim TPen As New Pen(Me.BSSegmentingLineColor, 1)
                e.Graphics.DrawLine(TPen, TP1, TP2)
            End If


            Dim icoSize As New Size(0, 0)
            ' With no image or the show flag off, icoSize stays 0 by 0 and only the background and
            ' edges are painted.
            If Not _BSIcoImage Is Nothing And Me.BSIcoImageShow Then
                icoSize = _BSIcoImage.Size
                ' The icon is centred. Each "/" gives a Double that is then converted to Integer
                ' with round-half-to-even, so width 100 and icon width 31 give (69)/2 = 34.5,
                ' which becomes x = 34.
                Dim ipoint As New Point((Me.Width - Me._BSIcoImage.Width) / 2, (Me.Height - icoSize.Height) / 2)
                If (Me.MouseIsDown) Then
                    ipoint.Offset(1, 1)
                Else
                    ipoint.Offset(0, 0)
                End If
                e.Graphics.DrawImage(Me._BSIcoImage, ipoint)
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub jinru_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles jinru.Tick
        ' Darkening step. Starting from R 240 with depth 5 and step 1, the ticks give 239, 238,
        ' 237, 236, 235. At 235 the difference reaches 5, the value is pinned to BSBackColor.R -
        ' depth, and the fade stops.
        BSColorR -= BSColorLong
        If (Me.BSBackColor.R - BSColorR >= Me._BSColorDepth) Then
            BSColorR = Me.BSBackColor.R - Me._BSColorDepth
        End If
        ' A channel below the depth cannot go a full depth lower, so it is held at 0 instead of
        ' going negative.
        If BSColorR < 0 Then
            BSColorR = 0
        End If

        BSColorG -= BSColorLong
        If (Me.BSBackColor.G - BSColorG >= Me._BSColorDepth) Then
            BSColorG = Me.BSBackColor.G - Me._BSColorDepth
        End If
        If BSColorG < 0 Then
            BSColorG = 0
        End If

        BSColorB -= BSColorLong
        If (Me.BSBackColor.B - BSColorB >= Me._BSColorDepth) Then
            BSColorB = Me.BSBackColor.B - Me._BSColorDepth
        End If
        If BSColorB < 0 Then
            BSColorB = 0
        End If

        ' The fade stops as soon as any channel has darkened by the full depth. All three channels
        ' start from BSBackColor and move by the same step, so they normally reach it together.
        If Me.BSBackColor.R - BSColorR >= Me._BSColorDepth Or Me.BSBackColor.G - BSColorG >= Me._BSColorDepth Or Me.BSBackColor.B - BSColorB >= Me._BSColorDepth Then
            Me.jinru.Enabled = False
        Else
            '退到0作为结束标志
            If (BSColorR = 0 And BSColorG = 0 And BSColorB = 0) Then
                Me.jinru.Enabled = False
            End If
        End If

        Me.Refresh()
    End Sub

    Private Sub likai_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles likai.Tick
        ' The reverse fade brightens each channel by the step and caps it at the BSBackColor
        ' value, so 235 returns to 240 after five ticks.
        BSColorR += BSColorLong
        If (BSColorR > Me.BSBackColor.R) Then
            BSColorR = Me.BSBackColor.R
        End If

        BSColorG += BSColorLong
        If (BSColorG > Me.BSBackColor.G) Then
            BSColorG = Me.BSBackColor.G
        End If

        BSColorB += BSColorLong
        If (BSColorB > Me.BSBackColor.B) Then
            BSColorB = Me.BSBackColor.B
        End If

        ' The timer stops once any channel is back at its BSBackColor value. The panel then looks
        ' exactly like the plain back colour again.
        If Me.BSBackColor.R - BSColorR <= 0 Or Me.BSBackColor.G - BSColorG <= 0 Or Me.BSBackColor.B - BSColorB <= 0 Then
            Me.likai.Enabled = False
        Else
            If (BSColorR = Me.BSBackColor.R And BSColorG = Me.BSBackColor.G And BSColorB = Me.BSBackColor.B) Then
                Me.likai.Enabled = False
            End If
        End If

        Me.Refresh()
    End Sub

    Private Sub BSNavigationBarPanel_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The edge lines and the centred icon depend on Width and Height, so the whole control is
        ' repainted after any size change.
        Me.Refresh()
    End Sub

End Class
End Namespace
