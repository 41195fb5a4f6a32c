Imports NAudio.CoreAudioApi
Imports NAudio.Wave
Imports NAudio.Wave.SampleProviders

Namespace TouchDown
''' <summary>
''' Plays a .wav file on the set device (the default device until one is set) at Volume, 0 to 1.
''' </summary>
Public Class AudioPlayer
    Implements IDisposable

    Public Property Volume As Single = 1
    Private device As MMDevice
    Private reader As WaveFileReader
    Private output As WasapiOut

    Public Sub SetDevice(device As MMDevice)
        Me.device = device
    End Sub

    Public Sub Play(path As String)
        ' A new play ends the one before it.
        Dispose()
        reader = New WaveFileReader(path)
        Dim volumeProvider As New VolumeSampleProvider(reader.ToSampleProvider()) With {.Volume = Volume}
        output = If(device Is Nothing, New WasapiOut(), New WasapiOut(device, AudioClientShareMode.Shared, False, 200))
        output.Init(volumeProvider.ToWaveProvider16())
        output.Play()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If output IsNot Nothing Then output.Dispose()
        If reader IsNot Nothing Then reader.Dispose()
        output = Nothing
        reader = Nothing
    End Sub
End Class
End Namespace
