Imports NAudio.CoreAudioApi

Namespace TouchDown
''' <summary>
''' Lists the active playback devices in a combo box; an entry's index is the device's index.
''' </summary>
Public Class AudioDeviceManager
    Private ReadOnly devices As New List(Of MMDevice)

    Public Sub LoadPlaybackDevices(combo As ComboBox)
        devices.Clear()
        combo.Items.Clear()
        For Each device In New MMDeviceEnumerator().EnumerateAudioEndPoints(DataFlow.Render, DeviceState.Active)
            devices.Add(device)
            combo.Items.Add(device.FriendlyName)
        Next
    End Sub

    ''' <summary>
    ''' Selects the entry, which raises the combo's SelectedIndexChanged; False when the index is
    ''' outside the list.
    ''' </summary>
    Public Function SelectDevice(combo As ComboBox, index As Integer) As Boolean
        If index < 0 OrElse index >= combo.Items.Count Then Return False
        combo.SelectedIndex = index
        Return True
    End Function

    Public Function GetSelectedDeviceIndex(combo As ComboBox) As Integer
        Return combo.SelectedIndex
    End Function

    Public Function GetDevice(index As Integer) As MMDevice
        If index < 0 OrElse index >= devices.Count Then Return Nothing
        Return devices(index)
    End Function
End Class
End Namespace
