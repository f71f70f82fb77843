' Reads and writes application settings in an INI file through the Windows kernel32 profile
' functions. readSettingsIni calls readKey for each setting. Path settings are read as text and
' flag settings as integers, and all of them are stored in shared fields. It then builds
' iniParams, a list of display lines from those fields. writeKey writes back to the same
' settingsIni file that readKey reads, and readKey fills the shared sb buffer and the res field on
' every call.
Imports System.Runtime.InteropServices
Imports System.Text

Imports arma3tools_common.io
Imports arma3tools_common.configuration

Public Class iniOperations

    ''' <summary>
    ''' The API copies at most nSize characters of the value into lpReturnedString, so readKey's
    ''' buffer capacity caps how long a value can be.
    ''' </summary>
    Public Declare Function GetPrivateProfileString Lib "kernel32.dll" Alias "GetPrivateProfileString" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Public Declare Function WritePrivateProfileString Lib "kernel32.dll" Alias "WritePrivateProfileString" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Long

    Public Shared Sub writeKey(appName As String, keyName As String, value As String, Optional isInteger As Boolean = False)
        ' A Nothing value fails this TypeOf test, so nothing is written for it.
        If TypeOf value Is String Then

            WritePrivateProfileString(appName, keyName, value, settingsIni)

        End If

        If isInteger = True Then

            value = CInt(value)

        End If

    End Sub

    Public Shared Sub readSettingsIni()

        iniPathToArma3 = readKey("Arma3", "A3_Path")
        iniPathToArma3Dev = readKey("Arma3", "A3_DevPath")
        iniPathToFSMEditor = readKey("thirdparty", "fsmEditor")
        iniPathTotexView = readKey("thirdparty", "texViewPath")
        iniPathToposeidon = readKey("thirdparty", "poseidonPath")
        iniPathToLog = readKey("Arma3Tools", "LogPath")

        ' Flag keys are read as integers, so a missing or empty key gives 0. Non-numeric text
        ' makes CInt throw an InvalidCastException, which readKey does not catch.
        iniA3_User = readKey("Arma3", "A3_User", "integer")
        inimapFolders = readKey("Arma3Tools", "mapFolders", "integer")
        iniLog = readKey("Arma3Tools", "Log", "integer")
        iniP_DriveUser = readKey("P_Drive", "P_DriveUser", "integer")
        iniP_DriveIsPersistent = readKey("P_Drive", "P_DriveIsPersistent", "integer")


        ' Each flag becomes one "name = text" line through intToBool. Each path becomes a label
        ' line followed by its value on the next line.
        iniParams = {
                "A3_User =" & functions.intToBool(iniA3_User, "string"),
                "mapFolders = " & functions.intToBool(inimapFolders, "string"),
                "Log = " & functions.intToBool(iniLog, "string"),
                "P_DriveUser = " & functions.intToBool(iniP_DriveUser, "string"),
                 "P_DriveIsPersistent = " & functions.intToBool(iniP_DriveIsPersistent, "string"),
                "A3_ToolsPath =",
                iniPathToArma3Tools,
                "A3_Path =",
                "  " & iniPathToArma3,
                "fsmEditor =",
                "  " & iniPathToFSMEditor,
                "texViewPath =",
                "  " & iniPathTotexView,
                "poseidonPath =",
                "  " & iniPathToposeidon,
                "LogPath =",
                "  " & iniPathToLog
         }

    End Sub

    ''' <summary>
    ''' Any returnType other than "integer" returns the raw text.
    ''' </summary>
    Public Shared Function readKey(appName As String, keyName As String, Optional returnType As String = "string") As Object

        Try

            ' A missing section or key yields the default "", so callers get an empty string, not
            ' Nothing, and integer callers 0.
            res = GetPrivateProfileString(appName, keyName, "", sb, sb.Capacity, settingsIni)

            ' An empty result cannot tell a missing key from a key set to an empty value.
            If sb.Length > 0 Then

                If returnType = "integer" Then

                    Return CInt(sb.ToString)

                Else

                    Return sb.ToString

                End If

            Else
                ' Returning 0 here keeps CInt from being called on an empty string, which would
                ' throw.
                If returnType = "integer" Then

                    Return 0

                Else

                    Return sb.ToString

                End If

            End If

        Catch ex As ArgumentException

            ' Only an ArgumentException is rewrapped, with the section and key in the message, and
            ' the original exception is not kept.
            Throw New ArgumentException("readKey: " & appName & "/" & keyName & " < Exception Occured")

        End Try

    End Function

End Class
