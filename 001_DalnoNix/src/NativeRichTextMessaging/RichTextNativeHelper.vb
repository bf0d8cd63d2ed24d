Imports System.Runtime.InteropServices

Namespace NativeRichTextMessaging
    Class RichTextNativeHelper
        Private Declare Ansi Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As System.Runtime.InteropServices.HandleRef, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As PARAFORMAT2) As IntPtr

#Region "Structures"
        ''' <summary>
        ''' The rich edit control's paragraph format. Sequential layout makes field order the native
        ''' byte order. Removing, reordering or resizing any field shifts every later offset.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> _
        Private Structure PARAFORMAT2
            Public _sizeInBytes As Integer
            Public _mask As UInteger
            Public _numbering As Short
            Public _reserved As Short
            Public _startIndent As Integer
            Public _rightIndent As Integer
            Public _offset As Integer
            Public _alignment As Short
            Public _tabCount As Short
            ''' <summary>
            ''' ByValArray with SizeConst 32 reserves exactly 32 integers inline, whatever the
            ''' managed array holds.
            ''' </summary>
            <MarshalAs(UnmanagedType.ByValArray, SizeConst:=32)> _
            Public _tabStops() As Integer
            Public _spaceBefore As Integer
            Public _spaceAfter As Integer
            Public _lineSpacing As Integer
            Public _style As Short
            Public _lineSpacingRule As Byte
            Public _outlineLevel As Byte
            Public _shadingWeight As Short
            Public _shadingStyle As Short
            Public _numberingStart As Short
            Public _numberingStyle As Short
            Public _numberingTab As Short
            Public _borderSpace As Short
            Public _borderWidth As Short
            Public _borders As Short
        End Structure
#End Region

#Region "Methods"
        ''' <summary>
        ''' Sends EM_SETPARAFORMAT (1095) to the rich edit control's window handle with the filled
        ''' structure. Reading Handle creates the handle if it does not exist yet. Any exception from
        ''' the send is swallowed, so the caller gets no signal when it fails.
        ''' </summary>
        Public Shared Sub SetLineSpacing(ByVal richTextBox As Control, ByVal lineSpacing As Integer)
            Dim paraFormat As New PARAFORMAT2

            ' The leading byte count is taken from the marshalled layout, including the 32
            ' tab stop integers (128 bytes), so it always matches the field list above.
            paraFormat._sizeInBytes = Runtime.InteropServices.Marshal.SizeOf(paraFormat)
            ' Rule 4 takes the spacing as an exact line height in twips, and mask 256 (line spacing)
            ' makes the control read only that field. The spacing is passed on unchanged, with no
            ' range check.
            paraFormat._lineSpacingRule = 4
            paraFormat._lineSpacing = lineSpacing
            paraFormat._mask = 256

            Try
                ' lParam is passed ByRef, so the marshaller copies the structure out to native
                ' memory and back after the call returns.
                SendMessage(New System.Runtime.InteropServices.HandleRef(richTextBox, richTextBox.Handle), 1095, 0, paraFormat)
            Catch
            End Try
        End Sub
#End Region

    End Class
End Namespace

Namespace NativeNotifyStructures
    ''' <summary>
    ''' Visual Basic structures default to sequential layout, so the declared field order is the
    ''' layout if this is marshalled.
    ''' </summary>
    Structure NativeNotifyData
        Public _windowHandle As IntPtr
        Public _messageId As Integer
        Public _iconRegion As NativeRegionTypes.NativeRegion
        Public _flags1 As Integer
        Public _flags2 As Integer
        Public _flags3 As Integer
        Public _flags4 As Integer
        Public _flags5 As Integer
        Public _flags6 As Integer
        Public _flags7 As Integer
        Public _flags8 As Integer
        Public _flags9 As Integer
        Public _flags10 As Integer
    End Structure
End Namespace

Namespace NativeRegionTypes
    Friend Structure NativeRegion
        Public _left As Integer
        Public _top As Integer
        Public _right As Integer
        Public _bottom As Integer
    End Structure
End Namespace

Namespace NativeColorTypes
    Friend Structure NativeColorData
        Public _color As Integer
    End Structure
End Namespace

Namespace NativeTrackingStructures
    ''' <summary>
    ''' The field order is the native layout. _size is the first field and comes before the region,
    ''' colour and handle fields.
    ''' </summary>
    Structure NativeTrackingData
        Public _size As Integer
        Public _startRegion As NativeRegionTypes.NativeRegion
        Public _endRegion As NativeRegionTypes.NativeRegion
        Public _colorData As NativeColorTypes.NativeColorData
        Public _handle1 As IntPtr
        Public _handle2 As IntPtr
        Public _handle3 As IntPtr
    End Structure
End Namespace
