Imports System.IO
Imports NAudio.Wave

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One Main for the class, as the program has one, shown so that Main_Load and its licence check
''' run first. The working folder holds the converter stand-in, as the program's own folder does.
''' </summary>
Public Class MainTests

    ''' <summary>
    ''' Shared ReadOnly fields initialise in order, so the form is built, then shown by load, before
    ''' rate looks up its control by name.
    ''' </summary>
    Private Shared ReadOnly form As New WAVToWSSGUI.Main()
    ''' <summary>
    ''' Captures the source text and Convert state right after loading, before any test changes
    ''' them.
    ''' </summary>
    Private Shared ReadOnly atStart As Object() = load()
    Private Shared ReadOnly rate As NumericUpDown = form.Controls("resampleRate")

    Private Shared Function load() As Object()
        form.Show()
        Return {form.Controls("src").Text, form.Controls("btn_Convert").Enabled}
    End Function

    ''' <summary>
    ''' Writes a WAV file of the given format with 4096 zero data bytes, named by its format, then
    ''' puts its path in the source box, which the form reacts to by reading the file.
    ''' </summary>
    Private Shared Function wav(rate As Integer, bits As Integer, channels As Integer) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), rate & " Hz " & bits & " bits " & channels & ".wav")
        Using writer As New WaveFileWriter(file, New WaveFormat(rate, bits, channels))
            writer.Write(New Byte(4095) {}, 0, 4096)
        End Using
        form.Controls("src").Text = file
        Return file
    End Function

    Private Shared Function labels() As String()
        ' Size, channels, bits per sample, rate and stereo flag, in the order the asserts compare
        ' them.
        Return {form.Controls("Label2").Text, form.Controls("Label5").Text, form.Controls("Label6").Text, form.Controls("Label7").Text, form.Controls("Label8").Text}
    End Function

    ''' <summary>
    ''' Converts, then waits for the stand-in to log the command line it was started with.
    ''' </summary>
    Private Shared Function convert() As String
        ' Deleting the log first makes the loop wait for this run's line; the converter is a
        ' separate process, so it polls every 100 ms for about 30 seconds, and the last 200 ms
        ' lets the write finish.
        File.Delete("WAVToWSS.log")
        form.proceed()
        For waited As Integer = 0 To 300
            If File.Exists("WAVToWSS.log") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Threading.Thread.Sleep(200)
        Return File.ReadAllText("WAVToWSS.log")
    End Function

    <Fact>
    Public Sub StartShowsThePlaceholderWithConvertDisabled()
        Assert.Equal({"Path\To\Source\File", False}, atStart)
    End Sub

    <Fact>
    Public Sub SourceShowsTheWavFormat()
        wav(22050, 16, 1)
        Assert.Equal({"4 KB", "1", "16", "22050 Hz", "False"}, labels())
        ' The resample box takes the file's rate for 22050 and 44100, but after the 48000 Hz file
        ' it keeps 44100.
        Assert.Equal(22050D, rate.Value)
        Assert.True(form.Controls("btn_Convert").Enabled)

        wav(44100, 8, 2)
        Assert.Equal({"4 KB", "2", "8", "44100 Hz", "True"}, labels())
        Assert.Equal(44100D, rate.Value)

        wav(48000, 16, 1)
        Assert.Equal("48000 Hz", form.Controls("Label7").Text)
        Assert.Equal(44100D, rate.Value)

        form.Controls("src").Text = Path.Combine(Path.GetTempPath(), "missing.wav")
        ' A source path that does not exist disables Convert.
        Assert.False(form.Controls("btn_Convert").Enabled)
    End Sub

    <Fact>
    Public Sub ResampleBoxMarksRatesAgainstTheFile()
        wav(22050, 16, 1)
        Assert.True(rate.Enabled)
        ' A rate below the file's turns the box red, above it green, and equal to it the form's
        ' colour.
        rate.Value = 11000
        Assert.Equal(Color.Red, rate.BackColor)
        rate.Value = 44100
        Assert.Equal(Color.Green, rate.BackColor)
        rate.Value = 22050
        Assert.Equal(form.BackColor, rate.BackColor)
    End Sub

    <Fact>
    Public Sub ConvertStartsTheConverterWithTheChosenOptions()
        Dim file As String = wav(44100, 16, 2)
        CType(form.Controls("optDb4"), RadioButton).Checked = True
        rate.Value = 22050
        ' Arguments are the depth option, -r only when the rate differs from the file's, -stereo
        ' only for two channels, then the source path; the 22050 Hz mono file at its own rate gets
        ' neither.
        Assert.Equal("""-d4"" ""-r22050"" ""-stereo"" """ & file & """" & Environment.NewLine, convert())

        file = wav(22050, 16, 1)
        CType(form.Controls("optDb8"), RadioButton).Checked = True
        Assert.Equal("""-d8"" """ & file & """" & Environment.NewLine, convert())
    End Sub

End Class
