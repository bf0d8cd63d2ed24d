' Form subclass whose constructor does nothing beyond calling InitializeComponent.
Namespace DalnoNix
    Partial Class BorderlessForm
        Inherits Form

#Region "Methods"
        Public Sub New()
            InitializeComponent()
        End Sub
#End Region

    End Class
End Namespace
