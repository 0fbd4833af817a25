''' <summary>
''' Holds the data of one timer notification: the count, the elapsed microseconds, how late the tick
''' came and how long the callback took. All four values are set once by the constructor and cannot
''' be changed from outside, because every setter is private.
''' </summary>
Public Class MicroTimerEventArgs
    Inherits EventArgs

    Private m_TimerCount As Integer
    Private m_ElapsedMicroseconds As Long
    Private m_TimerLateBy As Long
    Private m_CallbackFunctionExecutionTime As Long

    Public Property TimerCount As Integer
        Get
            Return m_TimerCount
        End Get
        Private Set(ByVal value As Integer)
            m_TimerCount = value
        End Set
    End Property

    Public Property ElapsedMicroseconds As Long
        Get
            Return m_ElapsedMicroseconds
        End Get
        Private Set(ByVal value As Long)
            m_ElapsedMicroseconds = value
        End Set
    End Property

    Public Property TimerLateBy As Long
        Get
            Return m_TimerLateBy
        End Get
        Private Set(ByVal value As Long)
            m_TimerLateBy = value
        End Set
    End Property

    Public Property CallbackFunctionExecutionTime As Long
        Get
            Return m_CallbackFunctionExecutionTime
        End Get
        Private Set(ByVal value As Long)
            m_CallbackFunctionExecutionTime = value
        End Set
    End Property

    Public Sub New(ByVal timerCount__1 As Integer, ByVal elapsedMicroseconds__2 As Long, ByVal timerLateBy__3 As Long, ByVal callbackFunctionExecutionTime__4 As Long)
        TimerCount = timerCount__1
        ElapsedMicroseconds = elapsedMicroseconds__2
        TimerLateBy = timerLateBy__3
        CallbackFunctionExecutionTime = callbackFunctionExecutionTime__4
    End Sub

End Class
