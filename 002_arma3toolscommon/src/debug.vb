''' <summary>
''' Writes trace messages to the console and, when asked, appends them to the log file named in
''' configuration. load writes a header describing the running executable, its version and its
''' loaded assemblies, always forcing file output, and ends with a marker for the start of the
''' trace. Later write calls add lines below that marker. Because writing appends to
''' configuration.logFile, the Logs folder must already exist, or the file write throws.
''' </summary>
Public Class debug

    Public Shared Sub load()
        Dim loadedAssembliesSerialized As String = ""

        ' Builds one tab-indented line per loaded assembly, which is written later as the
        ' LoadedAssemblies entry.
        For Each assemblyInfo As System.Reflection.Assembly In My.Application.Info.LoadedAssemblies
            loadedAssembliesSerialized &= vbTab & assemblyInfo.FullName & vbNewLine
        Next

        '' setting Variables
        Dim appPath As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"

        '' Debug META
        write("=====================================================================", "NONE", True)
        write("== " & appPath, "NONE", True)
        write("== " & """" & appPath & """" & " ", "NONE", True)
        write("", "NONE", True)
        ' Reads the last write time of the path built in appPath, so this assumes the executable
        ' sits in the application directory under its assembly name.
        write("Exe timestamp: " & Format(My.Computer.FileSystem.GetFileInfo(appPath).LastWriteTime, "yyyy/MM/d h:mm:ss"), "NONE", True)
        write("Current time:  " & Format(Now, "yyyy/MM/d h:mm:ss"), "NONE", True)
        write("", "NONE", True)
        write("Type: Public", "NONE", True)
        write("Branch: Stable", "NONE", True)
        write("Version: " & My.Application.Info.Version.ToString, "NONE", True)
        write("", "NONE", True)
        write("=====================================================================", "NONE", True)

        '' Info META
        write("== Application info ==", "NONE", True)
        write("ProductName: " & vbNewLine & vbTab & My.Application.Info.ProductName.ToString, "NONE", True)
        write("AssemblyName: " & vbNewLine & vbTab & My.Application.Info.AssemblyName.ToString, "NONE", True)
        write("Version: " & vbNewLine & vbTab & My.Application.Info.Version.ToString, "NONE", True)
        write("LoadedAssemblies: " & vbNewLine & loadedAssembliesSerialized, "NONE", True)

        write("=====================================================================", "NONE", True)
        write("== Begin of trace ==", "NONE", True)
    End Sub

    ''' <summary>
    ''' Every message goes to the console. It is also appended to configuration.logFile when either
    ''' writeToFile or configuration.logwriteToFile is True.
    ''' </summary>
    Public Shared Sub write(ByVal content As String, Optional type As String = "INFO", Optional ByVal writeToFile As Boolean = False)
        Dim formatedContent As String = ""

        ' A type of "NONE" or an empty string writes the content without a prefix; otherwise the
        ' type is prefixed, so write("x") gives "[INFO] x".
        If type = "NONE" Or type = "" Then
            formatedContent = content
        Else
            formatedContent = "[" & type & "] " & content
        End If
        ' / write the debug to the Debug Console
        Console.WriteLine(formatedContent)

        ' / write the debug CONTENT On a report Files 
        If writeToFile Or configuration.logwriteToFile Then My.Computer.FileSystem.WriteAllText(configuration.logFile, formatedContent & vbNewLine, True)

    End Sub
End Class
