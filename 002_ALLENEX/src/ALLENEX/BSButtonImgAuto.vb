Namespace ALLENEX
''' <summary>
''' ALLENEX 的图标渐显按钮, 即 DalnoNix 的 BSImgAutoButton.
''' </summary>
Public Class BSButtonImgAuto
    Inherits Global.DalnoNix.BSImgAutoButton
End Class
End Namespace
