' Draws a rounded-border panel with a centred icon whose opacity rises when the mouse enters or is
' released and falls when the mouse leaves or is pressed. The mouse overrides only set one of two
' direction flags and start Timer1. Each tick steps BSpacity by 0.05 between the resting 0.8 and
' full 1 and stops the timer at either end. Painting draws the border through GDIHelper and then
' the icon with its alpha scaled by BSpacity.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DalnoNix.BS.CG.WindowUI

Namespace DalnoNix
<DefaultEvent("Click")> _
<ToolboxBitmap(GetType(Button))> _
Public Class BSImgAutoButton : Inherits BSPanel

    Private _Offset As Point = New Point(0, 0)
    Private _CornerRadius As Integer = 1
    Private _HeightLightBolorColor As Color = Color.FromArgb(0, 125, 255)
    Private _BSIcoImageLeft As Bitmap
    Private _BSIcoSizeLeft As Size = New Size(16, 16)
    Private _jinru As Boolean = False
    Private _likai As Boolean = False
    ''' <summary>
    ''' _pacity is the resting opacity and the floor of the fade, and _pacityOffset is the step per
    ''' tick.
    ''' </summary>
    Private _pacity As Double = 0.8
    Private _pacityOffset As Double = 0.05
    Private _BSpacity As Double = _pacity
    Private _IsJiaoDian As Boolean = False
#Region " 属性 "

    <Browsable(True)> <Category("TXProperties")> <Description("是否是焦点")> _
    Public Property BSIsJiaoDian() As Boolean
        Get
            Return _IsJiaoDian
        End Get
        Set(ByVal value As Boolean)
            _IsJiaoDian = value
        End Set
    End Property

    <Browsable(True)> <Category("TXProperties")> <Description("图片偏移")> _
    Public Property BSOffset() As Point
        Get
            Return _Offset
        End Get
        Set(ByVal value As Point)
            _Offset = value
            Invalidate()
        End Set
    End Property

    <Browsable(True)> <Category("TXProperties")> <Description("图片透明度")> _
    Public Property BSpacity As Double
        Get
            Return _BSpacity
        End Get
        Set(ByVal value As Double)
            _BSpacity = value
            Invalidate()
        End Set
    End Property

    <Description("图标")> <Category("BS")> _
    Public Property BSIcoImageLeft() As Bitmap
        Get
            Return _BSIcoImageLeft
        End Get
        Set(ByVal value As Bitmap)
            If value Is Nothing Then
                _BSIcoImageLeft = Nothing
            Else
                _BSIcoImageLeft = value
            End If
            Invalidate()
        End Set
    End Property

    <Description("图标大小")> <Category("BS")> _
    Public Property BSIcoSizeLeft() As Size
        Get
            Return _BSIcoSizeLeft
        End Get
        Set(ByVal value As Size)
            _BSIcoSizeLeft = value
            Invalidate()
        End Set
    End Property

    <Browsable(True)> <Category("TXProperties")> <Description("圆角的半径值")> <DefaultValue(1)> _
   Public Property CornerRadius() As Integer
        Get
            Return _CornerRadius
        End Get
        Set(ByVal value As Integer)
            _CornerRadius = value
            Invalidate()
        End Set
    End Property

    <Browsable(True)> <Category("TXProperties")> <Description("边框的高亮色")> _
    Public Property HeightLightBolorColor() As Color
        Get
            Return _HeightLightBolorColor
        End Get
        Set(ByVal value As Color)
            _HeightLightBolorColor = value
        End Set
    End Property

#End Region

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' MyBase.OnPaint is not called, so the base painting and any Paint event handlers do not
        ' run for this control.
        DrawBorder(e.Graphics)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        ' Each override sets the two flags to opposite values, so each tick of Timer1_Tick runs at
        ' most one of its branches.
        _jinru = True
        _likai = False
        Timer1.Start()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        _likai = True
        _jinru = False
        Timer1.Start()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Pressing dims the icon back toward the resting opacity, and release brightens it again.
        _likai = True
        _jinru = False
        Timer1.Start()
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        _jinru = True
        _likai = False
        Timer1.Start()
        MyBase.OnMouseUp(e)
    End Sub

    Private Sub DrawBorder(ByVal g As Graphics)
        GDIHelper.InitializeGraphics(g)
        ' Width - 1 and Height - 1 keep the one-pixel border inside the client area.
        Dim bounds As New Rectangle(0, 0, Width - 1, Height - 1)
        Dim roundPath As New RoundRectangle(bounds, CornerRadius)
        ' The border path is drawn twice, first in BackColor and then in the highlight color,
        ' before the outer border.
        GDIHelper.DrawPathBorder(g, roundPath, Me.BackColor)
        GDIHelper.DrawPathBorder(g, roundPath, _HeightLightBolorColor)

        '外边框
        GDIHelper.DrawPathOuterBorder(g, roundPath, _HeightLightBolorColor, 1)

        ' The icon is centred and then shifted by BSOffset; a 40-pixel-wide control with a
        ' 16-pixel icon puts it at x = 20 - 8 = 12.
        Dim p As Point = New Point((Width / 2) - (BSIcoSizeLeft.Width / 2) + BSOffset.X, (Height / 2) - (BSIcoSizeLeft.Height / 2) + BSOffset.Y)
        If (BSIcoImageLeft IsNot Nothing) Then
            Dim btImageAttr As New Imaging.ImageAttributes
            ' A new ColorMatrix starts as the identity, so setting only Matrix33 multiplies each
            ' pixel's alpha by BSpacity and leaves the colors unchanged.
            btImageAttr.SetColorMatrix(New Imaging.ColorMatrix With {.Matrix33 = BSpacity})
            g.DrawImage(BSIcoImageLeft, New Rectangle(p.X, p.Y, BSIcoSizeLeft.Width, BSIcoSizeLeft.Height), 0, 0, BSIcoImageLeft.Width, BSIcoImageLeft.Height, GraphicsUnit.Pixel, btImageAttr)
            btImageAttr.Dispose()
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If (_jinru) Then
            ' From 0.8 the fade needs about four steps to reach 1, and the clamp absorbs rounding
            ' in the Double sums; each assignment also invalidates through the property setter.
            BSpacity = BSpacity + _pacityOffset
            If (BSpacity >= 1) Then
                BSpacity = 1
                Timer1.Stop()
                _jinru = False
            End If
            Invalidate()
        End If
        If (_likai) Then
            BSpacity = BSpacity - _pacityOffset
            ' The fade down clamps at the resting opacity, not at zero, so the icon never
            ' disappears.
            If (BSpacity <= _pacity) Then
                BSpacity = _pacity
                Timer1.Stop()
                _likai = False
            End If
            Invalidate()
        End If
    End Sub

End Class
End Namespace
