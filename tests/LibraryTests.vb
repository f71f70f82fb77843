Imports System.IO
Imports arma3tools_common
Imports arma3tools_common.io
Imports Microsoft.Win32

Public Class LibraryTests

    ''' <summary>
    ''' Returns a path in the temp folder with any earlier file of that name removed, so each test
    ''' starts from a missing file; File.Delete does nothing when the file is absent.
    ''' </summary>
    Private Shared Function tempFile(name As String) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), name)
        System.IO.File.Delete(file)
        Return file
    End Function

    <Fact>
    Public Sub WriteKeyReadsBack()
        ' The configuration fields are shared state: pointing settingsIni at a fresh temp file
        ' makes every read and write below go to that file.
        configuration.settingsIni = tempFile("settings.ini")
        iniOperations.writeKey("Arma3", "A3_Path", "C:\Games\Arma 3")
        iniOperations.writeKey("Arma3", "A3_User", "0")
        ' Writing A3_User twice checks that a second writeKey replaces the value, so readKey below
        ' must see 1.
        iniOperations.writeKey("Arma3", "A3_User", "1")

        Assert.Equal("C:\Games\Arma 3", iniOperations.readKey("Arma3", "A3_Path"))
        ' With the "integer" type readKey converts the value, so the expected result is the number
        ' 1, not the text "1".
        Assert.Equal(1, iniOperations.readKey("Arma3", "A3_User", "integer"))
        Assert.Equal("", iniOperations.readKey("Arma3", "missing"))
    End Sub

    <Fact>
    Public Sub ReadSettingsIniFillsTheFields()
        configuration.settingsIni = tempFile("settings.ini")
        ' Lines end in bare line feeds, and A3_Path has spaces around "=" while Log has none, so
        ' the reader is checked on both spellings.
        System.IO.File.WriteAllText(configuration.settingsIni, "[Arma3]" & vbLf & "A3_Path = D:\Arma 3" & vbLf & "A3_User = 1" & vbLf &
                                    "[Arma3Tools]" & vbLf & "Log=1" & vbLf & "[P_Drive]" & vbLf & "P_DriveUser=1" & vbLf &
                                    "[thirdparty]" & vbLf & "poseidonPath=D:\Tools" & vbLf)
        Main.readSettingsIni()

        ' iniPathToLog stays empty because the file has no log path key, and the keys absent from
        ' the file, mapFolders and P_DriveIsPersistent, come out 0.
        Assert.Equal({"D:\Arma 3", "D:\Tools", ""}, {configuration.iniPathToArma3, configuration.iniPathToposeidon, configuration.iniPathToLog})
        Assert.Equal({1, 0, 1, 1, 0}, {configuration.iniA3_User, configuration.inimapFolders, configuration.iniLog, configuration.iniP_DriveUser, configuration.iniP_DriveIsPersistent})
        ' iniParams holds display lines built from the values read; the test pins their exact
        ' text, spacing included, and the eighth entry is the Arma 3 path indented by two spaces.
        Assert.Equal({"A3_User =True", "mapFolders = False", "Log = True"}, configuration.iniParams.Take(3))
        Assert.Equal("  D:\Arma 3", configuration.iniParams(8))
    End Sub

    <Fact>
    Public Sub DebugWritePrintsAndAppendsWhenAsked()
        configuration.logFile = tempFile("debug.rpt")
        ' Console output goes to a StringWriter so printed lines can be compared; the Finally
        ' restores it and turns file logging off again, since both are process-wide state.
        Dim output As New StringWriter()
        Dim standardOutput = Console.Out
        Console.SetOut(output)
        Try
            ' The expected output shows the rules: a level other than NONE prefixes "[level]", the
            ' default level is INFO, and the third argument or logwriteToFile decides whether the
            ' line is also appended to logFile, so "x" is printed only.
            debug.write("x", "WARN")
            debug.write("y", "NONE", True)
            configuration.logwriteToFile = True
            debug.write("z")
        Finally
            configuration.logwriteToFile = False
            Console.SetOut(standardOutput)
        End Try

        Assert.Equal(String.Join(Environment.NewLine, "[WARN] x", "y", "[INFO] z", ""), output.ToString)
        Assert.Equal("y" & vbNewLine & "[INFO] z" & vbNewLine, System.IO.File.ReadAllText(configuration.logFile))

        ' load opens the trace by writing a begin marker into logFile.
        debug.load()
        Assert.Contains("== Begin of trace ==", System.IO.File.ReadAllText(configuration.logFile))
    End Sub

    <Fact>
    Public Sub LicenceIsUnsignedAndParametersRoundTrip()
        ' The licence key reads "0" and isSigned is False; licenseMgr.main.isSigned ignores its
        ' arguments and gives the same answer.
        Assert.Equal("0", license.key())
        Assert.False(license.isSigned())
        Assert.False(licenseMgr.main.isSigned(False, "Tests"))

        Const app As String = "arma3toolscommon tests"
        ' After the round trip the parameter is gone, so a read returns the default and a second
        ' reset returns False.
        application.AddParameter(app, "colour", "red")
        Assert.Equal("red", application.readParameter(app, "colour", "none"))
        Assert.True(application.resetParameter(app, "colour"))
        Assert.Equal("none", application.readParameter(app, "colour", "none"))
        Assert.False(application.resetParameter(app, "colour"))
    End Sub

    <Fact>
    Public Sub RunExternalFindsToolsInTheRegistry()
        ' Creates the registry values runExternal reads, the Poseidon Tools path under the current
        ' user and Steam's install path under the local machine; the Finally deletes both keys.
        Registry.CurrentUser.CreateSubKey("Software\bohemia interactive\Poseidon Tools").SetValue("Path", "/opt/tools")
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Valve\Steam").SetValue("InstallPath", "/opt/steam")
        Try
            Assert.True(runExternal.exist("bipte"))
            ' The registry value is joined to the executable name with a backslash, so
            ' "/opt/tools" gives "/opt/tools\poseidon.exe".
            Assert.Equal("/opt/tools\poseidon.exe", runExternal.getPath("bipte"))
            Assert.True(runExternal.exist("steam"))
            Assert.Equal("/opt/steam\Steam.exe", runExternal.retPath("steam"))
            ' A name runExternal does not know counts as missing and has an empty path.
            Assert.False(runExternal.exist("unknown"))
            Assert.Equal("", runExternal.getPath("unknown"))
        Finally
            Registry.CurrentUser.DeleteSubKey("Software\bohemia interactive\Poseidon Tools")
            Registry.LocalMachine.DeleteSubKey("SOFTWARE\Valve\Steam")
        End Try
    End Sub

    <Fact>
    Public Sub IconsComeFromTheEmbeddedImages()
        ' Help sets the button's background to an embedded image with stretched layout.
        Dim button As New Button()
        ressources.define.icones.Help(button)
        Assert.NotNull(button.BackgroundImage)
        Assert.Equal(ImageLayout.Stretch, button.BackgroundImageLayout)
        Assert.IsType(Of Bitmap)(ressources.icones.taskFailed())
    End Sub

    <Fact>
    Public Sub InstallScriptSignatureAndOutDated()
        ' Drops a trailing "/" from the temp path so the folder is passed without a final
        ' separator.
        Dim folder As String = Path.GetTempPath().TrimEnd("/"c)
        ' The file holds one kvsignatures entry, which vdf_getKvsignatures returns; a folder
        ' without the file gives "ERROR".
        System.IO.File.WriteAllText(Path.Combine(folder, "installscript.vdf"), """InstallScript"" { ""kvsignatures"" { ""1"" ""AB12"" } }")
        Assert.Equal("AB12", steam_api.vdf_getKvsignatures(folder))
        Assert.Equal("ERROR", steam_api.vdf_getKvsignatures(Path.Combine(folder, "missing")))

        Dim appInfo As String = tempFile("appinfo.txt")
        ' outDated is True when the appinfo file is missing, False when it holds the line "107410
        ' AB12" matching the signature, and True for a different signature.
        Assert.True(steam_api.arma3.outDated(appInfo, "AB12"))
        System.IO.File.WriteAllText(appInfo, "107410 AB12")
        Assert.False(steam_api.arma3.outDated(appInfo, "AB12"))
        Assert.True(steam_api.arma3.outDated(appInfo, "CD34"))
    End Sub

    <Fact>
    Public Sub DecodeVdfReadsKeyValues()
        Dim file As String = tempFile("appmanifest.acf")
        ' A missing file decodes to Nothing.
        Assert.Null(steam_api.decodeVDF(file))
        ' The manifest mixes tabs, spaces, a nested block, doubled backslashes and a trailing //
        ' comment; the expected values show "C:\\Games" read as "C:\Games" and the comment
        ' ignored.
        System.IO.File.WriteAllText(file, """AppState"" {" & vbLf & vbTab & """appid""" & vbTab & """107410""" & vbLf & """UserConfig"" { ""language"" ""english"" }" & vbLf &
                                    """installdir"" ""C:\\Games\\Arma 3"" // a comment" & vbLf & "}")
        Dim app = steam_api.decodeVDF(file)("AppState")
        Assert.Equal({"107410", "english", "C:\Games\Arma 3"}, {CStr(app("appid")), CStr(app("UserConfig")("language")), CStr(app("installdir"))})
    End Sub

    <Fact>
    Public Sub SteamInitialisesThroughTheNativeLibrary()
        ' isInitialized follows Init and Shutdown through the native library.
        steam_api.SteamAPI_Init()
        Assert.True(steam_api.isInitialized())
        steam_api.SteamAPI_Shutdown()
        Assert.False(steam_api.isInitialized())
    End Sub

End Class
