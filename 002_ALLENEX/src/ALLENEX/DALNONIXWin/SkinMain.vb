Imports System.ComponentModel

Namespace ALLENEX.DALNONIXWin
''' <summary>
''' 对话框的无边框基窗体: 标题由子窗体自己绘制; SkinMobile 为 True 时按住窗体任意处拖动即可移动窗口.
''' </summary>
Public Class SkinMain

    ''' <summary>
    ''' When False, presses never start a drag, so the window stays put.
    ''' </summary>
    Private _SkinMobile As Boolean = True
    Private _DragStart As Point
    Private _Dragging As Boolean = False

    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
    End Sub

    <Category("DALNONIX"), Description("是否可以拖动窗体移动"), DefaultValue(True)>
    Public Property SkinMobile As Boolean
        Get
            Return Me._SkinMobile
        End Get
        Set(ByVal value As Boolean)
            Me._SkinMobile = value
        End Set
    End Property

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Me._Dragging = Me.SkinMobile AndAlso e.Button = MouseButtons.Left
        ' Records the press point in client coordinates on every press. Moves use it as the grip
        ' offset.
        Me._DragStart = e.Location
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        ' 窗口随指针移动, 指针在窗体上的位置保持按下时的位置.
        If Me._Dragging AndAlso e.Button = MouseButtons.Left Then
            ' The window shifts by how far the pointer moved from the grip point. With the form at
            ' (100,100), a press at (10,10) and a move to (15,12), the form goes to (105,102), and
            ' the pointer is back at (10,10) in client terms.
            Me.Location = New Point(Me.Left + e.X - Me._DragStart.X, Me.Top + e.Y - Me._DragStart.Y)
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' Any button release ends the drag.
        Me._Dragging = False
    End Sub

End Class
End Namespace
