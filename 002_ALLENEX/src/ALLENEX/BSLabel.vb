Namespace ALLENEX
''' <summary>
''' ALLENEX 的多段文字标签, 即 DalnoNix 的 BSLabel.
''' </summary>
Public Class BSLabel
    Inherits Global.DalnoNix.BSLabel
End Class
End Namespace
