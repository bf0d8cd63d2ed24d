Imports System.Runtime.InteropServices
Imports DalnoNix.BS.CG.WindowUI

Namespace NativeScrollMessaging
    Class ScrollBarNativeHelper
        Private Declare Ansi Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As System.Runtime.InteropServices.HandleRef, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As ScrollInfo) As IntPtr

#Region "Structures"
        ''' <summary>
        ''' Sequential layout makes field order the native byte order. Removing, reordering or
        ''' resizing any padding field shifts every later offset.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> _
        Private Structure ScrollInfo
            Public _sizeInBytes As Integer
            Public _mask As UInteger
            Public _padding1 As Short
            Public _padding2 As Short
            Public _minimum As Integer
            Public _maximum As Integer
            Public _pageSize As Integer
            Public _padding3 As Short
            Public _padding4 As Short
            ''' <summary>
            ''' ByValArray with SizeConst 32 reserves exactly 32 integers inline, whatever the
            ''' managed array holds.
            ''' </summary>
            <MarshalAs(UnmanagedType.ByValArray, SizeConst:=32)> _
            Public _reserved() As Integer
            Public _trackPosition As Integer
            Public _padding5 As Integer
            Public _position As Integer
            Public _padding6 As Short
            Public _flags As Byte
            Public _padding7 As Byte
            Public _padding8 As Short
            Public _padding9 As Short
            Public _padding10 As Short
            Public _padding11 As Short
            Public _padding12 As Short
            Public _padding13 As Short
            Public _padding14 As Short
            Public _padding15 As Short
        End Structure
#End Region

#Region "Methods"
        ''' <summary>
        ''' Sends a fixed native message to the control's window handle with the filled structure.
        ''' Reading Handle creates the handle if it does not exist yet. Any exception from the send
        ''' is swallowed, so the caller gets no signal when it fails.
        ''' </summary>
        Public Shared Sub SetLineSpacing(ByVal SO_OBJ As Control, ByVal X As Integer)
            Dim TMParam As New ScrollInfo

            ' The leading byte count is taken from the marshalled layout, including the 32
            ' reserved integers (128 bytes), so it always matches the field list above.
            TMParam._sizeInBytes = Runtime.InteropServices.Marshal.SizeOf(TMParam)
            ' Flags, position and mask are raw values the receiving window interprets. X is passed
            ' through unchanged, with no range check.
            TMParam._flags = 4
            TMParam._position = X
            TMParam._mask = 256

            Try
                ' lParam is passed ByRef, so the marshaller copies the structure out to native
                ' memory and back after the call returns.
                SendMessage(New System.Runtime.InteropServices.HandleRef(SO_OBJ, SO_OBJ.Handle), 1095, 0, TMParam)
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

Namespace DalnoNix.BS.CG.WindowUI
    ''' <summary>
    ''' Builds closed outlines for a rectangle whose four corners each have their own size. Bounds
    ''' and radius are stored as given, with no validation.
    ''' </summary>
    Friend Class RoundRectangle

#Region " Fields "

        <DebuggerBrowsable(DebuggerBrowsableState.Never)> _
        Private _bounds As Rectangle
        <DebuggerBrowsable(DebuggerBrowsableState.Never)> _
        Private _cornerRadius As CornerRadius

#End Region

#Region " Constructors "

        Sub New(ByVal bounds As Rectangle, ByVal radius As CornerRadius)
            MyBase.New()
            SetBounds(bounds)
            SetCornerRadius(radius)
        End Sub

        ''' <summary>
        ''' 四个角使用同一个圆角值.
        ''' </summary>
        Sub New(ByVal bounds As Rectangle, ByVal radius As Integer)
            Me.New(bounds, New CornerRadius(radius))
        End Sub

#End Region

#Region " Properties "

        Public Function GetBounds() As Rectangle
            Return _bounds
        End Function

        Public Sub SetBounds(ByVal value As Rectangle)
            _bounds = value
        End Sub

        Public Function GetCornerRadius() As CornerRadius
            Return _cornerRadius
        End Function

        Public Sub SetCornerRadius(ByVal value As CornerRadius)
            _cornerRadius = value
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' Each corner is a Bezier whose two inner control points sit on the sharp corner, so a
        ''' radius of r cuts r pixels from both adjoining edges.
        ''' </summary>
        Public Function CreateBezierCornerPath() As Drawing2D.GraphicsPath

            Dim path As New Drawing2D.GraphicsPath
            Dim x As Integer = GetBounds().X
            Dim y As Integer = GetBounds().Y
            Dim width As Integer = GetBounds().Width
            Dim height As Integer = GetBounds().Height

            path.AddBezier(x, y + GetCornerRadius().TopLeft, _
                        x, y, _
                        x + GetCornerRadius().TopLeft, y, _
                        x + GetCornerRadius().TopLeft, y)

            path.AddLine((x + GetCornerRadius().TopLeft), y, (x + width - GetCornerRadius().TopRight), y)

            path.AddBezier(x + width - GetCornerRadius().TopRight, y, _
                        x + width, y, _
                        x + width, y + GetCornerRadius().TopRight, _
                        x + width, y + GetCornerRadius().TopRight)

            path.AddLine(x + width, y + GetCornerRadius().TopRight, _
                      x + width, (y + height - GetCornerRadius().BottomRigth))

            path.AddBezier(x + width, y + height - GetCornerRadius().BottomRigth, _
                        x + width, y + height, _
                        x + width - GetCornerRadius().BottomRigth, y + height, _
                        x + width - GetCornerRadius().BottomRigth, y + height)

            path.AddLine((x + width - GetCornerRadius().BottomRigth), y + height, _
                      (x + GetCornerRadius().BottomLeft), y + height)

            path.AddBezier(x + GetCornerRadius().BottomLeft, y + height, _
                        x, y + height, _
                        x, y + height - GetCornerRadius().BottomLeft, _
                        x, y + height - GetCornerRadius().BottomLeft)

            path.AddLine(x, y + height - GetCornerRadius().BottomLeft, x, (y + GetCornerRadius().TopLeft))

            ' The last line already returns to the start point, so closing only marks the figure
            ' as closed.
            path.CloseFigure()

            Return path

        End Function

        ''' <summary>
        ''' AddArc takes the radius as the diameter of the corner ellipse, so the visible rounding
        ''' is half the radius. For example, TopLeft = 10 bends between (x, y+5) and (x+5, y).
        ''' GraphicsPath joins consecutive arcs with straight edges.
        ''' </summary>
        Public Function CreateArcCornerPath() As Drawing2D.GraphicsPath

            Dim path As New Drawing2D.GraphicsPath
            Dim x As Integer = GetBounds().X
            Dim y As Integer = GetBounds().Y
            Dim width As Integer = GetBounds().Width
            Dim height As Integer = GetBounds().Height

            ' A zero radius is a square corner: the corner point itself, since AddArc refuses a zero size.
            If GetCornerRadius().TopLeft > 0 Then path.AddArc(x, y, GetCornerRadius().TopLeft, GetCornerRadius().TopLeft, 180, 90) Else path.AddLine(x, y, x, y)

            If GetCornerRadius().TopRight > 0 Then path.AddArc(x + width - GetCornerRadius().TopRight, y, GetCornerRadius().TopRight, GetCornerRadius().TopRight, 270, 90) Else path.AddLine(x + width, y, x + width, y)

            If GetCornerRadius().BottomRigth > 0 Then path.AddArc(x + width - GetCornerRadius().BottomRigth, y + height - GetCornerRadius().BottomRigth, GetCornerRadius().BottomRigth, GetCornerRadius().BottomRigth, 0, 90) Else path.AddLine(x + width, y + height, x + width, y + height)

            If GetCornerRadius().BottomLeft > 0 Then path.AddArc(x, y + height - GetCornerRadius().BottomLeft, GetCornerRadius().BottomLeft, GetCornerRadius().BottomLeft, 90, 90) Else path.AddLine(x, y + height, x, y + height)

            ' Closing adds the left edge, from the end of the bottom-left arc back to the start of
            ' the top-left arc.
            path.CloseFigure()

            Return path

        End Function

        ''' <summary>
        ''' The top corners match the Bezier path. The bottom corners flare outward past the bounds
        ''' instead of curving in. For example, with x = 0, width = 100 and BottomRigth = 10, the
        ''' bottom edge runs from x = 110 to x = -BottomLeft.
        ''' </summary>
        Public Function CreateOvershootCornerPath() As Drawing2D.GraphicsPath

            Dim path As New Drawing2D.GraphicsPath
            Dim x As Integer = GetBounds().X
            Dim y As Integer = GetBounds().Y
            Dim width As Integer = GetBounds().Width
            Dim height As Integer = GetBounds().Height

            path.AddBezier(x, y + GetCornerRadius().TopLeft, _
                        x, y, _
                        x + GetCornerRadius().TopLeft, y, _
                        x + GetCornerRadius().TopLeft, y)
            path.AddLine((x + GetCornerRadius().TopLeft), y, (x + width - GetCornerRadius().TopRight), y)

            path.AddBezier(x + width - GetCornerRadius().TopRight, y, _
                        x + width, y, _
                        x + width, y + GetCornerRadius().TopRight, _
                        x + width, y + GetCornerRadius().TopRight)
            path.AddLine(x + width, y + GetCornerRadius().TopRight, _
                      x + width, (y + height - GetCornerRadius().BottomRigth))

            path.AddBezier(x + width, y + height - GetCornerRadius().BottomRigth, _
                        x + width, y + height, _
                        x + width + GetCornerRadius().BottomRigth, y + height, _
                        x + width + GetCornerRadius().BottomRigth, y + height)
            path.AddLine((x + width + GetCornerRadius().BottomRigth), y + height, _
                      (x - GetCornerRadius().BottomLeft), y + height)

            path.AddBezier(x - GetCornerRadius().BottomLeft, y + height, _
                        x, y + height, _
                        x, y + height - GetCornerRadius().BottomLeft, _
                        x, y + height - GetCornerRadius().BottomLeft)
            path.AddLine(x, y + height - GetCornerRadius().BottomLeft, x, (y + GetCornerRadius().TopLeft))

            path.CloseFigure()

            Return path

        End Function

#End Region

    End Class
End Namespace
