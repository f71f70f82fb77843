''' <summary>
''' Small conversions shared by the tools.
''' </summary>
Public Class functions

    ''' <summary>
    ''' 0 is False, any other value True. With returnType "string" the result is its text, "True"
    ''' or "False".
    ''' </summary>
    Public Shared Function intToBool(ByVal value As Integer, Optional ByVal returnType As String = "boolean") As Object
        If returnType = "string" Then
            Return CBool(value).ToString
        End If
        Return CBool(value)
    End Function

    ''' <summary>
    ''' Bytes to whole kilobytes of 1024 bytes, rounded down.
    ''' </summary>
    Public Shared Function numbers_b2Kb_Long(ByVal bytes As Long) As Long
        Return bytes \ 1024
    End Function

End Class
