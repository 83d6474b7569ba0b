'------------------------------------------------------------------------------
' 强类型资源类：Banner、关于窗体的二维码和欢迎界面图片，由 Resources.resx 提供。
'------------------------------------------------------------------------------

Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BraveLin.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Banner() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Banner"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 深维软件微信客服() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("深维软件微信客服"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 深维手机号码搜索软件_欢迎界面() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("深维手机号码搜索软件_欢迎界面"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
