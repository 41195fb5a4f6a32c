' Runs a flight-simulator touchdown monitor: settings come from an ini file beside the executable,
' the form fills a playback-device list and a list of wav files, and each TimerConnection tick
' tries to open FSUIPC. Once the connection is open, that timer stops itself and starts Timer1,
' whose ticks drive touchdownDetector.Update. The detector's Touchdown event shows the vertical
' speed and plays the chosen wav through audioPlayer. The chosen device, volume, sound file and
' minimized flag are written back in FormClosing, and the window position in Closing.
Imports FSUIPC
Imports System.ComponentModel
Imports Microsoft.VisualBasic.ApplicationServices
Imports NAudio.CoreAudioApi
Namespace TouchDown
Public Class Form1
    ''' <summary>
    ''' These field initializers read the ini before Form1_Load runs, and Val turns a missing or
    ''' non-numeric entry into 0.
    ''' </summary>
    Public Inipfad As String = My.Application.Info.DirectoryPath & "\Touchdown.ini"
    Public ini As New INIDatei(Inipfad)
    Dim AudioDevice As Integer = 0
    Dim AudioFile As String = ini.WertLesen("Config", "SoundFile", "", 1024)
    Dim minimiert As String = ini.WertLesen("Config", "minimiert", "", 1024)
    ''' <summary>
    ''' Applied as the form location in Load and saved from Me.Location when the form closes, so a
    ''' missing entry places the form at 0,0.
    ''' </summary>
    Public x As Integer = Val(ini.WertLesen("Config", "X", "", 1024))
    Public y As Integer = Val(ini.WertLesen("Config", "y", "", 1024))
    ''' <summary>
    ''' Raw ini value; Load clamps it to 0–100, so a stored 150 becomes 100 and a player volume of
    ''' 1.0.
    ''' </summary>
    Private AudioVolume As Integer = Val(ini.WertLesen("Config", "SoundVolume", "", 1024))
    Dim Headline = "TouchDown V1.0"

    Private ReadOnly audioPlayer As New AudioPlayer()
    Private ReadOnly deviceManager As New AudioDeviceManager()
    Public MyIntervall As Integer = Val(ini.WertLesen("Config", "Intervall", "", 1024))
    ''' <summary>
    ''' WithEvents lets touchdownDetector_Touchdown bind through Handles.
    ''' </summary>
    Private WithEvents touchdownDetector As New TouchdownDetector()


    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = Headline
        Me.Location = New Point(x, y)
        Label2.Text = "FSUIPC"
        TrkVolume.Minimum = 0
        TrkVolume.Maximum = 100
        ' Volume
        If AudioVolume < 0 Then AudioVolume = 0
        If AudioVolume > 100 Then AudioVolume = 100
        TrkVolume.Value = AudioVolume
        ' The / operator yields a Double, so a volume of 75 becomes 0.75 rather than integer 0.
        audioPlayer.Volume = AudioVolume / 100
        ' Timer Intervall
        ' A missing or non-positive setting keeps the timer's own interval (100 ms).
        If MyIntervall < 1 Then MyIntervall = Timer1.Interval
        Timer1.Interval = MyIntervall
        ' Audio Device
        AudioDevice = Val(ini.WertLesen("Config", "SoundDevice", "", 1024))


        ' 1. Liste laden
        deviceManager.LoadPlaybackDevices(cboAudioDevice)

        ' 2. Standardausgabe setzen und Event auslösen
        ' SoundDevice holds a position in the playback device list, not a device ID, so a changed
        ' device order at startup selects a different device.
        If Not deviceManager.SelectDevice(cboAudioDevice, AudioDevice) Then
            MessageBox.Show(String.Format("The Device {0} is not found", AudioDevice), "Audio", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' The wav list is filled before the saved name is selected, so a matching name raises
        ' ComboBox1_SelectedIndexChanged, which writes that same name back to AudioFile.
        LoadWavFiles()
        ' Val maps 0, 1 and 2 onto Unchecked, Checked and Indeterminate, and any nonzero value
        ' also starts the form minimized.
        CheckBox1.CheckState = Val(minimiert)
        If Val(minimiert) <> 0 Then
            Me.WindowState = FormWindowState.Minimized
        End If

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            Label3.Text = "Updater Touchdown running"
            touchdownDetector.Update()
        Catch ex As Exception
            ' The exception is caught, so Timer1 keeps ticking and the next tick calls Update
            ' again.
            Label3.Text = "Fehler: " & ex.Message
        End Try
    End Sub

    Private Sub touchdownDetector_Touchdown(verticalSpeedFPM As Double) Handles touchdownDetector.Touchdown
        Label1.Text = "Touchdown: " & verticalSpeedFPM.ToString("0") & " ft/min"

        ' The sound file is resolved against the application folder, and if no such file exists,
        ' only the label is updated.
        If IO.File.Exists(My.Application.Info.DirectoryPath & "\" & AudioFile) Then
            audioPlayer.Play(My.Application.Info.DirectoryPath & "\" & AudioFile)
        End If
    End Sub


    Private Sub cboAudioDevice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAudioDevice.SelectedIndexChanged
        Dim index As Integer = deviceManager.GetSelectedDeviceIndex(cboAudioDevice)
        ' A negative index means nothing is selected, and AudioDevice is then left unchanged.
        If index < 0 Then Exit Sub

        ' AudioDevice is stored before SetDevice is tried, so even a device that fails to open is
        ' saved on close.
        AudioDevice = index

        Dim device As MMDevice = deviceManager.GetDevice(index)
        If device IsNot Nothing Then
            Try
                audioPlayer.SetDevice(device)
            Catch ex As Exception
                MessageBox.Show("The audio device could not be selected." & Environment.NewLine & Environment.NewLine & ex.Message, "Audio", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub TrkVolume_Scroll(sender As Object, e As EventArgs) Handles TrkVolume.Scroll
        AudioVolume = TrkVolume.Value
        audioPlayer.Volume = AudioVolume / 100 ' 0 - 1 ,für NAudio
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' deviceSet/ Volume
        ini.WertSchreiben("Config", "SoundDevice", AudioDevice)
        ini.WertSchreiben("Config", "SoundVolume", AudioVolume)
        ' The player is disposed after its volume has been read into the ini, and the remaining
        ' writes use only plain fields.
        audioPlayer.Dispose()  ' Ressourcen freigeben
        ' Save sound File
        ini.WertSchreiben("Config", "SoundFile", AudioFile)
        ini.WertSchreiben("Config", "minimiert", CInt(CheckBox1.CheckState))
    End Sub

    Private Sub LoadWavFiles()

        ComboBox1.Items.Clear()
        Dim Path = Application.StartupPath
        Dim wavFiles = IO.Directory.GetFiles(Path, "*.wav")

        For Each filePath In wavFiles
            ComboBox1.Items.Add(IO.Path.GetFileName(filePath))
        Next


        ComboBox1.SelectedItem = AudioFile


    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        AudioFile = ComboBox1.SelectedItem.ToString()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Simulates a touchdown at 0 ft/min to test the label and the sound without the simulator.
        touchdownDetector_Touchdown(0)
    End Sub

    Private Sub TimerConnection_Tick(sender As Object, e As EventArgs) Handles TimerConnection.Tick
        Try

            ' A failed open lands in the Catch, and the timer tries again on its next tick.
            FSUIPCConnection.Open()
            Label2.Text = "FSUIPC connected"
        Catch
            Label2.Text = "FSUIPC disconnected"
        End Try

        ' The actual connection state is checked rather than the outcome of the Try.
        If FSUIPCConnection.IsOpen Then
            TimerConnection.Stop()
            ' Reapplies the interval that Load derived from the ini before starting the polling
            ' timer.
            Timer1.Interval = MyIntervall
            Timer1.Start()
        End If
    End Sub

    Private Sub Form1_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        FSUIPCConnection.Close()
        ini.WertSchreiben("Config", "X", Me.Location.X)
        ini.WertSchreiben("Config", "y", Me.Location.Y)
    End Sub
End Class
End Namespace
