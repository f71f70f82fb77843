' Stand-in for the converter WAVToWSS.exe that WAVToWSSGUI starts: it converts nothing, and
' appends the arguments it received, each in quotes, as one line to WAVToWSS.log in its working
' folder.
Module WAVToWSS
    Sub Main(ByVal args As String())
        Dim arguments As String = """" & String.Join(""" """, args) & """"
        Console.WriteLine(arguments)
        IO.File.AppendAllText("WAVToWSS.log", arguments & Environment.NewLine)
    End Sub
End Module
