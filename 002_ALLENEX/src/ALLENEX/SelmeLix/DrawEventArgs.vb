' Bundles a Graphics object and a Rectangle into event data, both set once in the constructor and
' only readable afterwards.
Namespace ALLENEX.SelmeLix
    Public Class DrawEventArgs
        Inherits System.EventArgs

        Private _g As Graphics
        Private _rect As Rectangle

        ''' <summary>
        ''' Stores both arguments as given, without checking, so a Nothing Graphics reaches handlers
        ''' unchanged.
        ''' </summary>
        Public Sub New(ByVal g As Graphics, ByVal rect As Rectangle)
            _g = g
            _rect = rect
        End Sub

        Public ReadOnly Property Graphics() As Graphics
            Get
                Return _g
            End Get
        End Property

        Public ReadOnly Property Rectangle() As Rectangle
            Get
                Return _rect
            End Get
        End Property

    End Class
End Namespace
