' Stand-in for the FSUIPC client library, which no package registry serves. It stands for the
' flight simulator: a text file named by the environment variable FSUIPC_SIM, one
' "hexaddress=value" a line (for example 0366=1), read again at every Process().
Namespace FSUIPC
Public Class FSUIPCConnection
    Friend Shared ReadOnly Offsets As New List(Of IOffset)
    Private Shared connected As Boolean

    Public Shared ReadOnly Property IsOpen As Boolean
        Get
            Return connected
        End Get
    End Property

    ''' <summary>
    ''' Throws while FSUIPC_SIM names no existing file, as the real Open throws while no
    ''' simulator is running.
    ''' </summary>
    Public Shared Sub Open()
        Dim pfad = Environment.GetEnvironmentVariable("FSUIPC_SIM")
        If String.IsNullOrEmpty(pfad) OrElse Not IO.File.Exists(pfad) Then
            Throw New InvalidOperationException("FSUIPC: no simulator found (FSUIPC_SIM)")
        End If
        connected = True
    End Sub

    Public Shared Sub Close()
        connected = False
    End Sub

    ''' <summary>
    ''' Reads the simulator file and sets the Value of every offset made for an address listed there.
    ''' </summary>
    Public Shared Sub Process()
        If Not connected Then Throw New InvalidOperationException("FSUIPC: the connection is not open")
        For Each zeile In IO.File.ReadAllLines(Environment.GetEnvironmentVariable("FSUIPC_SIM"))
            Dim teile = zeile.Split("="c)
            If teile.Length <> 2 Then Continue For
            Dim address = Convert.ToInt32(teile(0).Trim(), 16)
            SyncLock Offsets
                For Each offset In Offsets
                    If offset.Address = address Then offset.SetValue(Long.Parse(teile(1).Trim()))
                Next
            End SyncLock
        Next
    End Sub
End Class

Friend Interface IOffset
    ReadOnly Property Address As Integer
    Sub SetValue(value As Long)
End Interface

Public Class Offset(Of T)
    Implements IOffset

    Private ReadOnly offsetAddress As Integer
    Public Property Value As T

    Public Sub New(address As Integer)
        offsetAddress = address
        SyncLock FSUIPCConnection.Offsets
            FSUIPCConnection.Offsets.Add(Me)
        End SyncLock
    End Sub

    Private ReadOnly Property Address As Integer Implements IOffset.Address
        Get
            Return offsetAddress
        End Get
    End Property

    Private Sub SetValue(value As Long) Implements IOffset.SetValue
        Me.Value = CType(Convert.ChangeType(value, GetType(T)), T)
    End Sub
End Class
End Namespace
