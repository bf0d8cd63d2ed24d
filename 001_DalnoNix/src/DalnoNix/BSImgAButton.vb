' Swaps the control's background image among three images set through its properties: the normal
' image on load and on leave, the hover image on enter and the pressed image on mouse down. On
' release the hover image comes back only if the cursor is still over the control, checked against
' the screen origin recorded at mouse down.
Imports System.Windows.Forms

Namespace DalnoNix
<System.ComponentModel.DefaultEvent("Click")> _
<System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.Button))> _
Public Class BSImgAButton

    Private Sub BSImgAButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Me.BackgroundImage = CBtnanxia
        ' Cursor.Position is in screen coordinates and e in client coordinates, so the difference
        ' is the screen position of the control's top-left corner; a click at (10, 5) with the
        ' cursor at (110, 205) stores (100, 200).
        chazhi.X = Cursor.Position.X - e.X
        chazhi.Y = Cursor.Position.Y - e.Y
    End Sub

    Private Sub BSImgAButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        Me.BackgroundImage = CBtnjinru
    End Sub

    Private Sub BSImgAButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        Me.BackgroundImage = CBtnzhengchang
    End Sub

    Private Sub BSImgAButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If quyunei() Then
            Me.BackgroundImage = CBtnjinru
        End If
    End Sub

    ''' <summary>
    ''' Tests the cursor against the box from the stored origin to origin plus Width and Height,
    ''' edges included; it relies on chazhi from the preceding MouseDown.
    ''' </summary>
    Private Function quyunei() As Boolean
        Dim scree As Point = Cursor.Position
        Select Case (scree.X - chazhi.X >= 0 And scree.X - chazhi.X <= Me.Width)
            Case True
                If (scree.Y - chazhi.Y >= 0 And scree.Y - chazhi.Y <= Me.Height) Then
                    Return True
                Else
                    Return False
                End If
            Case Else : Return False
        End Select
    End Function

    Private Sub BSImgAButton_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackgroundImage = CBtnzhengchang
    End Sub

    Private zhengchang As Image = Nothing
    Private jinru As Image = Nothing
    Private anxia As Image = Nothing
    Private strText As String = ""
    Private chazhi As Point

    Property CBtnzhengchang() As Image
        Get
            Return zhengchang
        End Get
        Set(ByVal value As Image)
            ' Only the normal image is shown as soon as it is set; the other two appear at their
            ' next mouse event.
            zhengchang = value
            Me.BackgroundImage = zhengchang
            Me.Refresh()
        End Set
    End Property

    Property CBtnjinru() As Image
        Get
            Return jinru
        End Get
        Set(ByVal value As Image)
            jinru = value
            Me.Refresh()
        End Set
    End Property

    Property CBtnanxia() As Image
        Get
            Return anxia
        End Get
        Set(ByVal value As Image)
            anxia = value
            Me.Refresh()
        End Set
    End Property
End Class
End Namespace
