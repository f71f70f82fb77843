Imports System.Runtime.InteropServices

''' <summary>
''' Native entry points are bound by exact EntryPoint name in Steam_api.dll. The DLL is resolved at
''' the first call, so a missing DLL or export throws then, not at startup.
''' </summary>
Public Class steam_api
    ' Steam_Api Native Functions

    'Initializes the Steamworks API.
    'Return value: bool
    '         If the return value is true then Init succeeded and the application can operate with the steam client.
    '         If the return value is false then there are several possible reasons such as the steam client not being
    '         running. In any case, the game is free to ignore Steam if this happens and play normally.
    <DllImport("Steam_api.dll", EntryPoint:="SteamAPI_Init", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Sub SteamAPI_Init()
    End Sub

    ' Returns true/false if Steam client process is running
    <DllImport("Steam_api.dll", EntryPoint:="SteamAPI_IsSteamRunning", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function SteamAPI_IsSteamRunning() As Boolean
    End Function


    ' Retrieves steamID of active steam profile
    <DllImport("Steam_api.dll", EntryPoint:="GetSteamID", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function GetSteamID() As Object
    End Function


    'Relaunch the game running through Steam.
    '
    'Steam normally launches your game through a temporary link file that was setup when you first installed your application.
    'If Launching your game through this link file has been intercepted by some other method the Steam API can scribble over
    'the link file. When you call SteamAPI_RestartApp() Steam will replace this link file with correct command line parameters
    'and undo any potential tampering. SteamAPI_RestartApp() will then shutdown your game and launch a new instance of it through
    'the link file.
    '
    'Steam uses this mechanism to ensure a proper environment is setup in the Steam VAC security model, and to block 3rd party
    'game hacks/cheats.
    '
    'Return value: bool
    '         If the return value is false then nothing happened, you can continue running without Steam.
    '         If the return value is true then Steam is taking over the launch of your game and you should immediately exit
    '         your game so the new Steam instance can initialize properly.
    '
    'This is lower level call to restart the application through Steam. In most cases, you should call
    'SteamAPI_RestartAppIfNecessary() instead.
    'If this function returns true, your current instance of the game should immediately shutdown.
    <DllImport("Steam_api.dll", EntryPoint:="RestartAppIfNecessary", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function RestartAppIfNecessary() As Boolean
    End Function


    '/// Shuts down the Steamworks API, releases pointers and frees memory
    '/// Should be called by calling (after getting a pointer to IClientShutdown*):
    '/// ((ISteamClient*)m_pClient)->BShutdownIfAllPipesClosed();
    '/// after destroying all other Steamworks related object
    <DllImport("Steam_api.dll", EntryPoint:="SteamAPI_Shutdown", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Sub SteamAPI_Shutdown()
    End Sub


    'This is the normal Init call to restart the application through Steam. You should use this unless you have set 
    ' a custom steam_api.ini for debugging purposes
    '
    'Calling this will restart your game through Steam if necessary.
    'Even if not necessary, it will still set things up so that GetSteamID() and other functions will initialize properly.
    'If this function returns true, your current instance of the game should immediately shutdown.
    '
    ' Return value: bool
    '     If the return value is false then nothing happened, you can continue running without Steam.
    '     If the return value is true then Steam is taking over the launch of your game and you should immediately exit
    <DllImport("Steam_api.dll", EntryPoint:="restartIfNecessary", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function restartIfNecessary(Optional appid As UInt32 = 233800) As Boolean
    End Function

    '/// must be called at least every 0.5 seconds and before shutdown.
    '/// Dispatch all queued steamworks callbacks.
    <DllImport("Steam_api.dll", EntryPoint:="runCallbacks", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Sub runCallbacks()
    End Sub
    '//-----------------------------------------------------------------------------
    '// functions used by the game to start up / shutdown the SteamAPI connection
    '//-----------------------------------------------------------------------------
    '/// CheckIfInitialized() should be called during your game init to ensure that steam has been initialized.
    <DllImport("Steam_api.dll", EntryPoint:="isInitialized", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function isInitialized() As Boolean
    End Function


    'Client is not much use. So we forge a context It creates the Steam
    ' context, used for gaining access to the Steam client interfaces. An instance of CSteamAPIContext must
    ' be the accessor used.
    <DllImport("Steam_api.dll", EntryPoint:="CSteamAPIContext", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function CSteamAPIContext() As Boolean
    End Function


    ''' <summary>
    ''' Returns Nothing when the file does not exist. Otherwise the file's quoted keys, values and
    ''' braces are written as JSON (comments dropped) for JSON.decode, and its result is returned
    ''' as Object.
    ''' </summary>
    Public Shared Function decodeVDF(ByVal file As String)
        If My.Computer.FileSystem.FileExists(file) Then
            Dim isKey As Boolean = True
            Return JSON.decode("{" & Text.RegularExpressions.Regex.Replace(System.IO.File.ReadAllText(file), """(?:[^""\\]|\\.)*""|[{}]|//.*",
                Function(token)
                    If token.Value.StartsWith("""") Then
                        isKey = Not isKey
                        Return token.Value & If(isKey, ",", ":")
                    End If
                    isKey = True
                    Return If(token.Value = "}", "},", If(token.Value = "{", "{", ""))
                End Function) & "}")
        End If

        Return Nothing
    End Function


    ''' <summary>
    ''' reads the kvsignatures value from the installscript.vdf in the game's install folder
    ''' </summary>
    ''' <param name="gameInstallDir"></param>
    ''' <param name="appid"></param>
    Public Shared Function vdf_getKvsignatures(ByVal gameInstallDir As String, Optional ByVal appid As UInt32 = 107410) As String
        Dim strPath_to_installscript As String
        ' gameInstallDir is taken without a trailing backslash, because the separator is added
        ' here.
        strPath_to_installscript = gameInstallDir & "\installscript.vdf"

        Dim installscript As String = String.Empty

        If My.Computer.FileSystem.FileExists(strPath_to_installscript) Then
            ' 1. let's read the installscript.vdf into mem
            installscript = My.Computer.FileSystem.ReadAllText(strPath_to_installscript)
            Dim fileArray As Array
            ' Splitting on double quotes leaves each quoted value as its own piece. The value
            ' wanted must be the last quoted string in the file.
            fileArray = installscript.Split(""""c)

            ' Example: text ending in "kvsignatures" "AB12" } splits to ..., "AB12", " }", so
            ' index Length-2 gives AB12. A file with no double quote yields one piece, and
            ' GetValue(-1) throws.
            Return fileArray.GetValue(fileArray.Length - 2)

        End If
        ' "ERROR" is the sentinel for a missing installscript.vdf. It is not an exception.
        Return "ERROR"
    End Function
    ''' <summary>
    ''' Checks for this game's install against the store's app info file.
    ''' </summary>
    Public Class arma3
        ''' <summary>
        ''' uses app info to compare current kvsignatures. if they do not match it throws out outdated
        ''' </summary>
        ''' <param name="pathTo_app_info"></param>
        ''' <param name="localKvsignatures"></param>
        Public Shared Function outDated(ByVal pathTo_app_info As String, ByVal localKvsignatures As String) As Boolean

            Dim pos As Integer
            Dim read As String

            ' A missing app info file is always reported as outdated.
            If My.Computer.FileSystem.FileExists(pathTo_app_info) Then
                read = My.Computer.FileSystem.ReadAllText(pathTo_app_info)
                ' String.IndexOf(String) compares with the current culture. It returns -1 when the
                ' signature is absent and 0 when localKvsignatures is empty.
                pos = read.IndexOf(localKvsignatures)
                debug.write(pos.ToString, "DEBUG", False)
                ' Only a match after the first character counts as current. Position 0, including
                ' an empty signature, and -1 both report outdated.
                If pos > 0 Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If

        End Function

    End Class


End Class
