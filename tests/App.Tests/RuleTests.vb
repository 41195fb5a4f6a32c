''' <summary>The rules the tool's jobs rest on: the INI file, the touchdown edge and the device index.</summary>
Public Class RuleTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own file that does not exist
    ''' at first.
    ''' </summary>
    Private ReadOnly iniFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".ini")

    <Fact>
    Public Sub IniReadingFallsBackToTheDefault()
        Dim ini As New INIDatei(iniFile)
        Assert.Equal("none", ini.WertLesen("Config", "X", "none", 1024))
        File.WriteAllLines(iniFile, {"[Other]", "X=1", "[config]", " x = 42 ", "Long=abcdef"})
        ' [config] and " x = 42 " still match despite their case and spaces; the X=1 under [Other]
        ' is skipped.
        Assert.Equal("42", ini.WertLesen("Config", "X", "none", 1024))
        Assert.Equal("none", ini.WertLesen("Config", "y", "none", 1024))
        Assert.Equal("none", ini.WertLesen("Missing", "X", "none", 1024))
        ' Like GetPrivateProfileString, the value is cut to size - 1 characters.
        Assert.Equal("abc", ini.WertLesen("Config", "Long", "", 4))
    End Sub

    <Fact>
    Public Sub IniWritingReplacesOrAddsAndKeepsTheRest()
        Dim ini As New INIDatei(iniFile)
        ' With no file, the section and the key are added to an empty list.
        ini.WertSchreiben("Config", "X", 5)
        Assert.Equal({"[Config]", "X=5"}, File.ReadAllLines(iniFile))
        File.WriteAllLines(iniFile, {"; comment", "[Config]", "X=1", "y=2", "", "[Other]", "X=3"})
        ' The line takes the key's spelling as passed; SoundFile then goes after y=2 and before
        ' the blank line.
        ini.WertSchreiben("config", "x", 7)
        ini.WertSchreiben("Config", "SoundFile", "a.wav")
        ini.WertSchreiben("New", "Key", "v")
        Assert.Equal({"; comment", "[Config]", "x=7", "y=2", "SoundFile=a.wav", "", "[Other]", "X=3", "[New]", "Key=v"}, File.ReadAllLines(iniFile))
    End Sub

    <Fact>
    Public Sub TouchdownIsRaisedOnlyOnTheLandingEdge()
        Dim rates As New List(Of Double)
        Dim detector As New TouchdownDetector()
        AddHandler detector.Touchdown, Sub(fpm) rates.Add(fpm)
        Simulator("0366=1" & vbLf & "030C=65535")
        FSUIPC.FSUIPCConnection.Open()
        ' The flag is already 1 on the first Update, so nothing is raised: a touchdown needs a 0
        ' before the 1.
        detector.Update()
        Assert.Empty(rates)
        ' The sequence 0,0,1,1,0,1 has exactly two 0 to 1 steps.
        For Each state In {"0366=0", "0366=0", "0366=1", "0366=1", "0366=0", "0366=1"}
            File.WriteAllText(SimFile, state & vbLf & "030C=65535")
            detector.Update()
        Next
        Assert.Equal(2, rates.Count)
        ' 65535 / 256 = 255.996 m/s, times 60 times 3.280839895 is about 50,393 ft/min, compared
        ' to 6 decimal places.
        Assert.Equal(65535 / 256 * 60 * 3.280839895, rates(0), 6)
    End Sub

    <Fact>
    Public Sub DeviceIndexOutsideTheListIsRefused()
        Dim manager As New AudioDeviceManager()
        Using combo As New ComboBox()
            manager.LoadPlaybackDevices(combo)
            ' With only indices 0 and 1 valid, both -1 and 2 are refused and the selection stays
            ' at -1.
            Assert.False(manager.SelectDevice(combo, -1))
            Assert.False(manager.SelectDevice(combo, 2))
            Assert.Equal(-1, manager.GetSelectedDeviceIndex(combo))
            Assert.Null(manager.GetDevice(2))
            Assert.True(manager.SelectDevice(combo, 1))
            Assert.Equal(1, manager.GetSelectedDeviceIndex(combo))
            Assert.Equal("Headphones (Stand-in Audio)", manager.GetDevice(1).FriendlyName)
        End Using
    End Sub
End Class
