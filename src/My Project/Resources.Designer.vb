Namespace My.Resources

    ' The images that the forms name through My.Resources (My Project\Resources.resx).
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Trader.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property _1x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_1x"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _1x_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_1x_"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property barcode() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("barcode"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cancel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cancel"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Excel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Excel"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GotoFirstRow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GotoFirstRow"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GotoLastRow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GotoLastRow"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Greybtn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Greybtn"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LightBlueBtn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LightBlueBtn"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PDF() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PDF"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property QRCode() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("QRCode"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property remove() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("remove"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SaveD() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SaveD"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SaveL() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SaveL"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
