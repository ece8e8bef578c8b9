Namespace My.Resources

    ''' <summary>The wizards' pictures (My\Resources\Resources.resx).</summary>
    Friend Module Resources
        Private ReadOnly resourceMan As New Global.System.Resources.ResourceManager("EvmeRix.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property warning() As System.Drawing.Bitmap
            Get
                Return CType(resourceMan.GetObject("warning"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wab() As System.Drawing.Bitmap
            Get
                Return CType(resourceMan.GetObject("wab"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _4964308() As System.Drawing.Bitmap
            Get
                Return CType(resourceMan.GetObject("_4964308"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
