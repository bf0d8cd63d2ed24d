' Combines a radio button and a rich text box into one answer option that can act as single or
' multiple choice. A mouse-down on the control or on any of its three child controls toggles the
' radio when BSOnFoo is true. In single-choice mode it also unchecks every sibling of the same
' type. The option's height follows the text's content height with a floor of 22 pixels, and its
' back color is copied to the children.
Imports System.ComponentModel
Namespace DalnoNix
Public Class BSDanXuanRich
    Inherits System.Windows.Forms.UserControl


#Region "自定义属性"


    <CategoryAttribute("TXProperties"), _
    BrowsableAttribute(True), _
    DescriptionAttribute("可否选择")> _
    Public Property BSOnFoo() As Boolean
        Get
            Return _BSOnFoo
        End Get
        Set(value As Boolean)
            _BSOnFoo = value
            Invalidate()
        End Set
    End Property
    <CategoryAttribute("TXProperties"), _
    BrowsableAttribute(True), _
    DescriptionAttribute("单选true多选false")> _
    Public Property BSDanXuanOrDuoXuan() As Boolean
        Get
            Return _BSDanXuanOrDuoXuan
        End Get
        Set(value As Boolean)
            _BSDanXuanOrDuoXuan = value
            Invalidate()
        End Set
    End Property
    Private _BSTXT As String = ""
    <CategoryAttribute("TXProperties"), _
   BrowsableAttribute(True), _
   DescriptionAttribute("设置文本"), _
   DefaultValue(1)> _
    Public Property BSTXT() As String
        Get
            Return _BSTXT
        End Get
        Set(value As String)
            _BSTXT = value
            ' Writes straight into the text box; the field keeps the last assigned string, so the
            ' getter does not reflect later BSRTF changes or user edits.
            Me.RichTextBox1.Text = _BSTXT
            Invalidate()
        End Set
    End Property
    Private _BSRTF As String = ""
    <CategoryAttribute("TXProperties"), _
  BrowsableAttribute(True), _
  DescriptionAttribute("设置富文本"), _
  DefaultValue(1)> _
    Public Property BSRTF() As String
        Get
            Return _BSRTF
        End Get
        Set(value As String)
            _BSRTF = value
            ' Assigning Rtf replaces the box's whole content, including any text set through
            ' BSTXT.
            Me.RichTextBox1.Rtf = _BSRTF
            Invalidate()
        End Set
    End Property
    <CategoryAttribute("TXProperties"), _
  BrowsableAttribute(True), _
  DescriptionAttribute("选中状态")> _
    Public Property BSChecked() As Boolean
        Get
            ' No backing field: the checked state lives only in the radio button, so reads and
            ' writes go straight to it.
            Return Me.BsRadioButton1.Checked
        End Get
        Set(value As Boolean)
            Me.BsRadioButton1.Checked = value
        End Set
    End Property
#End Region

    Private Sub RichTextBox1_ContentsResized(sender As Object, e As ContentsResizedEventArgs) Handles RichTextBox1.ContentsResized
        ' Short content is padded so it stays vertically centered in a 22-pixel row. Example: a
        ' content height of 16 gives top padding (22-16)/2 = 3; a height of 17 gives 2.5, which VB
        ' rounds to the even value, 2.
        If e.NewRectangle.Height < 22 Then
            Me.Height = 22

            Me.MyPanel1.Padding = New Padding(0, (22 - e.NewRectangle.Height) / 2, 0, 0)
        Else
            Me.MyPanel1.Padding = New Padding(0, 0, 0, 0)
            ' Taller content grows the control to fit it exactly, with no padding.
            Me.Height = e.NewRectangle.Height
        End If

    End Sub
    Private _BSDanXuanOrDuoXuan As Boolean = True '单选
    Private _BSOnFoo As Boolean = True
    Private Sub RichTextBox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, BsRadioButton1.MouseDown, MyPanel1.MouseDown, RichTextBox1.MouseDown
        If BSOnFoo Then
            ' Toggles rather than setting true, so clicking a checked option unchecks it in both
            ' modes.
            BsRadioButton1.Checked = Not BsRadioButton1.Checked
            Try
                If BSDanXuanOrDuoXuan Then
                    ' Any parent works. With no parent the loop throws, the error is swallowed,
                    ' and nothing else changes.
                    For Each ctrl As Control In Me.Parent.Controls
                        Try
                            If TypeOf (ctrl) Is BSDanXuanRich Then
                                If Not ctrl.Equals(Me) Then
                                    Dim WC1 As BSDanXuanRich = ctrl
                                    ' Writes the sibling's radio directly, so its CheckedChanged
                                    ' still fires and raises that sibling's BSCheckedChanged.
                                    WC1.BsRadioButton1.Checked = False
                                End If
                            End If
                        Catch
                        End Try
                    Next
                End If
            Catch ex As Exception

            End Try

        End If

    End Sub
    Private Sub BSDanXuanRich_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        ' Copies the new color to each child so the control shows as one surface.
        Me.BsRadioButton1.BackColor = Me.BackColor
        Me.RichTextBox1.BackColor = Me.BackColor
        Me.MyPanel1.BackColor = Me.BackColor
    End Sub

    Event BSCheckedChanged As EventHandler
    Private Sub BsRadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles BsRadioButton1.CheckedChanged
        ' Passes on the radio button as sender, not this control, to subscribers.
        RaiseEvent BSCheckedChanged(sender, e)
    End Sub
End Class
End Namespace
