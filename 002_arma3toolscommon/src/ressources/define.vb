' Gives access to embedded icon resources. define.icones assigns the help or info image to a
' control as a stretched background. The namespace-level icones class returns the bitmaps
' themselves, so callers can place them where they like.
Imports System.Drawing

Imports arma3tools_common.io
Imports arma3tools_common.configuration


Namespace ressources
Public Class define

    Public Class icones

        ''' <summary>
        ''' sender is late-bound, so any control with BackgroundImage and BackgroundImageLayout
        ''' works; anything else fails at run time.
        ''' </summary>
        Public Shared Sub Help(ByRef sender As Object)
            sender.BackgroundImage = My.Resources.ico_help
            sender.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        End Sub

        Public Shared Sub info(ByRef sender As Object)
            sender.BackgroundImage = My.Resources.ico_info
            sender.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        End Sub

    End Class

End Class

''' <summary>
''' Shares its name with define.icones, so callers must qualify which of the two they mean.
''' </summary>
Public Class icones


    Public Shared Function help() As Bitmap
        Return My.Resources.ico_help
    End Function

    Public Shared Function info() As Bitmap
        Return My.Resources.ico_info
    End Function

    ''' <summary>
    ''' Returns the ico_default resource, for callers that need a fallback image.
    ''' </summary>
    Public Shared Function rDefault() As Bitmap
        Return My.Resources.ico_default
    End Function

    ''' <summary>
    ''' The three task images appear only here, not in define.icones.
    ''' </summary>
    Public Shared Function taskAssigned() As Bitmap
        Return My.Resources.taskAssigned
    End Function

    Public Shared Function taskFailed() As Bitmap
        Return My.Resources.taskFailed
    End Function

    Public Shared Function taskSucceeded() As Bitmap
        Return My.Resources.taskSucceeded
    End Function

End Class
End Namespace
