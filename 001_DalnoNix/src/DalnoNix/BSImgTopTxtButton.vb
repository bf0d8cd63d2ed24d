' Draws a button whose icon sits centred at the top and whose caption sits centred at the bottom,
' with optional segmenting lines and frame edges. All of it is painted in the Paint handler from
' the backing fields that the property setters update before invalidating. Hovering or selecting
' enables jinru, whose Tick handler darkens the current fill colour a step at a time; leaving or
' deselecting enables likai, which brightens it back to BSBackColor. The four BSColor channel
' fields are that shared, animated fill colour: BSBackColor resets them, the tick handlers move
' them and Paint reads them. IsJiaoDian makes the selection exclusive among sibling buttons, and
' pressing the mouse shifts icon and text by one pixel.
Imports System.ComponentModel
Imports System.Drawing
Namespace DalnoNix
<ToolboxBitmap(GetType(Button)), Description("百思按钮控件"), DefaultEvent("Click")> _
Public Class BSImgTopTxtButton


#Region "提示"
    Dim _BSTextColor As Color = Color.FromArgb(0, 0, 0)
    Dim _BSTextFont As Font = New Font("宋体", 9)
    Dim _BSText As String
    Dim _BSBackColor As Color = Color.FromArgb(255, 255, 255)
    ''' <summary>
    ''' Largest drop in any one RGB channel that jinru's fade may reach below BSBackColor before it
    ''' stops; jinru_Tick has a traced example.
    ''' </summary>
    Dim _BSColorDepth As Integer = 5

    ''' <summary>
    ''' True between MouseDown and MouseUp; Paint then draws icon and caption one pixel right and
    ''' down so the button looks pressed.
    ''' </summary>
    Dim MouseIsDown As Boolean = False

    ''' <summary>
    ''' Current fill colour that Paint uses. It starts as white to match the default _BSBackColor
    ''' and is reset by the BSBackColor setter. The tick handlers change only R, G and B, so alpha
    ''' stays at the base value.
    ''' </summary>
    Dim BSColorA As Integer = 255
    Dim BSColorR As Integer = 255
    Dim BSColorG As Integer = 255
    Dim BSColorB As Integer = 255

    ''' <summary>
    ''' Amount added to or subtracted from each channel per tick, so the fade speed depends on this
    ''' and on how often jinru and likai tick.
    ''' </summary>
    Dim BSColorLong As Integer = 2

    Dim _BSIcoImage As Bitmap
    Dim _BSIcoSize As System.Drawing.Size = New Size(16, 16)
    Dim _BSSegmentingLineColor As Color = Color.FromArgb(240, 241, 245)
    Dim _BSShowSegmentingLineLeft As Boolean = False
    Dim _BSShowSegmentingLineRight As Boolean = False
    ''' <summary>
    ''' Length of the side segmenting lines as a percentage of the control height; the setter clamps
    ''' it to 0 through 100.
    ''' </summary>
    Dim _BSShowSegmentingLineChang As Integer = 50
    Dim _BSFrameTop As Boolean = False
    Dim _BSFrameButton As Boolean = False
    Dim _BSFrameLeft As Boolean = False
    Dim _BSFrameRight As Boolean = False
#End Region
#Region "属性"
    ''' <summary>
    ''' 控件是否处于焦点状态
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("TXProperties"), Description("控件是否处于焦点状态"), Browsable(False), DefaultValue("False")> _
    Public Property IsJiaoDian() As Boolean
        Get
            Return _IsJiaoDian
        End Get
        Set(ByVal value As Boolean)
            _IsJiaoDian = value
            ' Selecting starts the same darkening as hovering. It also clears IsJiaoDian on every
            ' other BSImgTopTxtButton in the same parent.
            If _IsJiaoDian = True Then
                jinru.Enabled = True
                likai.Enabled = False
                Try
                    ' Siblings are cleared in any parent. With no parent, the loop raises an
                    ' exception here that is swallowed, so no other control is changed.
                    For Each TempC As Control In Me.Parent.Controls
                        Try
                            If TypeOf TempC Is BSImgTopTxtButton Then
                                If Not (TempC.Equals(Me)) Then
                                    Dim otherButton As BSImgTopTxtButton = TempC
                                    otherButton.IsJiaoDian = False
                                End If
                            End If
                        Catch ex As System.Exception

                        End Try
                    Next
                Catch ex As System.Exception

                End Try
               
                
            Else
                ' Deselecting lets likai brighten the fill back to BSBackColor. This branch does
                ' not touch siblings, so the sibling loop above, which sets False, does not
                ' recurse any further.
                jinru.Enabled = False
                likai.Enabled = True
            End If
            Me.Invalidate()
        End Set
    End Property
    Private _IsJiaoDian As Boolean = False
    ''' <summary>
    ''' 内部的偏移量
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("TXProperties"), Description("内部的偏移量"), Browsable(True), DefaultValue(GetType(Point), "0,0")> _
    Public Property BSOffset() As Point
        Get
            Return _Offset
        End Get
        Set(ByVal value As Point)
            ' BSOffset.X shifts icon and caption right together. A positive Y moves the icon down
            ' but the caption up, because Paint adds Y to the icon's top and subtracts it from the
            ' caption's bottom-anchored position.
            _Offset = value
            Me.Invalidate()
        End Set
    End Property
    Private _Offset As New Point(0, 0)
    Public Property BSFrameRight() As Boolean
        Get
            Return _BSFrameRight
        End Get
        Set(ByVal value As Boolean)
            _BSFrameRight = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSFrameLeft() As Boolean
        Get
            Return _BSFrameLeft
        End Get
        Set(ByVal value As Boolean)
            _BSFrameLeft = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSFrameButton() As Boolean
        Get
            Return _BSFrameButton
        End Get
        Set(ByVal value As Boolean)
            _BSFrameButton = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSFrameTop() As Boolean
        Get
            Return _BSFrameTop
        End Get
        Set(ByVal value As Boolean)
            _BSFrameTop = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSShowSegmentingLineChang() As Integer
        Get
            Return _BSShowSegmentingLineChang
        End Get
        Set(ByVal value As Integer)
            If value > 100 Then value = 100
            If value < 0 Then value = 0
            _BSShowSegmentingLineChang = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSShowSegmentingLineRight() As Boolean
        Get
            Return _BSShowSegmentingLineRight
        End Get
        Set(ByVal value As Boolean)
            _BSShowSegmentingLineRight = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSShowSegmentingLineLeft() As Boolean
        Get
            Return _BSShowSegmentingLineLeft
        End Get
        Set(ByVal value As Boolean)
            _BSShowSegmentingLineLeft = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSSegmentingLineColor() As Color
        Get
            Return _BSSegmentingLineColor
        End Get
        Set(ByVal value As Color)
            _BSSegmentingLineColor = value
            Me.Invalidate()
        End Set
    End Property
    <Category("BS"), Description("图标")> _
    Public Property BSIcoImage() As Bitmap
        Get
            Return _BSIcoImage
        End Get
        Set(ByVal value As Bitmap)
            ' Setting Nothing removes the icon; Paint then draws only the caption.
            If value Is Nothing Then
                _BSIcoImage = Nothing
            Else
                _BSIcoImage = value

            End If
            Me.Invalidate()
        End Set
    End Property
    <Category("BS"), Description("图标大小")> _
    Public Property BSIcoSize() As System.Drawing.Size
        Get
            Return _BSIcoSize
        End Get
        Set(ByVal value As System.Drawing.Size)

            _BSIcoSize = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSColorDepth() As Integer
        Get
            Return _BSColorDepth
        End Get
        Set(ByVal value As Integer)
            _BSColorDepth = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSText() As String
        Get
            Return _BSText
        End Get
        Set(ByVal value As String)
            _BSText = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSTextFont() As Font
        Get
            Return _BSTextFont
        End Get
        Set(ByVal value As Font)
            _BSTextFont = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSTextColor() As Color
        Get
            Return _BSTextColor
        End Get
        Set(ByVal value As Color)
            _BSTextColor = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BSBackColor() As Color
        Get
            Return _BSBackColor
        End Get
        Set(ByVal value As Color)
            _BSBackColor = value
            ' Copying the channels restarts the animated colour from the new base, so a fade in
            ' progress continues from there on its next tick.
            BSColorA = _BSBackColor.A
            BSColorR = _BSBackColor.R
            BSColorG = _BSBackColor.G
            BSColorB = _BSBackColor.B
            Me.Invalidate()
        End Set
    End Property
    Dim _BSIsJianBianBK As Boolean = True
    ''' <summary>
    ''' 是否渐变边框
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("BS"), Description("是否渐变边框")> _
    Public Property BSIsJianBianBK() As Boolean
        Get
            Return _BSIsJianBianBK
        End Get
        Set(ByVal value As Boolean)
            _BSIsJianBianBK = value
        End Set
    End Property
#End Region
#Region "事件"
    Private Sub BSImgTopTxtButton_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' MouseLeave starts the fade back, except while IsJiaoDian is True.
    ''' </summary>
    Private Sub BSImgTopTxtButton_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        ' Disabling likai stops any fade back in progress, so jinru darkens from whatever colour
        ' the channels currently hold and the two handlers do not move them in opposite
        ' directions.
        jinru.Enabled = True
        likai.Enabled = False
    End Sub

    Private Sub BSImgTopTxtButton_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        If IsJiaoDian Then Return
        jinru.Enabled = False
        likai.Enabled = True
    End Sub
    Private Sub BSImgTopTxtButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        MouseIsDown = True
        Me.Invalidate()
    End Sub
    Private Sub BSImgTopTxtButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        MouseIsDown = False
        Me.Invalidate()
    End Sub
#End Region
#Region "方法"
    Private Function GetTXTSize(ByVal str As String, ByVal myfont As Font) As SizeF
        ' A Graphics is created from the control for each measurement and disposed by Using. Paint
        ' calls this once per repaint to size the caption rectangle.
        Using g As Graphics = Me.CreateGraphics()
            Dim mysf As SizeF = g.MeasureString(str, myfont)
            Return mysf
        End Using
    End Function
    Private Sub BSImgTopTxtButton_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

        ' With BSIsJianBianBK the fill is inset four pixels on every side, and the skin resource
        ' and the client rectangle are then passed to DrawRect; otherwise the fill covers the
        ' whole control. Both gradient brushes use the same colour at each end, so the fill is
        ' uniform in the animated colour.
        If BSIsJianBianBK = True Then
            Dim myRec1 As Rectangle = New Rectangle(4, 4, Me.Width - 8, Me.Height - 8)
            Dim myBrush3 As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(myRec1, Color.FromArgb(BSColorA, BSColorR, BSColorG, BSColorB), Color.FromArgb(BSColorA, BSColorR, BSColorG, BSColorB), Drawing2D.LinearGradientMode.Horizontal)
            e.Graphics.FillRectangle(myBrush3, myRec1)
            myBrush3.Dispose()


            Dim rectCropArea As New Rectangle(20, 20, 20, 20)
            DALNONIXWin.ImageDrawRect.DrawRect(e.Graphics, My.Resources.dalnonix_skin, Me.ClientRectangle, System.Drawing.Rectangle.FromLTRB(rectCropArea.X, rectCropArea.Y, rectCropArea.Width, rectCropArea.Height), 1, 1)
        Else
            Dim myRec2 As Rectangle = New Rectangle(0, 0, Me.Width, Me.Height)
            Dim myBrush4 As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(myRec2, Color.FromArgb(BSColorA, BSColorR, BSColorG, BSColorB), Color.FromArgb(BSColorA, BSColorR, BSColorG, BSColorB), Drawing2D.LinearGradientMode.Horizontal)
            e.Graphics.FillRectangle(myBrush4, myRec2)
            myBrush4.Dispose()
        End If
        ''内容
        Dim icoSize As System.Drawing.Size = BSIcoSize
        If _BSIcoImage IsNot Nothing Then
            ' The icon is centred horizontally at the top edge. For example, Width 60 with a 16 by
            ' 16 icon gives x = 22, and BSOffset is then added when drawing. The image is scaled
            ' to BSIcoSize.
            Dim location As Point = New Point((Width - icoSize.Width) / 2, 0)
            If MouseIsDown = True Then
                location.Offset(1, 1)
            Else
                location.Offset(0, 0)
            End If
            e.Graphics.DrawImage(_BSIcoImage, New Rectangle(location.X + BSOffset.X, location.Y + BSOffset.Y, icoSize.Width, icoSize.Height))
        End If
        Dim mysf As SizeF = GetTXTSize(Me.BSText, Me.BSTextFont)

        ' The caption rectangle is centred horizontally, and its bottom touches the control's
        ' bottom edge less BSOffset.Y. For example, Width 60, Height 50 and a measured 30 by 12
        ' text give a rectangle at (15, 38) of size 31 by 13.
        Dim mybiaozhundiyubk As Rectangle = New Rectangle((Me.Width - mysf.Width) / 2 + BSOffset.X, Me.Height - mysf.Height - BSOffset.Y, mysf.Width + 1, mysf.Height + 1)
        If MouseIsDown = True Then
            mybiaozhundiyubk.Offset(1, 1)
        Else
            mybiaozhundiyubk.Offset(0, 0)
        End If
        Dim drawFormat As New StringFormat
        drawFormat.Alignment = StringAlignment.Near
        drawFormat.LineAlignment = StringAlignment.Center
        Dim fontbr As New SolidBrush(BSTextColor)
        e.Graphics.DrawString(BSText, Me.BSTextFont, fontbr, mybiaozhundiyubk, drawFormat)
        fontbr.Dispose()
        drawFormat.Dispose()

        If Me.BSShowSegmentingLineLeft = True Then
            ' The line length is a share of the height and is centred vertically. Height 40 with
            ' the default 50 gives myL = 20, drawn from y = 10 to y = 30, and a length of 0 draws
            ' nothing.
            Dim myL As Integer = Me.Height * (BSShowSegmentingLineChang / 100)
            If myL > 0 And myL <= Me.Height Then
                Dim P1 As Point = New Point(0, (Me.Height - myL) / 2)
                Dim P2 As Point = New Point(0, (Me.Height - myL) / 2 + myL)

                Dim pen1 As Pen = New Pen(BSSegmentingLineColor, 1)
                e.Graphics.DrawLine(pen1, P1, P2)
                pen1.Dispose()
            End If
        End If
        If Me.BSShowSegmentingLineRight = True Then

            Dim myL As Integer = Me.Height * (BSShowSegmentingLineChang / 100)
            If myL > 0 And myL <= Me.Height Then
                ' The right-hand line is at Width - 1 so it stays inside the client area.
                Dim P1 As Point = New Point(Me.Width - 1, (Me.Height - myL) / 2)
                Dim P2 As Point = New Point(Me.Width - 1, (Me.Height - myL) / 2 + myL)
                Dim pen1 As Pen = New Pen(BSSegmentingLineColor, 1)
                e.Graphics.DrawLine(pen1, P1, P2)
                pen1.Dispose()
            End If
        End If
        ' Frame edges reuse the segmenting line colour and run the full width or height. The
        ' bottom and right edges are drawn on the last pixel row or column.
        If BSFrameTop = True Then
            Dim pen1 As Pen = New Pen(BSSegmentingLineColor, 1)
            Dim P1 As Point = New Point(0, 0)
            Dim P2 As Point = New Point(Me.Width - 1, 0)
            e.Graphics.DrawLine(pen1, P1, P2)
            pen1.Dispose()
        End If
        If BSFrameButton = True Then
            Dim pen1 As Pen = New Pen(BSSegmentingLineColor, 1)
            Dim P1 As Point = New Point(0, Me.Height - 1)
            Dim P2 As Point = New Point(Me.Width - 1, Me.Height - 1)
            e.Graphics.DrawLine(pen1, P1, P2)
            pen1.Dispose()
        End If
        If BSFrameLeft = True Then
            Dim pen1 As Pen = New Pen(BSSegmentingLineColor, 1)
            Dim P1 As Point = New Point(0, 0)
            Dim P2 As Point = New Point(0, Me.Height - 1)
            e.Graphics.DrawLine(pen1, P1, P2)
            pen1.Dispose()
        End If
        If BSFrameRight = True Then
            Dim pen1 As Pen = New Pen(BSSegmentingLineColor, 1)
            Dim P1 As Point = New Point(Me.Width - 1, 0)
            Dim P2 As Point = New Point(Me.Width - 1, Me.Height - 1)
            e.Graphics.DrawLine(pen1, P1, P2)
            pen1.Dispose()
        End If
    End Sub

    Private Sub jinru_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles jinru.Tick
        ' Fade-in: every channel falls by BSColorLong per tick, clamped at 0.
        BSColorR = BSColorR - BSColorLong
        If BSColorR < 0 Then BSColorR = 0
        BSColorG = BSColorG - BSColorLong
        If BSColorG < 0 Then BSColorG = 0
        BSColorB = BSColorB - BSColorLong
        If BSColorB < 0 Then BSColorB = 0
        ' Stops once any one channel is BSColorDepth or more below its base value. With a white
        ' base, step 2 and depth 5, the channels go 253, 251, 249, and the third tick stops at a
        ' drop of 6, so the darkest colour is 249, 249, 249. The second test ends the fade on
        ' black, where no channel can fall further.
        If BSBackColor.R - BSColorR >= BSColorDepth Or BSBackColor.G - BSColorG >= BSColorDepth Or BSBackColor.B - BSColorB >= BSColorDepth Then
            jinru.Enabled = False

        ElseIf BSColorR = 0 And BSColorG = 0 And BSColorB = 0 Then
            jinru.Enabled = False

        End If
        ' Refresh repaints at once so each step is shown before the next tick.
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Fade-out: every channel rises by BSColorLong per tick, clamped at the base colour. It stops
    ''' once every channel is back at its base value.
    ''' </summary>
    Private Sub likai_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles likai.Tick

        BSColorR = BSColorR + BSColorLong
        If BSColorR > BSBackColor.R Then BSColorR = BSBackColor.R
        BSColorG = BSColorG + BSColorLong
        If BSColorG > BSBackColor.G Then BSColorG = BSBackColor.G
        BSColorB = BSColorB + BSColorLong
        If BSColorB > BSBackColor.B Then BSColorB = BSBackColor.B

        If BSBackColor.R - BSColorR <= 0 And BSBackColor.G - BSColorG <= 0 And BSBackColor.B - BSColorB <= 0 Then
            likai.Enabled = False
        ElseIf BSColorR = BSBackColor.R And BSColorG = BSBackColor.G And BSColorB = BSBackColor.B Then

            likai.Enabled = False
        End If
        Me.Refresh()
    End Sub


#End Region

End Class
End Namespace
