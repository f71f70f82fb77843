''' <summary>
''' Reports whether an external tool, chosen by a short string key, is installed, and where its
''' executable or folder is. exist looks for a registry key under the current user or local machine,
''' or for a fixed bin folder. getPath reads the "Path" or "InstallPath" value from that key and
''' appends the executable's file name. retPath wraps both: it calls exist first and falls back to
''' the user's Documents folder when the tool is absent. Unknown keys give False from exist and an
''' empty string from getPath.
''' </summary>
Public Class runExternal

    Public Shared Function exist(ByVal application As String) As Boolean
        Select Case application
            Case "bipte"
                ' Only the presence of this key counts; no value under it is read here.
                If My.Computer.Registry.CurrentUser.OpenSubKey("Software\bohemia interactive\Poseidon Tools", True) IsNot Nothing Then
                    Return True
                Else
                    Return False
                End If

            Case "fsmeditor"
                ' "fsmeditor" and "texview" live in the "bipte" install folder, so their presence
                ' is the same test.
                Return exist("bipte")

            Case "mikero"
                ' Either Program Files location is accepted; getPath checks the same two folders
                ' in the same order.
                If My.Computer.FileSystem.DirectoryExists("C:\Program Files (x86)\Mikero\DePboTools\bin") Or My.Computer.FileSystem.DirectoryExists("C:\Program Files\Mikero\DePboTools\bin") = True Then
                    Return True
                Else
                    Return False
                End If

            Case "texview"
                Return exist("bipte")

            Case "oxygen2"
                If My.Computer.Registry.CurrentUser.OpenSubKey("Software\bohemia interactive\oxygen 2", True) IsNot Nothing Then
                    Return True
                Else
                    Return False
                End If
            Case "steam"
                ' The Wow6432Node key is tried first, as in getPath, so both methods agree on
                ' which registry view wins.
                If My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Valve\Steam", False) IsNot Nothing Then
                    Return True
                ElseIf My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Valve\Steam", False) IsNot Nothing Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Unknown keys and missing tools both yield the Documents folder rather than getPath's empty
    ''' string.
    ''' </summary>
    Public Shared Function retPath(ByVal application As String) As String
        If exist(application) Then
            Return getPath(application)
        Else
            Return My.Computer.FileSystem.SpecialDirectories.MyDocuments
        End If
    End Function

    ''' <summary>
    ''' returns the path to the requested application
    ''' </summary>
    Public Shared Function getPath(ByVal application As String) As String
        ' userDocuments has two roles: it is the default GetValue returns when the key exists but
        ' the value name is missing, and it is the final return when a case finds no key.
        Dim userDocuments As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        Dim retPath As String = ""
        Select Case application
            Case "bipte"
                If My.Computer.Registry.CurrentUser.OpenSubKey("Software\bohemia interactive\Poseidon Tools") IsNot Nothing Then
                    ' If "Path" is absent, the result becomes the Documents folder followed by
                    ' \poseidon.exe.
                    retPath = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\bohemia interactive\Poseidon Tools", "Path", userDocuments)
                    Return retPath & "\poseidon.exe"
                End If

            Case "steam"
                If My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Valve\Steam") IsNot Nothing Then
                    retPath = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Valve\Steam", "InstallPath", userDocuments)
                ElseIf My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Valve\Steam") IsNot Nothing Then
                    retPath = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Valve\Steam", "InstallPath", userDocuments)
                End If
                ' This return is reached whichever branch ran, so the steam case never falls
                ' through to the Documents return below.
                Return retPath & "\Steam.exe"

            Case "fsmeditor"
                If exist("bipte") Then
                    retPath = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\bohemia interactive\Poseidon Tools", "Path", userDocuments)
                    Return retPath & "\fsmEditor.exe"
                End If

            Case "mikero"
                If My.Computer.FileSystem.DirectoryExists("C:\Program Files (x86)\Mikero\DePboTools\bin") Then
                    ' Returns the bin folder itself, not an executable; the x86 folder wins when
                    ' both exist.
                    Return "C:\Program Files (x86)\Mikero\DePboTools\bin"
                ElseIf My.Computer.FileSystem.DirectoryExists("C:\Program Files\Mikero\DePboTools\bin") Then
                    Return "C:\Program Files\Mikero\DePboTools\bin"
                Else
                    Return ""
                End If

            Case "texview"
                If exist("bipte") Then
                    retPath = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\bohemia interactive\Poseidon Tools", "Path", userDocuments)
                    Return retPath & "\TexView 2.exe"
                End If

            Case "oxygen2"
                If My.Computer.Registry.CurrentUser.OpenSubKey("Software\bohemia interactive\oxygen 2") IsNot Nothing Then
                    retPath = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\bohemia interactive\oxygen 2", "Path", userDocuments)
                    Return retPath & "\Oxygen2.exe"
                End If


            Case Else
                Return ""
        End Select

        ' Reached only when the registry key for "bipte", "fsmeditor", "texview" or "oxygen2" is
        ' missing, since every other case returns inside its own branch.
        Return userDocuments

    End Function

End Class
