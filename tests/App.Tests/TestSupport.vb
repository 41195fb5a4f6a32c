Imports System.Reflection

''' <summary>
''' Drives Form1 as the program joins it: Touchdown.ini beside App.exe, the simulator file named by
''' FSUIPC_SIM, and the form's own timer and control handlers.
''' </summary>
Module TestSupport
    Public ReadOnly ProgramFolder As String = My.Application.Info.DirectoryPath
    Public ReadOnly SimFile As String = Path.Combine(Path.GetTempPath(), "touchdown-sim-" & Guid.NewGuid().ToString("N") & ".txt")

    Public Sub WriteIni(ParamArray lines As String())
        File.WriteAllLines(Path.Combine(ProgramFolder, "Touchdown.ini"), {"[Config]"}.Concat(lines))
    End Sub

    Public Function ReadIni() As String()
        Return File.ReadAllLines(Path.Combine(ProgramFolder, "Touchdown.ini"))
    End Function

    Public Sub Simulator(content As String)
        Environment.SetEnvironmentVariable("FSUIPC_SIM", SimFile)
        File.WriteAllText(SimFile, content)
    End Sub

    Public Sub NoSimulator()
        FSUIPC.FSUIPCConnection.Close()
        Environment.SetEnvironmentVariable("FSUIPC_SIM", SimFile)
        File.Delete(SimFile)
    End Sub

    ''' <summary>Calls one of the form's private event handlers, as its timer or control would.</summary>
    Public Sub Raise(form As Form1, handler As String)
        GetType(Form1).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {form, EventArgs.Empty})
    End Sub

    ''' <summary>Runs the action and returns what it printed (the audio stand-in prints each play).</summary>
    Public Function Printed(action As Action) As String
        Dim saved = Console.Out
        Dim writer As New StringWriter()
        Console.SetOut(writer)
        Try
            action()
        Finally
            Console.SetOut(saved)
        End Try
        Return writer.ToString()
    End Function

    Public Const StandardIni As String = "SoundDevice=1,SoundVolume=40,SoundFile=touchdown.wav,minimiert=0,X=120,y=80,Intervall=50"

    Public Function OpenForm(Optional settings As String = StandardIni) As Form1
        WriteIni(settings.Split(","c))
        Dim form As New Form1()
        form.Show()
        Return form
    End Function
End Module
