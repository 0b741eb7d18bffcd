Namespace My.Resources

    ''' <summary>
    ''' The images that the forms' designers name, from Resources.resx (blank placeholders in
    ''' Images\CinemaEntrance).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("CinemaEntrance.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property activatedown() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("activatedown"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property canceldown() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("canceldown"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cleardown() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cleardown"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property curtain() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("curtain"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property initialize_down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("initialize_down"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property login_copy() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("login_copy"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logindown() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("logindown"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logininterface() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("logininterface"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property moviehouseinterface() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("moviehouseinterface"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property resetdown() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("resetdown"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property savedown() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("savedown"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property showdown() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("showdown"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
