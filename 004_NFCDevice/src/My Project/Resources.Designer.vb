Namespace My.Resources

    ''' <summary>
    ''' The images that the forms' designers name, from Resources.resx (blank placeholders in
    ''' Images\NFCDevice).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("NFC_Device.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property activateup() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("activateup"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buyticketsinterface() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buyticketsinterface"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property clearup() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("clearup"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property nfcdeviceinterface() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nfcdeviceinterface"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property resetup() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("resetup"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property saveup() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("saveup"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property showup() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("showup"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property thankyou() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("thankyou"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
