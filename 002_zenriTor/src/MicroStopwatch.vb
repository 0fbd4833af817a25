''' <summary>
''' Provides a high-resolution stopwatch.
''' </summary>
Public Class MicroStopwatch
    Inherits System.Diagnostics.Stopwatch

    ''' <summary>
    ''' Number of microseconds per tick.
    ''' </summary>
    Private ReadOnly _microSecPerTick As Double

    ''' <summary>
    ''' Initializes a new instance of the MicroStopwatch class.
    ''' </summary>
    ''' <exception cref="System.Exception">Throws if the
    ''' system does not support a high-resolution performance counter.</exception>
    Public Sub New()
        ' Microseconds per tick. For example, a Frequency of 10,000,000 gives 0.1.
        _microSecPerTick = 1000000.0 / Stopwatch.Frequency
        ' Stops construction when the counter is not high-resolution, so ElapsedMicroseconds is
        ' never read from a low-resolution timer.
        If Not Stopwatch.IsHighResolution Then
            Throw New Exception("On this system the high-resolution performance counter is not available")
        End If
    End Sub

    ''' <summary>
    ''' Gets the elapsed time in microseconds.
    ''' </summary>
    Public ReadOnly Property ElapsedMicroseconds() As Long
        Get
            ' CLng rounds half to even. For example, 12,345 ticks at 0.1 gives 1,234.5, which
            ' becomes 1,234.
            Return CLng((Me.ElapsedTicks * _microSecPerTick))
        End Get
    End Property
End Class
