Namespace My.Resources
    ''' <summary>The project's own resources (My Project\Resources.resx).</summary>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("IRedact.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property _select() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_select"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
