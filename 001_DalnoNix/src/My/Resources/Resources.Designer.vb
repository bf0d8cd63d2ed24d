Namespace My.Resources

    '''<summary>
    '''  强类型资源类, 用于查找本地化的字符串等.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  返回此类使用的缓存的 ResourceManager 实例.
        '''</summary>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("DalnoNix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property dalnonix_skin() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dalnonix_skin", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dalnonix_ss_botton() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dalnonix_ss_botton", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dalnonix_ss_top() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dalnonix_ss_top", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property kaochang() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("kaochang", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VIP1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VIP1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property check() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("check", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property close1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("close1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DialogBoxTiShi() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DialogBoxTiShi", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property down_circle() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("down_circle", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
