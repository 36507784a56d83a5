' My.Resources: the images of My Project\Resources.resx (the compiler does not generate this module).
Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("incomeTaxClient.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property del() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("del"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
