' A user control that lists single-choice question buttons in a flow panel, paints a rounded,
' bordered background, runs a countdown, and scores the paper when it is handed in. Handing in,
' from ShowDaAn or from the confirmed submit button, raises BSJiaoJuanClick, switches every
' BSDanXuanButton to show its answer while summing its score, shows and stores the total, resets
' RemainingSeconds to zero, and then raises BSJiaoJuanOK. Each assignment to RemainingSeconds
' starts Timer1, and each tick counts down and shows the time as mm:ss. The back button asks for
' confirmation, with a message that depends on IsShiJuan, before raising BSBackClick.
Imports DalnoNix.BS.CG.WindowUI

Namespace DalnoNix
Public Class BSDanXuanBiaoQianList

#Region "定义圆角的Path"
    Private _CornerRadius As Integer = 1
    Private _HeightLightBolorColor As Color = Color.FromArgb(122, 174, 227)
    Private _BackColor As Color = Color.FromArgb(255, 255, 255)
#End Region

    ''' <summary>
    ''' Seconds left in the countdown; the tick handler lowers it by one on each tick.
    ''' </summary>
    Private _RemainingSeconds As Long = 0

    Public Event BSJiaoJuanClick()
    Public Event BSJiaoJuanOK()
    Public Event BSBackClick()

    <System.ComponentModel.Category("TXProperties")> _
<System.ComponentModel.Browsable(True)> _
<System.ComponentModel.Description("计时器")> _
    Public Property RemainingSeconds() As Long
        Get
            Return _RemainingSeconds
        End Get
        Set(ByVal value As Long)
            _RemainingSeconds = value
            ' Every assignment starts the timer again, including the decrement in Timer1_Tick and
            ' the resets to zero.
            Me.Timer1.Start()
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 添加按钮
    ''' </summary>
    Public Sub AddBSDanXuanButton(ByVal mybiaoqian As BSDanXuanButton)
        Me.FlowLayoutPanel1.Controls.Add(mybiaoqian)
    End Sub
    ''' <summary>
    ''' 清空
    ''' </summary>
    Public Sub ClearControls()
        Me.FlowLayoutPanel1.Controls.Clear()
    End Sub

    <System.ComponentModel.Category("TXProperties")> _
 <System.ComponentModel.Browsable(True)> _
 <System.ComponentModel.Description("圆角的半径值")> _
 <System.ComponentModel.DefaultValue(1)> _
    Public Property BSCornerRadius() As Integer
        Get
            Return Me._CornerRadius
        End Get
        Set(ByVal value As Integer)
            Me._CornerRadius = value
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Category("TXProperties")> _
<System.ComponentModel.Browsable(True)> _
<System.ComponentModel.Description("边框的高亮色")> _
    Public Property BSHeightLightBolorColor() As Color
        Get
            Return Me._HeightLightBolorColor
        End Get
        Set(ByVal value As Color)
            Me._HeightLightBolorColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 背景颜色
    ''' </summary>
    <System.ComponentModel.Category("TXProperties")> _
<System.ComponentModel.Browsable(True)> _
<System.ComponentModel.Description("背景颜色")> _
    Public Property BSBackColor() As Color
        Get
            Return Me._BackColor
        End Get
        Set(ByVal value As Color)
            Me._BackColor = value
            Me.BackColor = _BackColor
            Me.Invalidate()
        End Set
    End Property
    Private Sub BSDanXuanBiaoQianList_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Me.DrawBorder(e.Graphics)
    End Sub
    Private Sub DrawBorder(ByVal g As Graphics)
        GDIHelper.InitializeGraphics(g)

        ' One pixel is taken off the width and height so that the right and bottom edges of the
        ' border are drawn inside the control.
        Dim bounds As Rectangle = New Rectangle(0, 0, (Me.Width - 1), (Me.Height - 1))
        Dim path As RoundRectangle = New RoundRectangle(bounds, Me._CornerRadius)
        Dim c As Color = Me.BSBackColor
        ' The background colour is passed as both fill colours, and the border is drawn first in
        ' that colour and then in the highlight colour.
        GDIHelper.FillPath(g, path, c, c)
        GDIHelper.DrawPathBorder(g, path, c)
        GDIHelper.DrawPathBorder(g, path, Me._HeightLightBolorColor)
        GDIHelper.DrawPathOuterBorder(g, path, Me._HeightLightBolorColor, 1)
    End Sub
    ''' <summary>
    ''' 显示答案
    ''' </summary>
    Public Sub ShowDaAn()
        RaiseEvent BSJiaoJuanClick()
        ' Running total of the scores reported by each question button.
        Dim mfen As Decimal = 0
        Try
            For Each crlobj As Windows.Forms.Control In FlowLayoutPanel1.Controls
                ' Messages are pumped for each item so the UI keeps responding while a long list
                ' is processed; other handlers can run at this point.
                Application.DoEvents()
                ' A button that throws here is skipped and its score is left out, while the
                ' remaining buttons are still counted.
                Try
                    If TypeOf crlobj Is BSDanXuanButton Then
                        If crlobj.Equals(Me) = False Then
                            Dim myBSDanXuanButton As BSDanXuanButton = crlobj
                            myBSDanXuanButton.BSDanXuanRichPanel.BSIsShowDaAn = True
                            ' Example: buttons scoring 2, 0 and 3.5 give mfen = 5.5, so the label
                            ' reads "  得分：5.5".
                            mfen = mfen + myBSDanXuanButton.BSDanXuanRichPanel.BSHuoDeFenShu
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next
            BsLabel1.BSTextRight = "  得分：" & mfen.ToString
            ' With zero set here, the next tick falls into the zero branch and shows 00:00.
            Me.RemainingSeconds = 0
            ' DeFen is updated only if the loop and the label update finish; if the outer catch
            ' runs, it keeps its previous value, and BSJiaoJuanOK is still raised.
            _mDeFen = mfen
        Catch ex As Exception
        End Try

        RaiseEvent BSJiaoJuanOK()
    End Sub

    Private Sub BsButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BsButton1.Click
        ' The same scoring steps as ShowDaAn, but run only after the user presses OK in the
        ' confirmation dialog; a change to one copy should be made in the other.
        Dim mfrm As New DBoxGO("确认提示", "确定要提交试卷吗?")
        If mfrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RaiseEvent BSJiaoJuanClick()
            Dim mfen As Decimal = 0
            Try
                For Each crlobj As Windows.Forms.Control In FlowLayoutPanel1.Controls
                    Application.DoEvents()
                    Try
                        If TypeOf crlobj Is BSDanXuanButton Then
                            If crlobj.Equals(Me) = False Then
                                Dim myBSDanXuanButton As BSDanXuanButton = crlobj
                                myBSDanXuanButton.BSDanXuanRichPanel.BSIsShowDaAn = True
                                mfen = mfen + myBSDanXuanButton.BSDanXuanRichPanel.BSHuoDeFenShu
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next
                BsLabel1.BSTextRight = "  得分：" & mfen.ToString
                Me.RemainingSeconds = 0
                _mDeFen = mfen
            Catch ex As Exception
            End Try
            RaiseEvent BSJiaoJuanOK()
        End If
    End Sub
    ''' <summary>
    ''' The total from the last completed submission; it stays 0 until a submission has finished.
    ''' </summary>
    Private _mDeFen As Decimal = 0
    ''' <summary>
    ''' 得分
    ''' </summary>
    Public ReadOnly Property DeFen() As Decimal
        Get
            Return _mDeFen
        End Get
    End Property

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Me.RemainingSeconds -= 1
        ' Zero or below stops the timer and shows 00:00; the reset to zero goes through the
        ' setter.
        If (Me.RemainingSeconds <= 0) Then
            Me.Timer1.Stop()
            Me.RemainingSeconds = 0
            BsLabel1.BSText = "00:00"
        Else
            Dim min As Long = 0
            Dim sec As Long = 0
            ' Example: with 125 seconds left after the decrement, min = 2 and sec = 5, so the
            ' label shows "02:05".
            min = Me.RemainingSeconds \ 60
            sec = RemainingSeconds Mod 60
            BsLabel1.BSText = Format(min, "00") & ":" & Format(sec, "00")
        End If

    End Sub
    ''' <summary>
    ''' Does the same as ClearControls; the removed buttons are not disposed here.
    ''' </summary>
    Public Sub ClearBiaoQian()
        FlowLayoutPanel1.Controls.Clear()
    End Sub

    Private Sub BSDanXuanBiaoQianList_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' When this control is disposed, each question button is taken out of the panel and
        ' disposed.
        For Each crlobj As Windows.Forms.Control In FlowLayoutPanel1.Controls
            Application.DoEvents()
            Try
                If TypeOf crlobj Is BSDanXuanButton Then
                    If crlobj.Equals(Me) = False Then
                        Dim myBSDanXuanButton As BSDanXuanButton = crlobj
                        FlowLayoutPanel1.Controls.Remove(myBSDanXuanButton)
                        myBSDanXuanButton.Dispose()
                        myBSDanXuanButton = Nothing
                    End If
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub
    ''' <summary>
    ''' 是否是固定卷
    ''' </summary>
    Private _mIsShiJuan As Boolean = False
    ''' <summary>
    ''' Write-only flag, False by default, that chooses which exit warning the back button shows.
    ''' </summary>
    Public WriteOnly Property IsShiJuan() As Boolean
        Set(value As Boolean)
            _mIsShiJuan = value
        End Set
    End Property

    Private Sub BsButton2_Click(sender As Object, e As EventArgs) Handles BsButton2.Click
        ' True warns that progress will be saved, and False warns that a random paper keeps no
        ' exam record; in both cases BSBackClick is raised only when the user presses OK.
        If _mIsShiJuan Then
            Dim mfrm As New DBoxGO("确认提示", "退出将保存当前进度，是否继续退出?")
            If mfrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                RaiseEvent BSBackClick()
            End If
        Else
            Dim mfrm As New DBoxGO("确认提示", "当前是随机卷，不会保存考试信息！是否继续退出?")
            If mfrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                RaiseEvent BSBackClick()
            End If
        End If
    End Sub
End Class
End Namespace
