' Holds the launcher's shared settings and paths as process-wide static fields, most of them built
' once from the working directory when the class is first used. Other code reads these fields
' directly. For example, debug.write takes its log target and file-logging switch from here, so
' where logs go depends on the directory that was current at that first use.
Imports System.Text
Imports System.IO
Imports System.Runtime.InteropServices

Public Class configuration
    Public Shared sb As New StringBuilder(500)
    Public Const Application As String = "AddonBuilder.exe"
    Public Const wikiLink As String = "https://community.bistudio.com/wiki/Category:Arma_3_Official_Tools"
    Public Shared startInfo As New ProcessStartInfo
    Public Const pubAppID As Long = 107410L
    Public Shared Result As MsgBoxResult
    Public Shared ApplicationExe As String = String.Empty
    ''' <summary>
    ''' Evaluated once, at type initialization. ApplicationPath, settingsIni, logFile, logFolder and
    ''' iniPathToArma3Tools are all built from it, and a later change of working directory does not
    ''' update them.
    ''' </summary>
    Public Shared currentPath As String = Directory.GetCurrentDirectory()
    Public Shared ApplicationPath = currentPath + "\Arma3Tools.exe"
    Public Shared sCommand As String = String.Empty
    Public Shared exists As Boolean = False
    Public Shared debugVar As Boolean = False
    ''' <summary>
    ''' Copies debugVar's initial value, False, at initialization; setting debugVar afterwards does
    ''' not change this field.
    ''' </summary>
    Public Shared debugVarAtStartup As Boolean = debugVar
    Public Shared settingsIni As String = currentPath + "\settings.ini"
    Public Shared debugHasBeenCalled As Boolean = False
    ''' <summary>
    ''' The timestamp is taken once at initialization, so a whole run appends to a single file. The
    ''' day and hour in the pattern are not zero-padded, so file names can differ in length.
    ''' </summary>
    Public Shared logFile As String = currentPath & "\Logs\Arma3ToolsLauncher_" & Format(Now, "yyyyMMd_hmmss") & "-00" & ".rpt"
    Public Shared logFolder As String = currentPath & "\Logs"
    Public Shared logExtension As String = ".rpt"
    ''' <summary>
    ''' When True, debug.write appends every message to logFile, not only the messages whose caller
    ''' passes writeToFile.
    ''' </summary>
    Public Shared logwriteToFile As Boolean = False
    Public Shared iniPathToArma3Tools As String = currentPath
    Public Shared iniPathToArma3 As String = ""
    Public Shared iniPathToArma3Dev As String = ""
    Public Shared iniPathToFSMEditor As String = ""
    Public Shared iniPathTotexView As String = ""
    Public Shared iniPathToposeidon As String = ""
    Public Shared iniPathToLog As String = ""
    Public Shared iniA3_User As Integer = 0
    Public Shared inimapFolders As Integer = 0
    Public Shared iniLog As Integer = 0
    Public Shared iniP_DriveUser As Integer = 0
    Public Shared iniP_DriveIsPersistent As Integer = 0
    Public Shared iniParams As String() = {}
    Public Shared res As Integer
    Public Shared ConsoleID As InAttribute
    Public Const internal As Boolean = False
    Public Shared directoryList = {"AddonBuilder", "Audio", "BankRev", "Binarize", "BinMake", "CameraRetarget", "CfgConvert", "CfgConvertFilechng", "DSSignFile", "FBXToRTM", "FileBank", "FontToTGA", "ImageToPAA", "Logs", "Publisher", "ObjectBuilder", "RenderWorlds", "Samples_F", "TerrainBuilder", "GameUpdater"}

    Property ExitApplication As Boolean = True
End Class
