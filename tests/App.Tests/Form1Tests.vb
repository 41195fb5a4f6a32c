<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>One test for each job of the landing-sound tool, through Form1.</summary>
Public Class Form1Tests
    <Fact>
    Public Sub StartShowsTheSavedSettings()
        Using form = OpenForm()
            Assert.Equal("TouchDown V1.0", form.Text)
            Assert.Equal(New Drawing.Point(120, 80), form.Location)
            Assert.Equal(40, form.TrkVolume.Value)
            Assert.Equal({"Speakers (Stand-in Audio)", "Headphones (Stand-in Audio)"}, form.cboAudioDevice.Items.Cast(Of String)())
            Assert.Equal(1, form.cboAudioDevice.SelectedIndex)
            ' The sound list is expected to hold the file name of every .wav beside the program,
            ' in the order Directory.GetFiles gives them.
            Dim wavFiles = Directory.GetFiles(Application.StartupPath, "*.wav").Select(Function(f) Path.GetFileName(f))
            Assert.Equal(wavFiles, form.ComboBox1.Items.Cast(Of String)())
            ' minimiert=0 leaves the option unchecked and the window normal.
            Assert.Equal(CheckState.Unchecked, form.CheckBox1.CheckState)
            Assert.Equal(FormWindowState.Normal, form.WindowState)
        End Using
        Using form = OpenForm(StandardIni.Replace("minimiert=0", "minimiert=1"))
            ' Xvfb has no window manager to minimize the window, so only the option is checked.
            Assert.Equal(CheckState.Checked, form.CheckBox1.CheckState)
        End Using
        ' With no Intervall and no minimiert entries, the form must fall back rather than fail.
        Using form = OpenForm("SoundDevice=1,SoundVolume=40,SoundFile=touchdown.wav,X=120,y=80")
            ' With no Intervall and no minimiert entry the window opens and the timer keeps its own 100 ms.
            Assert.True(form.Visible)
            Assert.Equal(100, form.Timer1.Interval)
        End Using
    End Sub

    <Fact>
    Public Sub UnknownDeviceWarnsAndLoadingGoesOn()
        ' Captions of the windows that the timer closed while the form loaded.
        Dim captions As New List(Of String)
        ' This timer closes any window other than Form1 that opens while the form loads, so the
        ' device warning never waits for a user.
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick, Sub()
                                    For Each open In Application.OpenForms.Cast(Of Form)().Where(Function(f) Not TypeOf f Is Form1).ToList()
                                        captions.Add(open.Text)
                                        open.Close()
                                    Next
                                End Sub
        closer.Start()
        Using form = OpenForm(StandardIni.Replace("SoundDevice=1", "SoundDevice=5").Replace("minimiert=0", "minimiert=1"))
            ' Stopped before the checks so that no later window is closed.
            closer.Stop()
            Assert.Equal({"Audio"}, captions)
            Assert.Equal(-1, form.cboAudioDevice.SelectedIndex)
            ' Loading goes on with the sound files and the minimized option.
            Assert.Equal(CheckState.Checked, form.CheckBox1.CheckState)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectRetriesUntilTheSimulatorIsThere()
        Using form = OpenForm()
            ' With the connection closed and the simulator file deleted, FSUIPCConnection.Open
            ' throws, as it does when no simulator runs.
            NoSimulator()
            ' Raise calls the private handler through reflection, so the test never waits for a
            ' real tick.
            Raise(form, "TimerConnection_Tick")
            Assert.Equal("FSUIPC disconnected", form.Label2.Text)
            Assert.False(form.Timer1.Enabled)

            ' Once the file exists, Open succeeds: the connection timer stops and the poll timer
            ' starts.
            Simulator("0366=1")
            Raise(form, "TimerConnection_Tick")
            Assert.Equal("FSUIPC connected", form.Label2.Text)
            Assert.False(form.TimerConnection.Enabled)
            Assert.True(form.Timer1.Enabled)
            ' 50 comes from Intervall=50 in StandardIni and replaces the 100 ms the form uses
            ' without that entry.
            Assert.Equal(50, form.Timer1.Interval)
        End Using
    End Sub

    <Fact>
    Public Sub TouchdownShowsTheRateAndPlaysTheSound()
        Using form = OpenForm()
            ' With offset 0366 at 0 no touchdown is reported, and the label keeps only its prefix.
            Simulator("0366=0" & vbLf & "030C=-512")
            Raise(form, "TimerConnection_Tick")
            Raise(form, "Timer1_Tick")
            Assert.Equal("Touchdown: ", form.Label1.Text)

            ' The simulator gives the descent as a negative rate in 256ths of a metre per second.
            Simulator("0366=1" & vbLf & "030C=-512")
            ' The 0 to 1 step of 0366 is the landing: -512 / 256 = -2 m/s, times 60 is -120 m/min,
            ' times 3.280839895 is -393.7 ft/min, shown rounded as -394.
            Dim played = Printed(Sub() Raise(form, "Timer1_Tick"))
            Assert.Equal("Touchdown: -394 ft/min", form.Label1.Text)
            Assert.Equal("Updater Touchdown running", form.Label3.Text)
            ' The peak of 0.244 is 0.40 of the 0.610 the same file reaches at volume 100 (see
            ' ChoicesTakeEffectOnTheNextPlay), because SoundVolume=40 scales it.
            Assert.Equal("Headphones (Stand-in Audio): played 13230 bytes, peak 0.244", played.Trim())
        End Using
    End Sub

    <Fact>
    Public Sub TestButtonPlaysAtZero()
        Using form = OpenForm()
            ' Button1 plays without any touchdown, so the rate shown is 0.
            Dim played = Printed(Sub() form.Button1.PerformClick())
            Assert.Equal("Touchdown: 0 ft/min", form.Label1.Text)
            Assert.StartsWith("Headphones (Stand-in Audio): played 13230 bytes", played)
        End Using
    End Sub

    <Fact>
    Public Sub ChoicesTakeEffectOnTheNextPlay()
        ' The copy has the same content; deleting touchdown.wav before the play proves the sound
        ' comes from copy.wav.
        File.Copy(Path.Combine(ProgramFolder, "touchdown.wav"), Path.Combine(ProgramFolder, "copy.wav"), True)
        Using form = OpenForm()
            form.cboAudioDevice.SelectedIndex = 0
            form.TrkVolume.Value = 100
            ' Setting Value in code does not raise TrackBar.Scroll, so the handler is raised here.
            Raise(form, "TrkVolume_Scroll")
            form.ComboBox1.Items.Add("copy.wav")
            form.ComboBox1.SelectedItem = "copy.wav"
            File.Delete(Path.Combine(ProgramFolder, "touchdown.wav"))
            Dim played = Printed(Sub() form.Button1.PerformClick())
            ' Restores touchdown.wav for the tests that follow.
            File.Move(Path.Combine(ProgramFolder, "copy.wav"), Path.Combine(ProgramFolder, "touchdown.wav"))
            ' At volume 100 the peak is the file's own level, 0.610.
            Assert.Equal("Speakers (Stand-in Audio): played 13230 bytes, peak 0.610", played.Trim())
        End Using
    End Sub

    <Fact>
    Public Sub ClosingSavesTheChoicesAndClosesTheConnection()
        ' No Using block is needed, because Close on a shown form also disposes it.
        Dim form = OpenForm()
        Simulator("0366=1")
        Raise(form, "TimerConnection_Tick")
        form.cboAudioDevice.SelectedIndex = 0
        form.TrkVolume.Value = 65
        Raise(form, "TrkVolume_Scroll")
        form.CheckBox1.Checked = True
        form.Location = New Drawing.Point(30, 20)
        form.Close()
        Assert.False(FSUIPC.FSUIPCConnection.IsOpen)
        ' The keys keep the order OpenForm wrote them in, because existing lines are replaced in
        ' place; minimiert=1 comes from the check box, X and y come from Location, and Intervall
        ' stays 50.
        Assert.Equal({"[Config]", "SoundDevice=0", "SoundVolume=65", "SoundFile=touchdown.wav", "minimiert=1", "X=30", "y=20", "Intervall=50"}, ReadIni())
    End Sub
End Class
