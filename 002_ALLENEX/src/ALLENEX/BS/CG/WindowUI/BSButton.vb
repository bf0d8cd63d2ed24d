Namespace ALLENEX.BS.CG.WindowUI
''' <summary>
''' ALLENEX 的圆角按钮, 即 DalnoNix 的 BSButton.
''' </summary>
Public Class BSButton
    Inherits Global.DalnoNix.BS.CG.WindowUI.BSButton
End Class
End Namespace
