Namespace My.Resources

    ''' <summary>
    ''' The node icons of the settings tree, read from Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("eDocStamper2.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Home16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Home16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Timer16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Timer16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Batch16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Batch16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Loop16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Loop16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Move16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Move16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Copy16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Copy16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DeleteFile16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeleteFile16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Macro16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Macro16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Info16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Info16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property If16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("If16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Xdw16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Xdw16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AnnotationText16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AnnotationText16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Qr16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Qr16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AnnotationBitmap16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AnnotationBitmap16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AnnotationRectangle16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AnnotationRectangle16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AnnotationLine16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AnnotationLine16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Number16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Number16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PrintXdw16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PrintXdw16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ImagingXdw16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ImagingXdw16"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
