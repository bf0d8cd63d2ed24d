Imports System.ComponentModel.Design
Imports DalnoNix

Public Class BSImgAButtonTests
    ''' <summary>
    ''' Probe exposes the protected mouse handlers so each state change can be raised directly with
    ''' chosen arguments.
    ''' </summary>
    Private Class Probe
        Inherits BSImgAButton
        Sub Raise(ByVal name As String, ByVal e As EventArgs)
            Select Case name
                Case "enter" : OnMouseEnter(e)
                Case "down" : OnMouseDown(e)
                Case "up" : OnMouseUp(e)
                Case "leave" : OnMouseLeave(e)
            End Select
        End Sub
    End Class

    <Fact>
    Public Sub ShowsTheImageOfEachMouseState()
        Dim normal = Flat(Color.Red), hover = Flat(Color.Green), pressed = Flat(Color.Blue)
        ' Each state has its own image, checked by reference: normal at rest, hover on enter,
        ' pressed on down, hover again on up, and normal on leave.
        Dim b As New Probe With {.Location = New Point(10, 10), .CBtnzhengchang = normal, .CBtnjinru = hover, .CBtnanxia = pressed}
        Using Host(b)
            Assert.Same(normal, b.BackgroundImage)
            ' The pointer is placed at the same point that the raised mouse arguments carry.
            PointAt(b, 5, 6)
            b.Raise("enter", EventArgs.Empty)
            Assert.Same(hover, b.BackgroundImage)
            b.Raise("down", New MouseEventArgs(MouseButtons.Left, 1, 5, 6, 0))
            Assert.Same(pressed, b.BackgroundImage)
            b.Raise("up", New MouseEventArgs(MouseButtons.Left, 1, 5, 6, 0))
            Assert.Same(hover, b.BackgroundImage)
            b.Raise("leave", EventArgs.Empty)
            Assert.Same(normal, b.BackgroundImage)
        End Using
    End Sub

End Class

Public Class MyPanelTests
    <Fact>
    Public Sub MouseLeaveOnlyWhenThePointerLeavesThePanel()
        AssertLeavesOnlyWhenOutside(New MyPanel)
    End Sub
End Class

Public Class CollapsibleSplitterDesignerTests
    <Fact>
    Public Sub HidesTheImageProperties()
        Dim designer As New BS_CollapsibleSplitter.CollapsibleSplitterDesigner()
        Dim properties As New Hashtable From {{"BackgroundImage", 1}, {"BackgroundImageLayout", 2}, {"Image", 3}, {"Text", 4}}
        ' The filter must drop all three image properties from the table while keeping Text.
        CType(designer, IDesignerFilter).PreFilterProperties(properties)
        ' Locked comes from the base ControlDesigner's own filtering.
        Assert.Equal(New String() {"Locked", "Text"}, properties.Keys.Cast(Of String)().OrderBy(Function(k) k).ToArray())
    End Sub
End Class
