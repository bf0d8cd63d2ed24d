' A TextBox that limits its content to one numeric type or to free text, chosen by InputType.
' Typed characters and Ctrl+V or Shift+Insert pastes are checked before they are inserted. The
' control builds the text that would result, converts full-width characters to half-width with
' ToDBC, and rejects the change if IsValid fails or the byte count exceeds MaxLength. IsValid is
' lenient while typing, so a lone minus sign survives, and OnLeave rechecks strictly and clears
' anything that does not parse. Assigning Text in currency mode reformats the value to two
' decimals instead of validating it.
Namespace ALLENEX
<System.ComponentModel.ToolboxItem(True)> Public Class TextEdit
    Inherits System.Windows.Forms.TextBox

#Region "设置输入类型"
    ''' <summary>
    ''' Holds BSCurrency, the enum's first member, unless it is set; only the parameterless
    ''' constructor sets BSString.
    ''' </summary>
    Private m_inpType As EditType
    Public Sub New()
        Me.InputType = EditType.BSString
        Me.Refresh()
    End Sub
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        container.Add(Me)
        Me.Refresh()
    End Sub
    <System.ComponentModel.Description("设置允许的数据类型")> _
   <ComponentModel.Category("Behavior")> _
    Public Property InputType() As EditType
        Get
            Return m_inpType
        End Get
        Set(ByVal value As EditType)
            m_inpType = value
        End Set
    End Property
#End Region

#Region "属性"
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            If m_inpType = EditType.BSCurrency Then
                ' A Nothing value becomes an empty string for the search, and VB compares Nothing
                ' equal to String.Empty below, so it ends up as "0.00".
                Dim idx As Integer = If(value, "").IndexOf(".")
                If idx <> -1 Then
                    If value.Length - idx < 3 Then
                        ' One or zero decimals are padded with zeros: "5.1" becomes "5.10".
                        MyBase.Text = value.PadRight(idx + 3, "0"c)
                    Else
                        ' Extra decimals are cut, not rounded: "5.129" becomes "5.12".
                        MyBase.Text = value.Substring(0, idx + 3)
                    End If
                Else
                    If value = (System.String.Empty) Then
                        MyBase.Text = "0.00"
                    Else
                        MyBase.Text = value & ".00"
                    End If
                End If
            Else
                ' An invalid value is ignored, and the previous text stays.
                If (IsValid(value, True)) Then
                    MyBase.Text = value
                End If
            End If
        End Set
    End Property

#End Region
#Region "验证格式"
    Private Function IsValid(ByVal val As String, ByVal user As Boolean) As Boolean
        Dim result As Boolean = True
        ' Empty text counts as valid, so the box can be cleared.
        If String.IsNullOrEmpty(val) Then
            Return result
        End If
        If user Then
            If m_inpType = EditType.BSCurrency Then
                If val.Contains("-") OrElse val.Contains("+") Then
                    Return False
                End If
            Else
                ' A lone minus sign is accepted while typing so that a negative number can be
                ' started; OnLeave passes user False, which clears it.
                If val.Equals("-") Then
                    Return result
                End If
            End If
        End If
        Try
            Select Case m_inpType
                Case EditType.BSCurrency
                    Dim tmp As Decimal
                    tmp = Decimal.Parse(val)
                    Dim idx As Integer = val.IndexOf(".")
                    If Not idx = -1 Then
                        ' Allows at most two decimals: for "1.234" the tail ".234" has length 4,
                        ' so the check fails.
                        result = (val.Substring(idx).Length <= 3)
                    End If
                Case EditType.BSSingle
                    Dim tmp As Single
                    tmp = Single.Parse(val)
                Case EditType.BSDouble
                    Dim tmp As Double
                    tmp = Double.Parse(val)
                Case EditType.BSDecimal
                    Dim tmp As Decimal
                    tmp = Decimal.Parse(val)
                Case EditType.BSSmallInteger
                    Dim tmp As Int16
                    tmp = Int16.Parse(val)
                Case EditType.BSInteger
                    Dim tmp As Int32
                    tmp = Int32.Parse(val)
                Case EditType.BSLargeInteger
                    Dim tmp As Int64
                    tmp = Int64.Parse(val)
                Case EditType.BSString
                    ' Any text passes in string mode.
                    Dim tmp As String = TextEdit.ToDBC(val)
                Case Else
                    Throw New ApplicationException
            End Select
        Catch
            ' Any parse failure, including overflow such as 40000 for Int16, makes the text
            ' invalid.
            Return False
        End Try

        Return result
    End Function

#End Region
#Region "实时验证"
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = (System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V) _
                        OrElse keyData = (System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Insert) Then
            Dim dob As System.Windows.Forms.IDataObject = System.Windows.Forms.Clipboard.GetDataObject()
            ' The clipboard text replaces the current selection, which gives the text the paste
            ' would produce.
            Dim tmp As String = MyBase.Text.Substring(0, Me.SelectionStart) & CType(dob.GetData(System.Windows.Forms.DataFormats.Text), String) & MyBase.Text.Substring(Me.SelectionStart + MyBase.SelectionLength)

            tmp = TextEdit.ToDBC(tmp)  '全角 转 半角
            ' The length is counted in bytes of the system default encoding, so a multibyte
            ' character uses more of MaxLength than one unit.
            Dim ml As Integer = System.Text.Encoding.Default.GetByteCount(tmp)
            If Not IsValid(tmp, True) OrElse ml > MyBase.MaxLength Then
                ' Returning True swallows the key, so the paste is dropped.
                Return True
            End If
            ' Pasted text goes in converted, as it was checked.
            If dob.GetDataPresent(System.Windows.Forms.DataFormats.Text) Then
                Me.SelectedText = TextEdit.ToDBC(CType(dob.GetData(System.Windows.Forms.DataFormats.Text), String))
                ' Returning True also stops the base paste, which would insert the unconverted
                ' text.
                Return True
            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim key As Char = e.KeyChar
        ' Control characters such as Backspace skip the check.
        If Not Char.IsControl(key) Then
            Dim tmp As String = MyBase.Text.Substring(0, Me.SelectionStart) & key.ToString() & MyBase.Text.Substring(Me.SelectionStart + MyBase.SelectionLength)
            tmp = TextEdit.ToDBC(tmp)  '全角 转 半角
            Dim ml As Integer = System.Text.Encoding.Default.GetByteCount(tmp)
            If Not IsValid(tmp, True) OrElse ml > MyBase.MaxLength Then
                e.Handled = True
            End If
            ' The typed character is converted as well, so a full-width "１" is inserted as "1".
            e.KeyChar = Char.Parse(TextEdit.ToDBC(key.ToString()))
        End If
        MyBase.OnKeyPress(e)
    End Sub
    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        If (MyBase.Text <> "") Then
            If Not Me.IsValid(MyBase.Text, False) Then
                MyBase.Text = ""
            End If
        End If
        MyBase.OnLeave(e)
    End Sub
#End Region
#Region "数据类型"
    Public Enum EditType
        BSCurrency
        BSDecimal
        BSSingle
        BSDouble
        BSSmallInteger
        BSInteger
        BSLargeInteger
        BSString
    End Enum
#End Region

    Public Shared Function ToDBC(ByVal input As String) As String
        Dim c() As Char = input.ToCharArray()
        For i As Integer = 0 To c.Length - 1
            ' The ideographic space, 12288, becomes an ordinary space.
            If c(i) = Convert.ToChar(12288) Then
                c(i) = Convert.ToChar(32)
                Continue For
            End If
            ' Full-width forms 65281 to 65374 move down by 65248 onto ASCII 33 to 126, so 65297
            ' becomes 49, the digit 1.
            If c(i) > Convert.ToChar(65280) AndAlso c(i) < Convert.ToChar(65375) Then
                c(i) = Convert.ToChar(Convert.ToInt32(c(i)) - 65248)
            End If
        Next
        Return New String(c)
    End Function
End Class
End Namespace
