' Provides a double-buffered panel whose MouseLeave event is raised only when the pointer has left
' its client area, not when it merely moves onto a child control. Each added child's MouseLeave is
' routed to SubControlLeave. Both that handler and OnMouseLeave compare the pointer's screen
' position with the panel's screen rectangle before raising the event.
Imports System.ComponentModel
Imports System.Drawing.Design

Namespace DalnoNix

<ToolboxItem(True)>
Public Class MyPanel
    Inherits System.Windows.Forms.Panel

    Sub New()
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.UserPaint, True)
        Me.Size = New System.Drawing.Size(100, 33)
        UpdateStyles()

    End Sub
    Protected Overrides Sub OnControlAdded(ByVal e As System.Windows.Forms.ControlEventArgs)
        AddHandler e.Control.MouseLeave, AddressOf SubControlLeave
        MyBase.OnControlAdded(e)
    End Sub

    Protected Overrides Sub OnControlRemoved(ByVal e As System.Windows.Forms.ControlEventArgs)
        ' Detaching on removal stops removed children from still triggering the panel's leave
        ' check.
        RemoveHandler e.Control.MouseLeave, AddressOf SubControlLeave
        MyBase.OnControlRemoved(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        Dim p As System.Drawing.Rectangle = Me.RectangleToScreen(Me.ClientRectangle)
        If Not p.Contains(MousePosition) Then
            MyBase.OnMouseLeave(e)
        End If
    End Sub

    Public Sub SubControlLeave(ByVal sender As Object, ByVal e As EventArgs)
        Dim p As System.Drawing.Rectangle = Me.RectangleToScreen(Me.ClientRectangle)
        If Not p.Contains(MousePosition) Then
            MyBase.OnMouseLeave(e)
        End If
    End Sub

End Class

End Namespace
