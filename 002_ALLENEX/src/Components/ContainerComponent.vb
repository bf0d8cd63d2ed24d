Imports System.ComponentModel

Namespace Components

    Friend Class ContainerComponent
        Inherits Component

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New(ByVal container As IContainer)
            ' This runs the parameterless constructor first, so the component is fully initialized
            ' before the container can see it.
            MyClass.New()

            'Requerido para la compatibilidad con Windows.Forms Class Composition Designer
            If (container IsNot Nothing) Then
                ' Once added, the component is disposed together with the container.
                container.Add(Me)
            End If

        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()

            'Llamada requerida por el diseñador
            InitializeComponent()

        End Sub

        'ContainerComponent invalida a Dispose para limpiar la lista de componentes.
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                ' The components container exists only after InitializeComponent, and it is
                ' released only on explicit disposal, not during finalization.
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                ' This sits in Finally so base disposal still runs if releasing the components
                ' throws.
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Requerido por el Diseñador de componentes
        Private components As IContainer

        'NOTA: el Diseñador de componentes necesita el siguiente procedimiento
        'Se puede modificar usando el Diseñador de componentes.  No lo modifique
        'usando el editor de código.
        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
        End Sub

    End Class


End Namespace
