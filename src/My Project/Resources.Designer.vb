Namespace My.Resources
    Friend Module Resources
        Private ReadOnly resourceMan As New Global.System.Resources.ResourceManager("BKRemote2.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property remoteQR() As System.Drawing.Bitmap
            Get
                Return CType(resourceMan.GetObject("remoteQR"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
