Namespace My.Resources

    'ツールバーの画像を mmt1.Resources (Resources.resx) から読み込みます。
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("mmt1.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property sinki() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sinki"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hozon_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("hozon_icon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property font() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("font"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property about_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("about_icon"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
