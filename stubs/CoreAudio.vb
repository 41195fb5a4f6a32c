' Stand-in for the Windows audio device layer of NAudio (NAudio.CoreAudioApi and WasapiOut), which
' needs Windows COM. It offers two fixed render devices. Play() pulls the whole stream it was
' given and prints one line: the device's name, the bytes played and the peak sample level.
' Reading the .wav and the volume stay with the real NAudio.Core package.
Namespace NAudio.CoreAudioApi
Public Enum DataFlow
    Render
    Capture
    All
End Enum

<Flags>
Public Enum DeviceState
    Active = 1
    Disabled = 2
    NotPresent = 4
    Unplugged = 8
    All = 15
End Enum

Public Enum AudioClientShareMode
    [Shared]
    Exclusive
End Enum

Public Class MMDevice
    Public ReadOnly Property FriendlyName As String
    Public ReadOnly Property DataFlow As DataFlow
    Public ReadOnly Property State As DeviceState

    Friend Sub New(friendlyName As String, dataFlow As DataFlow, state As DeviceState)
        Me.FriendlyName = friendlyName
        Me.DataFlow = dataFlow
        Me.State = state
    End Sub
End Class

Public Class MMDeviceEnumerator
    Friend Shared ReadOnly Devices As MMDevice() = {
        New MMDevice("Speakers (Stand-in Audio)", DataFlow.Render, DeviceState.Active),
        New MMDevice("Headphones (Stand-in Audio)", DataFlow.Render, DeviceState.Active)}

    Public Function EnumerateAudioEndPoints(dataFlow As DataFlow, stateMask As DeviceState) As IEnumerable(Of MMDevice)
        Return Devices.Where(Function(d) (dataFlow = DataFlow.All OrElse d.DataFlow = dataFlow) AndAlso (d.State And stateMask) <> 0).ToList()
    End Function
End Class
End Namespace

Namespace NAudio.Wave
Public Class WasapiOut
    Implements IDisposable

    Private ReadOnly device As NAudio.CoreAudioApi.MMDevice
    Private source As IWaveProvider

    ''' <summary>Plays on the default device, the first one.</summary>
    Public Sub New()
        Me.New(NAudio.CoreAudioApi.MMDeviceEnumerator.Devices(0), NAudio.CoreAudioApi.AudioClientShareMode.Shared, False, 200)
    End Sub

    Public Sub New(device As NAudio.CoreAudioApi.MMDevice, shareMode As NAudio.CoreAudioApi.AudioClientShareMode, useEventSync As Boolean, latency As Integer)
        Me.device = device
    End Sub

    Public Sub Init(waveProvider As IWaveProvider)
        source = waveProvider
    End Sub

    ''' <summary>
    ''' Pulls the whole stream and prints the device, the bytes and the peak level (0 to 1 of full
    ''' scale for 16-bit samples).
    ''' </summary>
    Public Sub Play()
        Dim buffer(4095) As Byte
        Dim total As Long = 0
        Dim peak As Integer = 0
        Dim sixteenBit = source.WaveFormat.BitsPerSample = 16
        Do
            Dim count = source.Read(buffer, 0, buffer.Length)
            If count <= 0 Then Exit Do
            total += count
            If sixteenBit Then
                For i = 0 To count - 2 Step 2
                    peak = Math.Max(peak, Math.Abs(CInt(BitConverter.ToInt16(buffer, i))))
                Next
            End If
        Loop
        Console.WriteLine("{0}: played {1} bytes, peak {2:0.000}", device.FriendlyName, total, peak / 32768.0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        source = Nothing
    End Sub
End Class
End Namespace
