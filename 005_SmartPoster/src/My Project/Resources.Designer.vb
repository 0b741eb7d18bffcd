Namespace My.Resources

    ''' <summary>
    ''' The images that the forms' designers name, from Resources.resx (blank placeholders in
    ''' Images\SmartPoster).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Smart_Poster.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property activatedown() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("activatedown"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property clearbutton() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("clearbutton"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cleardown() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cleardown"), Global.System.Drawing.Bitmap)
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

        Friend ReadOnly Property smartad() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("smartad"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property smartposterinterface() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("smartposterinterface"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
