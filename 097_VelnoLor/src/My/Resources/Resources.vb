Namespace My.Resources

    ''' <summary>The project's images (My\Resources\Resources.resx; blank placeholders).</summary>
    Friend Module Resources
        Private ReadOnly resourceMan As New Global.System.Resources.ResourceManager("VelnoLor.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property ZoomHS() As System.Drawing.Bitmap
            Get
                Return CType(resourceMan.GetObject("ZoomHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete() As System.Drawing.Bitmap
            Get
                Return CType(resourceMan.GetObject("delete"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
