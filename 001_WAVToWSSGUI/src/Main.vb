' Front end for a command-line WAV converter: it checks that the converter exe is present, lets
' the user pick a WAV file, shows the file's size, channel count, bit depth and sample rate, and
' starts the converter with options taken from the form. Putting a path into src fires
' src_TextChanged, which stores it in fileName and calls refreshWAVinfo to read the header into
' soundFile. proceed and resampleRate_ValueChanged then compare the form's settings against that
' soundFile.
Imports System.IO
Imports System
Imports System.Environment
Imports Sound
Imports arma3tools_common
Public Class Main
    Const Application As String = "WAVToWSS.exe"
    Const wikiLink As String = "https://community.bistudio.com/wiki/WaveToWss"
    ''' <summary>
    ''' These fields are set when the form is constructed, so the exe path uses the working
    ''' directory at that moment.
    ''' </summary>
    Dim currentPath As String = Directory.GetCurrentDirectory()
    Dim ApplicationPath As String = currentPath
    Dim ApplicationExePath As String = ApplicationPath & "\" & Application
    Private Result As MsgBoxResult
    Dim soundFile As WAVFormat
    Dim soundFileInfo As FileInfo
    ''' <summary>
    ''' Shared, and set only by src_TextChanged when the path exists; until then it is Nothing, and
    ''' File.Exists returns False for it.
    ''' </summary>
    Private Shared fileName As String

    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If (licenseMgr.main.isSigned(False, My.Application.Info.AssemblyName) = False) Then
            System.Windows.Forms.Application.ExitThread()
        End If

        If Not File.Exists(ApplicationExePath) Then
            MessageBox.Show("Cannot proceed, exe is missing. " & ApplicationExePath, "Critical error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
        End If
        ' Setting the placeholder fires src_TextChanged, which finds no such file and leaves the
        ' button disabled.
        src.Text = "Path\To\Source\File"
        btn_Convert.Enabled = False
        For Each argument As String In My.Application.CommandLineArgs
            If argument.ToLower = "DEBUG" Then

            End If
        Next
    End Sub

    Private Sub btn_Convert_Click(sender As Object, e As EventArgs) Handles btn_Convert.Click
        proceed()
    End Sub

    ''' <summary>
    ''' For example, with -d4 checked, a 44100 Hz stereo file and the box at 22050, the command is
    ''' WAVToWSS.exe -d4  -r22050 -stereo  followed by the quoted path.
    ''' </summary>
    Public Sub proceed()
        Dim mycommandPS As String = String.Empty
        Dim options As String = String.Empty

        If Not File.Exists(src.Text) Then
            MsgBox("Cannot proceed, the source file is not valid: " & src.Text, MsgBoxStyle.Critical + vbOKOnly)
            Exit Sub
        End If
        If optDb4.Checked = True Then
            options = " -d4 "
        End If
        ' Checked after -d4, so -d8 replaces it if both are set.
        If optDb8.Checked = True Then
            options = " -d8 "
        End If
        ' Relies on soundFile having been read by refreshWAVinfo for the current src path.
        If resampleRate.Value <> soundFile.SampleRateHz Then
            options &= " -r" & resampleRate.Value.ToString()
        End If
        If soundFile.IsStereo Then
            options &= " -stereo"
        End If
        mycommandPS = Application & options & "  """ & src.Text & """"
        ' Wait is False, so this returns at once and the converter's outcome is not checked.
        Shell(mycommandPS, AppWinStyle.MinimizedFocus, False)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        OpenFileSource.Filter = "Wav audio file (*.wav)|*.wav"
        OpenFileSource.ShowHelp = True
        OpenFileSource.Title = "Select the file to convert"
        ' Assigning src.Text fires src_TextChanged, which reads the chosen file's header.
        If (OpenFileSource.ShowDialog() = DialogResult.OK) Then
            src.Text = OpenFileSource.FileName

            If Not File.Exists(src.Text) And src.Text <> "Path\To\Source\File" Then
                MsgBox("" & src.Text & " doesn't exist.", MsgBoxStyle.Critical + vbOKOnly, "Error")
                src.Text = "Path\To\Source\File"
            End If

            btn_Convert.Enabled = True
        End If

    End Sub

    Private Sub help_Click(sender As Object, e As EventArgs) Handles help.Click
        Process.Start(wikiLink)
    End Sub

    Private Sub src_TextChanged(sender As Object, e As EventArgs) Handles src.TextChanged
        ' TextChanged fires on every keystroke, so the header is read only once the text names an
        ' existing file.
        If File.Exists(src.Text) Then
            fileName = src.Text
            refreshWAVinfo()
            btn_Convert.Enabled = True
        Else
            btn_Convert.Enabled = False
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)

        MsgBox(soundFile.SampleRateHz.ToString())
    End Sub

    Private Sub refreshWAVinfo()
        soundFileInfo = New FileInfo(fileName)

        ' Formatted with no decimals and digit grouping.
        Label2.Text = FormatNumber(functions.numbers_b2Kb_Long(soundFileInfo.Length), 0, , TriState.False, TriState.True) & " KB"
        soundFile = WAVFile.GetAudioFormat(fileName)
        Label5.Text = soundFile.NumChannels.ToString()
        Label6.Text = soundFile.BitsPerSample.ToString()
        Label7.Text = soundFile.SampleRateHz.ToString() & " Hz"
        Label8.Text = soundFile.IsStereo.ToString()
        ' NumericUpDown only accepts 8000 to 44100, so a file sampled outside that range (for
        ' example 48000 Hz) takes the nearest rate the box allows.
        resampleRate.Value = Math.Min(Math.Max(soundFile.SampleRateHz, resampleRate.Minimum), resampleRate.Maximum)
        ' An unchanged value raises no ValueChanged, so the box is enabled and coloured here too.
        resampleRate_ValueChanged(resampleRate, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Red marks a target rate below the file's own rate, green a higher one; for a 44100 Hz file,
    ''' 22050 shows red.
    ''' </summary>
    Private Sub resampleRate_ValueChanged(sender As Object, e As EventArgs) Handles resampleRate.ValueChanged
        If File.Exists(fileName) Then
            resampleRate.Enabled = True
            If resampleRate.Value = soundFile.SampleRateHz Then
                resampleRate.BackColor = BackColor
            ElseIf resampleRate.Value < soundFile.SampleRateHz Then
                resampleRate.BackColor = Color.Red
            Else
                resampleRate.BackColor = Color.Green
            End If
        Else
            resampleRate.Enabled = False
        End If
    End Sub
End Class
