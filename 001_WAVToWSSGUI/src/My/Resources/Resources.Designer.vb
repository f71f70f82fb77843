Namespace My.Resources

    ''' <summary>
    ''' The program's own images, embedded from Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private ReadOnly resourceMan As New Global.System.Resources.ResourceManager("WAVToWSSGUI.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property ico_help() As System.Drawing.Bitmap
            Get
                Return CType(resourceMan.GetObject("ico_help"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
