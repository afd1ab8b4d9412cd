Namespace My.Resources

    ''' <summary>
    ''' FormMessage's list icons, read from Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Error16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Error16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Info16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Info16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Warning16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Warning16"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
