Namespace My.Resources

    ''' <summary>
    ''' Reads the project's resources (My Project\Resources.resx), the logo among them.
    ''' </summary>
    Friend Module Resources
        Private resourceMan As New Global.System.Resources.ResourceManager("HideMyPics.Resources", GetType(Resources).Assembly)

        ''' <summary>
        ''' The logo that PictureBox1 shows at start. Its art is a blank placeholder.
        ''' </summary>
        Friend ReadOnly Property HideMyPics2() As System.Drawing.Bitmap
            Get
                Return CType(resourceMan.GetObject("HideMyPics2"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
