Imports arma3tools_common

''' <summary>
''' Uses the library as a tool of the set does, from the folder that holds settings.ini.
''' </summary>
Module Example
    Sub Main()
        iniOperations.readSettingsIni()
        For Each line As String In configuration.iniParams
            Console.WriteLine(line)
        Next
        iniOperations.writeKey("Arma3Tools", "LogPath", configuration.logFolder)

        My.Computer.FileSystem.CreateDirectory(configuration.logFolder)
        debug.load()
        debug.write("settings read from " & configuration.settingsIni, "INFO", True)

        For Each tool As String In {"bipte", "fsmeditor", "mikero", "texview", "oxygen2", "steam"}
            Console.WriteLine(tool & ": " & runExternal.retPath(tool))
        Next
        Console.WriteLine("licence signed: " & license.isSigned())
        Console.WriteLine("help icon: " & ressources.icones.help().Size.ToString)
    End Sub
End Module
