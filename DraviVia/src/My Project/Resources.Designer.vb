Namespace My.Resources
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("DraviVia.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Help() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Help", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Help_Small() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Help_Small", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rs232Loopback() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("rs232Loopback", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property splashScreenJPG() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("splashScreenJPG", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property side_port_test() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("side_port_test", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_port_test() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("top_port_test", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property aux_switch() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("aux_switch", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hosted_simple() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("hosted_simple", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property managed() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("managed", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property separate() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("separate", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
