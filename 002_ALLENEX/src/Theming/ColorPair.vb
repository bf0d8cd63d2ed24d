Imports System.Drawing

Namespace Theming
''' <summary>
''' Contains a pair of colors what is used to generate a gradient whit title primary parameters.
''' </summary>
    Friend Class ColorPair
        ''' <summary>
        ''' Initial color (Usually is the top or right color of the gradient).
        ''' </summary>
        Public First As Color
        ''' <summary>
        ''' Final color (Usually is the bottom or left color of the gradient)
        ''' </summary>
        Public Second As Color
        ''' <summary>
        ''' Creates a new ColorPair with the two colors.
        ''' </summary>
        ''' <param name="col1">Initial color (Usually is the top or right color of the gradient)</param>
        ''' <param name="col2">Final color (Usually is the bottom or left color of the gradient)</param>
        Public Sub New(ByVal col1 As Color ,ByVal col2 As Color)
            ' Both colours are kept exactly as passed. Nothing here checks or swaps them, so the
            ' caller decides which end of the gradient each one is.
            First = col1
            Second = col2
        End Sub
    End Class
End Namespace
