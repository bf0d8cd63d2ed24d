Imports DalnoNix
Imports DalnoNix.BS.CG.WindowUI

Public Class BSPanelTests
    <Fact>
    Public Sub PaintsFillBorderTitleAndLines()
        ' The shared routine below also runs for the ALLENEX BSPanel, so its checks hold for both
        ' libraries.
        AssertPaintsFillBorderTitleAndLines(New BSPanel)
    End Sub

    ''' <summary>两个库的 BSPanel 画法相同: 渐变背景、边框、图标与标题、顶部线条、四条边线.</summary>
    Friend Shared Sub AssertPaintsFillBorderTitleAndLines(ByVal panel As Object)
        ' The parameter is Object and members are reached by late binding, so one routine can
        ' drive either library's BSPanel.
        panel.Size = New Size(200, 120)
        panel.BackBeginColor = Color.White
        panel.BackEndColor = Color.Blue
        panel.BorderWidth = 2
        panel.BorderColor = Color.Red
        panel.BSText = "标题"
        panel.BSIcoImage = Flat(Color.Lime)
        panel.BSTopLineColor = Color.Magenta
        Dim magenta = Function(c As Color) Same(c, Color.Magenta)
        Using Host(panel)
            Dim b As Bitmap = Snapshot(panel)
            ' The gradient runs top to bottom: near white at y 6 and near blue at y 112, while the
            ' 2-pixel red border shows at y 1.
            Assert.True(Same(b.GetPixel(100, 6), Color.White, 30))
            Assert.True(Same(b.GetPixel(100, 112), Color.Blue, 40))
            Assert.True(Same(b.GetPixel(100, 1), Color.Red, 60))
            ' The icon is expected at (22, 22), and the title's dark pixels in x 41 to 190 above y
            ' 34.
            Assert.True(Same(b.GetPixel(22, 22), Color.Lime))
            Assert.True(Count(b, New Rectangle(41, 0, 150, 34), Function(c) c.GetBrightness() < 0.6) > 10)
            ' At the default top-line width, no magenta may appear in the band y 34 to 36; once
            ' BSTopLinewidth is 2, more than 150 of its pixels must be magenta.
            Assert.Equal(0, Count(b, New Rectangle(10, 34, 180, 3), magenta))

            panel.BSTopLinewidth = 2
            ' With a border width of 0 the frame lines are the only edge colour; each is probed at
            ' the middle of its edge, and p.ToString() names the point that failed.
            panel.BorderWidth = 0
            panel.BSSegmentingLineColor = Color.Black
            panel.BSFrameLeft = True
            panel.BSFrameRight = True
            panel.BSFrameTop = True
            panel.BSFrameButton = True
            b = Snapshot(panel)
            Assert.True(Count(b, New Rectangle(10, 34, 180, 3), magenta) > 150)
            For Each p As Point In {New Point(0, 60), New Point(199, 60), New Point(100, 0), New Point(100, 119)}
                Assert.True(Same(b.GetPixel(p.X, p.Y), Color.Black, 40), p.ToString())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub MouseLeaveOnlyWhenThePointerLeavesThePanelAndItsChildren()
        AssertLeavesOnlyWhenOutside(New BSPanel)
    End Sub

    <Fact>
    Public Sub DesignerKeepsRadiusAndBorderWidthOffTheirStartValues()
        AssertDesignerDefaultsAreTheStartValues(New BSPanel)
    End Sub

    ''' <summary>设计器只在值不同于默认值时保存: 圆角 8 与边框 1 要保存, 重置回到起始的 1 与 0.</summary>
    Friend Shared Sub AssertDesignerDefaultsAreTheStartValues(ByVal panel As Object)
        Dim properties = ComponentModel.TypeDescriptor.GetProperties(panel)
        ' Each tuple holds the property name, a non-default value to set, and the value ResetValue
        ' must restore.
        For Each pair In {Tuple.Create("CornerRadius", 8, 1), Tuple.Create("BorderWidth", 1, 0)}
            Dim p As ComponentModel.PropertyDescriptor = properties(pair.Item1)
            Assert.False(p.ShouldSerializeValue(panel), pair.Item1)
            p.SetValue(panel, pair.Item2)
            Assert.True(p.ShouldSerializeValue(panel), pair.Item1)
            p.ResetValue(panel)
            Assert.Equal(pair.Item3, p.GetValue(panel))
        Next
    End Sub
End Class

Public Class BSImgAutoButtonTests
    Private Class Probe
        Inherits BSImgAutoButton
        Sub Press(ByVal down As Boolean)
            ' The press arrives at (19, 19), the centre of the 38 by 38 button.
            Dim e As New MouseEventArgs(MouseButtons.Left, 1, 19, 19, 0)
            If down Then OnMouseDown(e) Else OnMouseUp(e)
        End Sub
    End Class

    <Fact>
    Public Sub HoverFadesTheIconInAndLeavingOrPressingFadesItBack()
        Dim button As New Probe With {.Location = New Point(10, 10), .Size = New Size(38, 38), .BackColor = Color.White, .BSIcoImageLeft = Flat(Color.Red)}
        ' The icon pixel matches solid red only at full opacity; at 0.8 the white background shows
        ' through.
        Dim iconIsSolid = Function() Same(Snapshot(button).GetPixel(19, 19), Color.Red, 4)
        Using Host(button)
            PointAt(button, 400, 300)
            ' BSpacity goes from 0.8 at rest to 1.0 on hover, back to 0.8 while pressed, to 1.0 on
            ' release and to 0.8 after leaving. Each 300 wait lets a fade finish, and
            ' Assert.Equal's third argument compares to three decimal places.
            Assert.Equal(0.8, button.BSpacity, 3)
            Assert.False(iconIsSolid())
            PointAt(button, 19, 19)
            Wait(300)
            Assert.Equal(1.0, button.BSpacity, 3)
            Assert.True(iconIsSolid())
            button.Press(True)
            Wait(300)
            Assert.Equal(0.8, button.BSpacity, 3)
            button.Press(False)
            Wait(300)
            Assert.Equal(1.0, button.BSpacity, 3)
            PointAt(button, 400, 300)
            Wait(300)
            Assert.Equal(0.8, button.BSpacity, 3)
        End Using
    End Sub
End Class

Public Class BSStatisticalCardTests
    <Fact>
    Public Sub DrawsCardTextsAndTheChosenArrow()
        AssertDrawsCardTextsAndTheChosenArrow(New BSStatisticalCard)
    End Sub

    ''' <summary>两个库的统计卡片: 背景、文字, 以及只在 BSjiantouonfoo 时按 BSjiantoufanxiang 画出的箭头.</summary>
    Friend Shared Sub AssertDrawsCardTextsAndTheChosenArrow(ByVal card As Object)
        card.BSBackColor = Color.Ivory
        ' The up arrow is (216, 30, 6) and the down arrow (26, 173, 25); neither may appear until
        ' BSjiantouonfoo is set.
        Dim up = Function(c As Color) Same(c, Color.FromArgb(216, 30, 6))
        Dim down = Function(c As Color) Same(c, Color.FromArgb(26, 173, 25))
        Using Host(card)
            Dim all As New Rectangle(0, 0, card.Width, card.Height)
            Dim b As Bitmap = Snapshot(card)
            Assert.True(Same(b.GetPixel(card.Width \ 2, 10), Color.Ivory, 2))
            ' Dark pixels in the upper block and the lower strip show that both texts are drawn on
            ' the card.
            Assert.True(Count(b, New Rectangle(20, 15, 80, 80), Function(c) c.GetBrightness() < 0.5) > 20)
            Assert.True(Count(b, New Rectangle(20, card.Height - 45, 80, 40), Function(c) c.GetBrightness() < 0.6) > 10)
            Assert.Equal(0, Count(b, all, up) + Count(b, all, down))
            ' BSjiantoufanxiang True draws the up arrow; False swaps it for the down arrow. Each
            ' arrow fills more than 200 pixels while the other shows none.
            card.BSjiantouonfoo = True
            card.BSjiantoufanxiang = True
            b = Snapshot(card)
            Assert.True(Count(b, all, up) > 200)
            Assert.Equal(0, Count(b, all, down))
            card.BSjiantoufanxiang = False
            b = Snapshot(card)
            Assert.True(Count(b, all, down) > 200)
            Assert.Equal(0, Count(b, all, up))
        End Using
    End Sub
End Class

Public Class BSExplainButtonExTests
    <Fact>
    Public Sub ShowsScoreAndBadgeOnlyWhenSet()
        Dim card As New BSExplainButtonEx
        ' Reddish means red leads both other channels by over 60; the score area must hold none
        ' until BSZhuangTai is 已完成.
        Dim reddish = Function(c As Color) c.R > c.G + 60 AndAlso c.R > c.B + 60
        ' The badge colour (245, 166, 35) must fill more than 200 pixels once BSHuiYuanMianFei is
        ' 是, and none before that.
        Dim vip = Function(c As Color) Same(c, Color.FromArgb(245, 166, 35))
        Using Host(card)
            Dim all As New Rectangle(0, 0, card.Width, card.Height)
            Dim score As New Rectangle(10, 5, 50, 20)
            Dim b As Bitmap = Snapshot(card)
            Assert.Equal(0, Count(b, score, reddish))
            Assert.Equal(0, Count(b, all, vip))
            card.BSZhuangTai = "已完成"
            card.BSHuiYuanMianFei = "是"
            b = Snapshot(card)
            Assert.True(Count(b, score, reddish) > 5)
            Assert.True(Count(b, all, vip) > 200)
        End Using
    End Sub

    <Fact>
    Public Sub HoverDarkensAndLeavingFadesBack()
        Dim card As New BSExplainButtonEx With {.Location = New Point(10, 10)}
        ' Hovering must pull red below 252 at (200, 40), and leaving must fade back to exact
        ' white.
        Dim background = Function() Snapshot(card).GetPixel(200, 40)
        Using Host(card)
            PointAt(card, 400, 300)
            Assert.Equal(Color.White.ToArgb(), background().ToArgb())
            PointAt(card, 200, 40)
            Wait(300)
            Assert.True(background().R < 252)
            PointAt(card, 400, 300)
            Wait(300)
            Assert.Equal(Color.White.ToArgb(), background().ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ResetItemRaisesChongzhiClick()
        Dim card As New BSExplainButtonEx
        Dim raised As BSExplainButtonEx = Nothing
        AddHandler card.chongzhiClick, Sub(sender As BSExplainButtonEx) raised = sender
        ' The first context-menu item is the reset entry; clicking it raises chongzhiClick with
        ' the card itself as sender.
        Assert.Equal("重置试卷", card.ContextMenuStrip.Items(0).Text)
        card.ContextMenuStrip.Items(0).PerformClick()
        Assert.Same(card, raised)
    End Sub
End Class

Public Class SelectableButtonTests
    <Fact>
    Public Sub DrawIconAndCaption()
        Dim ico As New BSIcoAndTxtButton With {.Size = New Size(150, 39), .BSText = "按钮", .BSIcoImage = Flat(Color.Lime)}
        Dim top As New BSImgTopTxtButton With {.Location = New Point(0, 50), .Size = New Size(87, 78), .BSText = "按钮", .BSIcoImage = Flat(Color.Lime)}
        Dim lime = Function(c As Color) Same(c, Color.Lime)
        Dim dark = Function(c As Color) c.GetBrightness() < 0.4
        Using Host(ico, top)
            Dim b As Bitmap = Snapshot(ico)
            ' The side-icon button draws its icon at (15, 11) with the caption to its right from x
            ' 34; the top-icon button draws its icon in x 35 to 51 at the top and the caption from
            ' y 50 down.
            Assert.True(Count(b, New Rectangle(15, 11, 16, 16), lime) > 150)
            Assert.True(Count(b, New Rectangle(34, 0, 100, 39), dark) > 10)
            b = Snapshot(top)
            Assert.True(Count(b, New Rectangle(35, 0, 17, 16), lime) > 150)
            Assert.True(Count(b, New Rectangle(0, 50, 87, 28), dark) > 10)
        End Using
    End Sub

    <Fact>
    Public Sub SelectingClearsSiblingsOfTheSameType()
        Dim group As New UserControl With {.Size = New Size(400, 200)}
        Dim ico1 As New BSIcoAndTxtButton, ico2 As New BSIcoAndTxtButton With {.Top = 40}
        Dim top1 As New BSImgTopTxtButton With {.Left = 160}, top2 As New BSImgTopTxtButton With {.Left = 260}
        group.Controls.AddRange({ico1, ico2, top1, top2})
        Using Host(group)
            ' Selecting a button clears only siblings of the same type: ico2 clears ico1 but
            ' leaves top1, and top2 then clears top1.
            ico1.IsJiaoDian = True
            top1.IsJiaoDian = True
            ico2.IsJiaoDian = True
            Assert.Equal({False, True, True}, {ico1.IsJiaoDian, ico2.IsJiaoDian, top1.IsJiaoDian})
            top2.IsJiaoDian = True
            Assert.Equal({False, True, False, True}, {ico1.IsJiaoDian, ico2.IsJiaoDian, top1.IsJiaoDian, top2.IsJiaoDian})
        End Using
    End Sub

    <Fact>
    Public Sub LeavingFadesBackToAColourWithAZeroChannel()
        Dim top As New BSImgTopTxtButton With {.Location = New Point(10, 10), .Size = New Size(87, 78), .BSText = ""}
        ' Red 0 and blue 255 sit at the ends of the channel range, so the fade back must land on
        ' both exactly for the final Equal to pass.
        top.BSBackColor = Color.FromArgb(0, 128, 255)
        Dim background = Function() Snapshot(top).GetPixel(70, 40).ToArgb()
        Using Host(top)
            PointAt(top, 400, 300)
            Assert.Equal(Color.FromArgb(0, 128, 255).ToArgb(), background())
            PointAt(top, 70, 40)
            Wait(300)
            Assert.NotEqual(Color.FromArgb(0, 128, 255).ToArgb(), background())
            PointAt(top, 400, 300)
            Wait(300)
            Assert.Equal(Color.FromArgb(0, 128, 255).ToArgb(), background())
        End Using
    End Sub
End Class
