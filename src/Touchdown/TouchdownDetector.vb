Imports FSUIPC

Namespace TouchDown
Public Class TouchdownDetector
    Private ReadOnly onGroundOffset As New Offset(Of UShort)(&H366)   ' 0 = airborne, 1 = on ground
    Private ReadOnly touchdownVSOffset As New Offset(Of Integer)(&H30C)
    ''' <summary>
    ''' Starts True so that a session beginning on the ground raises no touchdown.
    ''' </summary>
    Private wasOnGround As Boolean = True

    Public Delegate Sub TouchdownEventHandler(verticalSpeedFPM As Double)
    Public Event Touchdown As TouchdownEventHandler

    Public Sub Update()
        FSUIPCConnection.Process()

        Dim onGround As Boolean = (onGroundOffset.Value <> 0)

        If Not wasOnGround AndAlso onGround Then
            ' Touchdown event
            Dim rawVS As Integer = touchdownVSOffset.Value
            ' The raw value is in 256ths of a metre per second, so a raw value of 256 gives about 196.85.
            Dim fpm As Double = rawVS / 256.0 * 60.0 * 3.280839895 ' Convert to FPM
            RaiseEvent Touchdown(fpm)
        End If

        wasOnGround = onGround
    End Sub
End Class
End Namespace
