Namespace ALLENEX

''' <summary>
''' 界面用到的字体名与提示标题.
''' </summary>
Friend NotInheritable Class MyLang
    ''' <summary>
    ''' 控件默认字体.
    ''' </summary>
    Public Const FONTSTYLE As String = "微软雅黑"
    ''' <summary>
    ''' 输入错误提示框的标题.
    ''' </summary>
    Public Const TOOLSTITLE As String = "输入错误"
End Class

''' <summary>
''' 控件的格式设置.
''' </summary>
Friend NotInheritable Class RA
    ''' <summary>
    ''' 日期选择框的日期格式.
    ''' </summary>
    Public Const CustomFormat_DatePicker As String = "yyyy-MM-dd"
End Class

End Namespace

Namespace ALLENEX.BSOther

''' <summary>
''' 输出到控制台的提示信息.
''' </summary>
Friend Module BSMessages
    ''' <summary>
    ''' 加密或解密失败, {0} 为异常信息.
    ''' </summary>
    Public Const BS_CRYPTOGRAPHY_ERR_END As String = "加密解密出错：{0}"
End Module

End Namespace
