' Stand-in for the Sound library's WAV reader that WAVToWSSGUI imports: it reads a WAV file's
' real format, handing the parsing on to NAudio.
Imports NAudio.Wave

Public Class WAVFormat
    Public NumChannels As Integer
    Public BitsPerSample As Integer
    Public SampleRateHz As Integer

    Public ReadOnly Property IsStereo As Boolean
        Get
            Return NumChannels = 2
        End Get
    End Property
End Class

Public Class WAVFile
    Public Shared Function GetAudioFormat(ByVal fileName As String) As WAVFormat
        Using reader As New WaveFileReader(fileName)
            Return New WAVFormat With {
                .NumChannels = reader.WaveFormat.Channels,
                .BitsPerSample = reader.WaveFormat.BitsPerSample,
                .SampleRateHz = reader.WaveFormat.SampleRate}
        End Using
    End Function
End Class
