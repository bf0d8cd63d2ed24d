' Declares a delegate type for handlers that receive two DateTime values.
Namespace ALLENEX
Partial Public Class BSTimeForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Arguments arrive in declared order: qishi, then jieshu.
    ''' </summary>
    Public Delegate Sub BSGetDatetimeEventHandler(qishi As DateTime, jieshu As DateTime)

End Class
End Namespace
