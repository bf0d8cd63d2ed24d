' Event-argument types: one carries a settable Size that handlers may read or change, the other
' passes a Graphics surface and target Rectangle for drawing.
Imports System.Drawing

Namespace DalnoNix.SelmeLix
Public Class PopupEventArgs
  Inherits EventArgs
  Public Property Size() As Size
End Class

Public Class DrawEventArgs
  Inherits EventArgs
  ''' <summary>
  ''' Both values are fixed here and only exposed through read-only properties.
  ''' </summary>
  Sub New(ByVal g As Graphics, ByVal rect As Rectangle)
    _g = g
    _rect = rect
  End Sub
  Private _g As Graphics
  Private _rect As Rectangle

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
