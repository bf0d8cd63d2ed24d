' Draws a rounded, filled button whose fill color follows a three-value state or a focus flag,
' with its text centered on top. Every property setter calls Invalidate, so each change is
' repainted through the Paint handler, which hands off to DrawBorder. Focus is exclusive among
' sibling buttons of this type: turning it on clears it on the others. A click takes focus,
' records this button on the bound rich panel, and scrolls that panel's container by the bound
' panel's offset from the topmost sibling panel.
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports DalnoNix.BS.CG.WindowUI
Namespace DalnoNix
Public Class BSDanXuanButton
    Inherits UserControl

    ''' <summary>
    ''' Answer states; DrawBorder maps each one to its own fill color, but only when the focus flag
    ''' is off.
    ''' </summary>
    Public Enum ZhuangTai
        WEIXUAN
        YIXUAN
        CUOWU
    End Enum


    ''' <summary>
    ''' Corner radius handed to RoundRectangle on each paint, so a change shows on the next repaint.
    ''' </summary>
    Private _CornerRadius As Integer = 1
    Private _HeightLightBolorColor As Color = Color.FromArgb(122, 174, 227)
    Private _BackColor_WEIXUAN As Color = Color.FromArgb(255, 255, 255)
    Private _BackColor_YIXUAN As Color = Color.FromArgb(176, 208, 255)
    Private _BackColor_CUOWU As Color = Color.FromArgb(255, 0, 0)
    Private _BackColor_JiaoDian As Color = Color.FromArgb(114, 170, 238)
    Private _LineHight As Integer = 50
    Private _BSZhuangTai As ZhuangTai = ZhuangTai.WEIXUAN
    ''' <summary>
    ''' Focus wins over state when the fill color is chosen, so a focused button shows
    ''' BackColor_JiaoDian whatever its state.
    ''' </summary>
    Private _BSIsJiaoDian As Boolean = False
    ''' <summary>
    ''' Panel this button is bound to; the click handler also writes this button back into that
    ''' panel's BSDanXuanButton and scrolls that panel's parent.
    ''' </summary>
    Private _BSDanXuanRichPanel As BSDanXuanRichPanel
    Private _BSTextColor As Color = Color.FromArgb(0, 0, 0)
    Private _BSTextFont As Font = New Font("宋体", 10, FontStyle.Regular)
    ''' <summary>
    ''' Text drawn centered over the whole control.
    ''' </summary>
    Private _BSText As String = "0"

    <CategoryAttribute("TXProperties"), BrowsableAttribute(True), DescriptionAttribute("绑定到题目块")> _
    Public Property BSDanXuanRichPanel() As BSDanXuanRichPanel
        Get
            Return Me._BSDanXuanRichPanel
        End Get
        Set(ByVal value As BSDanXuanRichPanel)
            Me._BSDanXuanRichPanel = value
            Invalidate()
        End Set
    End Property
    <CategoryAttribute("TXProperties"), BrowsableAttribute(True), DescriptionAttribute("未选颜色")> _
   Public Property BackColor_WEIXUAN() As Color
        Get
            Return Me._BackColor_WEIXUAN
        End Get
        Set(value As Color)
            Me._BackColor_WEIXUAN = value
            Invalidate()
        End Set
    End Property
    <CategoryAttribute("TXProperties"), BrowsableAttribute(True), DescriptionAttribute("已选颜色")> _
   Public Property BackColor_YIXUAN() As Color
        Get
            Return Me._BackColor_YIXUAN
        End Get
        Set(value As Color)
            Me._BackColor_YIXUAN = value
            Invalidate()
        End Set
    End Property
    <CategoryAttribute("TXProperties"), BrowsableAttribute(True), DescriptionAttribute("错误颜色")> _
  Public Property BackColor_CUOWU() As Color
        Get
            Return Me._BackColor_CUOWU
        End Get
        Set(value As Color)
            Me._BackColor_CUOWU = value
            Invalidate()
        End Set
    End Property
    <CategoryAttribute("TXProperties"), BrowsableAttribute(True), DescriptionAttribute("焦点颜色")> _
  Public Property BackColor_JiaoDian() As Color
        Get
            Return Me._BackColor_JiaoDian
        End Get
        Set(value As Color)
            Me._BackColor_JiaoDian = value
            Invalidate()
        End Set
    End Property


    <CategoryAttribute("TXProperties"), BrowsableAttribute(True), DescriptionAttribute("是否处于焦点状态")> _
  Public Property BSIsJiaoDian() As Boolean
        Get
            Return _BSIsJiaoDian
        End Get
        Set(value As Boolean)
            ' Stored before the sibling loop, so the next paint reads the new value even if the
            ' loop fails.
            _BSIsJiaoDian = value
            ' Only a true value walks the siblings; the False they each receive skips this branch,
            ' so the recursion stops after one level.
            If value Then
                Try
                    ' Any parent works. With no parent the loop throws, the outer Try swallows
                    ' it, and other buttons keep their focus flag.
                    For Each ctrl As Control In Parent.Controls
                        Try
                            If TypeOf (ctrl) Is BSDanXuanButton Then
                                If Not ctrl.Equals(Me) Then
                                    Dim WC1 As BSDanXuanButton = ctrl
                                    WC1.BSIsJiaoDian = False
                                End If
                            End If
                        Catch
                        End Try
                    Next
                Catch ex As Exception

                End Try
            End If
            Invalidate()
        End Set
    End Property
     
    <CategoryAttribute("TXProperties"), BrowsableAttribute(True), DescriptionAttribute("当前控件所处状态")> _
    Public Property BSZhuangTai() As ZhuangTai
        Get
            Return _BSZhuangTai
        End Get
        Set(value As ZhuangTai)
            _BSZhuangTai = value
            Invalidate()
        End Set
    End Property

    <CategoryAttribute("TXProperties"), _
    BrowsableAttribute(True), _
    DescriptionAttribute("圆角的半径值"), _
    DefaultValue(1)> _
    Public Property BSCornerRadius() As Integer
        Get
            Return Me._CornerRadius
        End Get
        Set(ByVal value As Integer)
            Me._CornerRadius = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 边框高亮色
    ''' </summary>
    <Category("TXProperties"), _
    Browsable(True), _
    Description("边框的高亮色")> _
    Public Property BSHeightLightBolorColor() As Color
        Get
            Return _HeightLightBolorColor
        End Get
        Set(ByVal value As Color)
            _HeightLightBolorColor = value
            Invalidate()
        End Set
    End Property

   Private Sub BSDanXuanButton_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        DrawBorder(e.Graphics)
    End Sub
    Private Sub DrawBorder(g As Graphics)
        GDIHelper.InitializeGraphics(g)
        ' One pixel smaller than the client size so the path's right and bottom edges stay inside
        ' the drawable area.
        Dim rec As Rectangle = New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        Dim rr As RoundRectangle = New RoundRectangle(rec, _CornerRadius)
        Dim CBC As Color
        If BSIsJiaoDian Then
            CBC = BackColor_JiaoDian
        Else

            ' Case Else is reached only by a value outside the three named members, such as one
            ' cast from an integer, and falls back to the control's BackColor.
            Select Case BSZhuangTai
                Case ZhuangTai.WEIXUAN
                    CBC = BackColor_WEIXUAN
                Case ZhuangTai.YIXUAN
                    CBC = BackColor_YIXUAN
                Case ZhuangTai.CUOWU
                    CBC = BackColor_CUOWU
                Case Else
                    CBC = Me.BackColor
            End Select
        End If
        ' Fill and border use the same color first, then the highlight border is drawn over them,
        ' so the highlight color is what shows on the edge.
        GDIHelper.FillPath(g, rr, CBC, CBC)
        GDIHelper.DrawPathBorder(g, rr, CBC)

        GDIHelper.DrawPathBorder(g, rr, _HeightLightBolorColor)
        GDIHelper.DrawPathOuterBorder(g, rr, _HeightLightBolorColor, 1)
        ' Text uses the full size, not the inset rectangle, so centering matches the control's
        ' true center.
        Dim rect1 As New Rectangle(0, 0, Me.Width, Me.Height)

        Dim format1 As New StringFormat()

        format1.Alignment = StringAlignment.Center

        format1.LineAlignment = StringAlignment.Center

        Dim brush1 As New SolidBrush(BSTextColor)

        g.DrawString(BSText, BSTextFont, brush1, rect1, format1)
        ' Brush and format are created on each paint and disposed here; the font is the property's
        ' shared value and is not disposed.
        brush1.Dispose()
        format1.Dispose()
    End Sub

    Private Sub BSDanXuanButton_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        ' Going through the property clears the flag on sibling buttons before the panel link is
        ' updated.
        BSIsJiaoDian = True
        If Me.BSDanXuanRichPanel IsNot Nothing Then Me.BSDanXuanRichPanel.BSDanXuanButton = Me
        Me.Invalidate()
        If Me.BSDanXuanRichPanel IsNot Nothing Then
            Try
                ' Implicit cast: if the panel's parent is not a Panel, this throws and the outer
                ' Try ends the handler without scrolling.
                Dim WC1 As Panel = Me.BSDanXuanRichPanel.Parent
                Dim min As BSDanXuanRichPanel = Nothing
                Dim max As BSDanXuanRichPanel = Nothing
                For Each ctrl As Control In WC1.Controls
                    Try
                        If TypeOf (ctrl) Is BSDanXuanRichPanel Then
                            If Not ctrl.Equals(Me) Then
                                Dim GC As BSDanXuanRichPanel = ctrl
                                ' The first panel seen seeds both bounds; later ones replace min
                                ' when they sit higher.
                                If min Is Nothing Then
                                    min = GC
                                    max = GC
                                Else
                                    If min.Location.Y > GC.Location.Y Then
                                        min = GC
                                    End If
                                    If max.Location.Y < GC.Location.Y Then
                                        max = GC
                                    End If
                                End If

                            End If

                        End If
                    Catch
                    End Try

                Next
                WC1.Select()
                ' Locations inside a scrolled container are relative to its visible area, so
                ' subtracting the topmost panel's Y gives the bound panel's offset in the content.
                ' Example: if min.Y is -120 and the bound panel is at 80, the offset is 200, and
                ' AutoScrollPosition (0, 200) brings that panel to the top. With no sibling panels
                ' min stays Nothing, this line throws and the Try swallows it.
                Dim Pt1 As Point = New Point(0, Me.BSDanXuanRichPanel.Location.Y - min.Location.Y)
                WC1.AutoScrollPosition = Pt1
                WC1.Invalidate()
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' BSText, BSTextFont and BSTextColor feed the DrawString call in DrawBorder, and setting any
    ''' of them repaints.
    ''' </summary>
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
End Class
End Namespace
