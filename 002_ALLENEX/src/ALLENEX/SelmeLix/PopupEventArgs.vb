' Event data holding one Size, which stays at its default of zero by zero until a caller assigns
' it.
Namespace ALLENEX.SelmeLix
    Public Class PopupEventArgs
        Inherits System.EventArgs

        Private _size As Size

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Unlike DrawEventArgs, this value can be changed after construction.
        ''' </summary>
        Public Property Size() As Size
            Get
                Return _size
            End Get
            Set(ByVal value As Size)
                _size = value
            End Set
        End Property

    End Class
End Namespace
