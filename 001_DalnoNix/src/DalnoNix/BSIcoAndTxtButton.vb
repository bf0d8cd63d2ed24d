' Draws a button-like control with an optional icon at the left, text beside it, optional divider
' and edge lines, and a background that darkens while hovered or focused and fades back
' afterwards. Two timers drive the fade: jinru lowers the working channels BSColorR, BSColorG and
' BSColorB a step per tick, and likai raises them back toward BSBackColor. Each tick forces a
' repaint that fills with the current working color. Mouse enter, mouse leave and the IsJiaoDian
' setter only switch which timer is enabled, each enabling one and disabling the other. Setting
' IsJiaoDian to True also clears the flag on its siblings of this type, so that only one button in
' a parent keeps its highlight.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace DalnoNix
<DefaultEvent("Click")> _
<ToolboxBitmap(GetType(Button))> _
<Description("百思按钮控件")> _
Public Class BSIcoAndTxtButton
    Private _BSTextColor As Color = Color.FromArgb(0, 0, 0)
    Private _BSTextFont As Font = New Font("宋体", 9)
    Private _BSText As String
    Private _BSBackColor As Color = Color.FromArgb(255, 255, 255)
    ''' <summary>
    ''' How far, in channel units, the hover color may drop below BSBackColor before the darkening
    ''' timer stops; with the default 5, steps of 2 and a white base, the channels go 253, 251, 249
    ''' and the fade stops on the third tick.
    ''' </summary>
    Private _BSColorDepth As Integer = 5
    ''' <summary>
    ''' True between MouseDown and MouseUp; Paint then shifts the icon and text one pixel right and
    ''' down.
    ''' </summary>
    Private MouseIsDown As Boolean = False
    ''' <summary>
    ''' Working color used for the fill. A is copied from BSBackColor and never animated, while R, G
    ''' and B are moved by the timers in steps of BSColorLong and start at 255 to match the default
    ''' white back color.
    ''' </summary>
    Private BSColorA As Integer = 255, BSColorR As Integer = 255, BSColorG As Integer = 255, BSColorB As Integer = 255, BSColorLong As Integer = 2
    Private _BSIcoImage As Bitmap
    Private _BSIcoSize As Size = New Size(16, 16)
    ''' <summary>
    ''' Shared color for both divider lines and the four optional edge lines.
    ''' </summary>
    Private _BSSegmentingLineColor As Color = Color.FromArgb(240, 241, 245)
    Private _BSShowSegmentingLineLeft As Boolean = False
    Private _BSShowSegmentingLineRight As Boolean = False
    ''' <summary>
    ''' Divider length as a percentage of the control height, kept in 0 to 100 by its setter.
    ''' </summary>
    Private _BSShowSegmentingLineChang As Integer = 50
    Private _BSFrameTop As Boolean = False
    Private _BSFrameButton As Boolean = False
    Private _BSFrameLeft As Boolean = False
    Private _BSFrameRight As Boolean = False
    ''' <summary>
    ''' Added to the icon position and to the left edge of the text; the text ignores the Y part.
    ''' </summary>
    Private _Offset As Point = New Point(0, 0)
    Private _IsJiaoDian As Boolean = False
    Private _BSIsJianBianBK As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "-属性-"

    <Browsable(False)> <Category("TXProperties")> <Description("控件是否处于焦点状态")> <DefaultValue("False")> _
    Public Property IsJiaoDian() As Boolean
        Get
            Return _IsJiaoDian
        End Get
        Set(ByVal value As Boolean)
            _IsJiaoDian = value
            If (_IsJiaoDian = True) Then
                ' Focus starts the darkening fade, and MouseLeave returns early while this is
                ' True, so the highlight stays after the mouse goes.
                jinru.Enabled = True
                likai.Enabled = False
                Try
                    ' This works in any parent. With no parent the loop throws here, the exception
                    ' is swallowed, and no other button changes.
                    For Each control_ As Control In Parent.Controls
                        ' An exception for one sibling is swallowed here, so the loop goes on to
                        ' the rest.
                        Try
                            If (TypeOf control_ Is BSIcoAndTxtButton) Then
                                If Not control_.Equals(Me) Then
                                    Dim otherButton As BSIcoAndTxtButton = DirectCast(control_, BSIcoAndTxtButton)
                                    ' Clearing a sibling runs its setter down the Else branch,
                                    ' which starts its fade back without walking the parent again,
                                    ' so the recursion never goes deeper than one level.
                                    otherButton.IsJiaoDian = False
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                Catch ex As Exception
                End Try
            Else
                ' Losing focus starts the fade back to BSBackColor even while the mouse is still
                ' over the control.
                jinru.Enabled = False
                likai.Enabled = True
            End If
            Invalidate()
        End Set
    End Property

#End Region

    <Browsable(True)> <Category("TXProperties")> <Description("内部的偏移量")> <DefaultValue(GetType(Point), "0,0")> _
    Public Property BSOffset() As Point
        Get
            Return _Offset
        End Get
        Set(ByVal value As Point)
            _Offset = value
            Invalidate()
        End Set
    End Property

    Public Property BSFrameRight() As Boolean
        Get
            Return _BSFrameRight
        End Get
        Set(ByVal value As Boolean)
            _BSFrameRight = value
            Invalidate()
        End Set
    End Property

    Public Property BSFrameLeft() As Boolean
        Get
            Return _BSFrameLeft
        End Get
        Set(ByVal value As Boolean)
            _BSFrameLeft = value
            Invalidate()
        End Set
    End Property

    Public Property BSFrameButton() As Boolean
        Get
            Return _BSFrameButton
        End Get
        Set(ByVal value As Boolean)
            _BSFrameButton = value
            Invalidate()
        End Set
    End Property

    Public Property BSFrameTop() As Boolean
        Get
            Return _BSFrameTop
        End Get
        Set(ByVal value As Boolean)
            _BSFrameTop = value
            Invalidate()
        End Set
    End Property

    Public Property BSShowSegmentingLineChang() As Integer
        Get
            Return _BSShowSegmentingLineChang
        End Get
        Set(ByVal value As Integer)
            ' Clamping keeps the divider length computed in Paint between zero and the full
            ' height.
            If (value > 100) Then : value = 100 : End If
            If (value < 0) Then : value = 0 : End If
            _BSShowSegmentingLineChang = value
            Invalidate()
        End Set
    End Property

    Public Property BSShowSegmentingLineRight() As Boolean
        Get
            Return _BSShowSegmentingLineRight
        End Get
        Set(ByVal value As Boolean)
            _BSShowSegmentingLineRight = value
            Invalidate()
        End Set
    End Property

    Public Property BSShowSegmentingLineLeft() As Boolean
        Get
            Return _BSShowSegmentingLineLeft
        End Get
        Set(ByVal value As Boolean)
            _BSShowSegmentingLineLeft = value
            Invalidate()
        End Set
    End Property

    Public Property BSSegmentingLineColor() As Color
        Get
            Return _BSSegmentingLineColor
        End Get
        Set(ByVal value As Color)
            _BSSegmentingLineColor = value
            Invalidate()
        End Set
    End Property

    <Description("图标")> <Category("BS")> _
    Public Property BSIcoImage() As Bitmap
        Get
            Return _BSIcoImage
        End Get
        Set(ByVal value As Bitmap)
            If value Is Nothing Then
                _BSIcoImage = Nothing
            Else
                _BSIcoImage = value
            End If
            Invalidate()
        End Set
    End Property

    <Description("图标大小")> <Category("BS")> _
    Public Property BSIcoSize() As Size
        Get
            Return _BSIcoSize
        End Get
        Set(ByVal value As Size)
            _BSIcoSize = value
            Invalidate()
        End Set
    End Property

    Public Property BSColorDepth() As Integer
        Get
            Return _BSColorDepth
        End Get
        Set(ByVal value As Integer)
            ' Not clamped; with zero or less the first darkening tick already meets the stop
            ' condition.
            _BSColorDepth = value
            Invalidate()
        End Set
    End Property

    Public Property BSText() As String
        Get
            Return _BSText
        End Get
        Set(ByVal value As String)
            _BSText = value
            Invalidate()
        End Set
    End Property

    Public Property BSTextFont() As Font
        Get
            Return _BSTextFont
        End Get
        Set(ByVal value As Font)
            _BSTextFont = value
            Invalidate()
        End Set
    End Property

    Public Property BSTextColor() As Color
        Get
            Return _BSTextColor
        End Get
        Set(ByVal value As Color)
            _BSTextColor = value
            Invalidate()
        End Set
    End Property

    Public Property BSBackColor() As Color
        Get
            Return _BSBackColor
        End Get
        Set(ByVal value As Color)
            _BSBackColor = value
            ' The working channels are overwritten here, so the fill snaps to the new color at
            ' once, and any running timer continues from it.
            BSColorA = _BSBackColor.A
            BSColorR = _BSBackColor.R
            BSColorG = _BSBackColor.G
            BSColorB = _BSBackColor.B
            Invalidate()
        End Set
    End Property

    <Description("是否渐变边框")> <Category("BS")> _
    Public Property BSIsJianBianBK() As Boolean
        Get
            Return _BSIsJianBianBK
        End Get
        Set(ByVal value As Boolean)
            ' Unlike the other setters this one does not invalidate, so the new style shows at the
            ' next repaint.
            _BSIsJianBianBK = value
        End Set
    End Property

#Region "事件"

    Private Sub BSIcoAndTxtButton_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub BSIcoAndTxtButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
        ' Hover enables the darkening timer and stops any fade back in progress; the channels
        ' continue from wherever the previous fade left them.
        jinru.Enabled = True
        likai.Enabled = False
    End Sub

    Private Sub BSIcoAndTxtButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        ' A focused button keeps its highlight.
        If IsJiaoDian Then Return
        jinru.Enabled = False
        likai.Enabled = True
    End Sub

    ''' <summary>
    ''' Press state only changes the one-pixel shift of icon and text; the fill color is left to the
    ''' timers.
    ''' </summary>
    Private Sub BSIcoAndTxtButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        MouseIsDown = True
        Invalidate()
    End Sub

    Private Sub BSIcoAndTxtButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        MouseIsDown = False
        Invalidate()
    End Sub

    Private Sub BSIcoAndTxtButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

        ' Both gradient brushes below use the same color at both ends, so either branch fills one
        ' solid color taken from the working channels.
        If BSIsJianBianBK Then
            '渐变边框
            Dim rect As New Rectangle(4, 4, Width - 8, Height - 8)
            ' In this style the fill is inset 4 pixels on every side.
            Dim lgbg As New Drawing2D.LinearGradientBrush(rect, Color.FromArgb(BSColorA, BSColorR, BSColorG, BSColorB), Color.FromArgb(BSColorA, BSColorR, BSColorG, BSColorB), Drawing2D.LinearGradientMode.Horizontal)
            e.Graphics.FillRectangle(lgbg, rect)
            lgbg.Dispose()
            Dim r2 As New Rectangle(20, 20, 20, 20)
            ' The skin bitmap from resources is drawn after the fill, over the whole client
            ' rectangle, so it lies on top of the fill.
            DALNONIXWin.ImageDrawRect.DrawRect(e.Graphics, My.Resources.dalnonix_skin, Me.ClientRectangle, Rectangle.FromLTRB(r2.X, r2.Y, r2.Width, r2.Height), 1, 1)
        Else
            '非渐变边框
            Dim rect As New Rectangle(0, 0, Width, Height)
            ' Without that style the working color fills the entire control.
            Dim lgbg As New Drawing2D.LinearGradientBrush(rect, Color.FromArgb(BSColorA, BSColorR, BSColorG, BSColorB), Color.FromArgb(BSColorA, BSColorR, BSColorG, BSColorB), Drawing2D.LinearGradientMode.Horizontal)
            e.Graphics.FillRectangle(lgbg, rect)
            lgbg.Dispose()
        End If
        Dim bsSize As Size = BSIcoSize
        If (_BSIcoImage IsNot Nothing) Then
            ' The icon sits 15 pixels from the left and is centred vertically: for Height 30 and a
            ' 16-pixel icon, (30 - 16) / 2 gives y = 7, and BSOffset is added when drawing.
            Dim p2 As Point = New Point(15, (Height - bsSize.Height) / 2)
            If MouseIsDown Then
                p2.Offset(1, 1)
            Else
                p2.Offset(0, 0)
            End If
            e.Graphics.DrawImage(_BSIcoImage, New Rectangle(p2.X + BSOffset.X, p2.Y + BSOffset.Y, bsSize.Width, bsSize.Height))
        End If
        ' The text area starts the icon width plus 18 pixels from the left even when no icon is
        ' set, so the text keeps its place; the default 16-pixel icon puts it at x = 34 plus
        ' BSOffset.X. Its width is the whole control width, so it reaches past the right edge.
        Dim rect2 As New Rectangle(bsSize.Width + 18 + BSOffset.X, 1, Width, Height)
        If MouseIsDown Then
            rect2.Offset(1, 1)
        Else
            rect2.Offset(0, 0)
        End If
        Dim semf As New StringFormat
        ' The text is left-aligned in that area and centred vertically.
        semf.Alignment = StringAlignment.Near
        semf.LineAlignment = StringAlignment.Center
        Dim bru_word As New SolidBrush(BSTextColor)
        '画字
        e.Graphics.DrawString(BSText, BSTextFont, bru_word, rect2, semf)
        bru_word.Dispose()
        semf.Dispose()
        If (BSShowSegmentingLineLeft) Then
            ' The divider length is a share of the height: Height 40 with the default 50 gives cd
            ' = 20, drawn from y = 10 to y = 30, while a percentage of 0 gives cd = 0 and the
            ' check skips the line.
            Dim cd As Integer = Height * (BSShowSegmentingLineChang / 100)
            If (cd > 0 And cd <= Height) Then
                Dim cx As New Point(0, (Height - cd) / 2)
                Dim cy As New Point(0, (Height - cd) / 2 + cd)
                Dim pe As New Pen(BSSegmentingLineColor, 1)
                e.Graphics.DrawLine(pe, cx, cy)
                pe.Dispose()
            End If
        End If
        If (BSShowSegmentingLineRight) Then
            Dim cd As Integer = Height * (BSShowSegmentingLineChang / 100)
            If (cd > 0 And cd <= Height) Then
                ' The right divider uses x = Width - 1 so the one-pixel line falls on the last
                ' visible column.
                Dim cx As New Point(Width - 1, (Height - cd) / 2)
                Dim cy As New Point(Width - 1, (Height - cd) / 2 + cd)
                Dim pe As New Pen(BSSegmentingLineColor, 1)
                e.Graphics.DrawLine(pe, cx, cy)
                pe.Dispose()
            End If
        End If
        ' Edge lines are drawn after the text and dividers, so they sit on top of them;
        ' BSFrameButton draws the bottom edge.
        If (BSFrameTop) Then
            Dim cx As New Point(0, 0)
            Dim cy As New Point(Width - 1, 0)
            Dim pe As New Pen(BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(pe, cx, cy)
            pe.Dispose()
        End If
        If (BSFrameButton) Then
            Dim cx As New Point(0, Height - 1)
            Dim cy As New Point(Width - 1, Height - 1)
            Dim pe As New Pen(BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(pe, cx, cy)
            pe.Dispose()
        End If
        If (BSFrameLeft) Then
            Dim cx As New Point(0, 0)
            Dim cy As New Point(0, Height - 1)
            Dim pe As New Pen(BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(pe, cx, cy)
            pe.Dispose()
        End If
        If (BSFrameRight) Then
            Dim cx As New Point(Width - 1, 0)
            Dim cy As New Point(Width - 1, Height - 1)
            Dim pe As New Pen(BSSegmentingLineColor, 1)
            e.Graphics.DrawLine(pe, cx, cy)
            pe.Dispose()
        End If
    End Sub

    Private Sub jinru_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles jinru.Tick
        ' Each channel drops by BSColorLong and is clamped at 0.
        BSColorR = BSColorR - BSColorLong
        If BSColorR < 0 Then : BSColorR = 0 : End If
        BSColorG = BSColorG - BSColorLong
        If BSColorG < 0 Then : BSColorG = 0 : End If
        BSColorB = BSColorB - BSColorLong
        If BSColorB < 0 Then : BSColorB = 0 : End If
        ' The fade stops as soon as any one channel is BSColorDepth or more below its base. It
        ' also stops once all three reach 0, which ends it for dark bases that cannot drop that
        ' far, such as black, where the difference stays 0.
        If (BSBackColor.R - BSColorR >= BSColorDepth Or BSBackColor.G - BSColorG >= BSColorDepth Or BSBackColor.B - BSColorB >= BSColorDepth) Then
            jinru.Enabled = False
        ElseIf ((BSColorR = 0) And (BSColorG = 0) And (BSColorB = 0)) Then
            jinru.Enabled = False
        End If
        ' Refresh repaints at once rather than waiting for the next paint cycle, so each step of
        ' the fade is drawn.
        Refresh()
    End Sub

    ''' <summary>
    ''' Each tick adds 2, capped at the base. It stops once every channel is back at its base
    ''' value.
    ''' </summary>
    Private Sub likai_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles likai.Tick
        BSColorR = BSColorR + BSColorLong
        If BSColorR > BSBackColor.R Then : BSColorR = BSBackColor.R : End If
        BSColorG = BSColorG + BSColorLong
        If BSColorG > BSBackColor.G Then : BSColorG = BSBackColor.G : End If
        BSColorB = BSColorB + BSColorLong
        If BSColorB > BSBackColor.B Then : BSColorB = BSBackColor.B : End If
        ' The caps above keep every channel from passing its base, so the timer stops on the tick
        ' where all three arrive.
        If (BSBackColor.R - BSColorR <= 0 And BSBackColor.G - BSColorG <= 0 And BSBackColor.B - BSColorB <= 0) Then
            likai.Enabled = False
        ElseIf ((BSColorR = BSBackColor.R) And (BSColorG = BSBackColor.G) And (BSColorB = BSBackColor.B)) Then
            likai.Enabled = False
        End If
        ' Repaints at once, as the darkening tick does, so the way back is drawn step by step.
        Refresh()
    End Sub

#End Region

End Class
End Namespace
