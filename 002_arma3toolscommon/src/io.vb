Namespace io

    ''' <summary>
    ''' Values stored for an application name, under HKEY_CURRENT_USER\Software\[appName].
    ''' </summary>
    Public Class application

        Const rootKey As String = "Software\"

        ''' <summary>
        ''' defaultValue is returned when the application or the parameter has nothing stored.
        ''' </summary>
        Public Shared Function readParameter(ByVal appName As String, ByVal parameter As String, ByVal defaultValue As String) As String
            Using key = My.Computer.Registry.CurrentUser.OpenSubKey(rootKey & appName)
                If key Is Nothing Then
                    Return defaultValue
                End If
                Return key.GetValue(parameter, defaultValue)
            End Using
        End Function

        Public Shared Sub AddParameter(ByVal appName As String, ByVal parameter As String, ByVal value As String)
            Using key = My.Computer.Registry.CurrentUser.CreateSubKey(rootKey & appName)
                key.SetValue(parameter, value)
            End Using
        End Sub

        ''' <summary>
        ''' Removes the stored value. False when there was none.
        ''' </summary>
        Public Shared Function resetParameter(ByVal appName As String, ByVal parameter As String) As Boolean
            Using key = My.Computer.Registry.CurrentUser.OpenSubKey(rootKey & appName, True)
                If key Is Nothing OrElse key.GetValue(parameter) Is Nothing Then
                    Return False
                End If
                key.DeleteValue(parameter)
                Return True
            End Using
        End Function

    End Class

End Namespace
