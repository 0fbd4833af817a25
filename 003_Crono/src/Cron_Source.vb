''' <summary>
''' Base for timing sources. It holds the data callback, a pause flag and the last raw reading, and
''' maps the Cron_Data commands onto overridable hooks that do nothing until a subclass overrides
''' them. Subclasses deliver readings by calling Data_Received and publish their last reading
''' through _RawData.
''' </summary>
Public MustInherit Class Cron_Source : Implements Cron_Data, IDisposable
    Protected _RawData As String

    Protected Data_Received As Cron_Data.CronDataReady

    Protected IsPaused As Boolean

    ''' <summary>
    ''' Subclasses set this tag, and Is_cronSource_Timer only compares it with "TIMER".
    ''' </summary>
    Protected Cron_Source_Type As String = ""
    Public ReadOnly Property Is_cronSource_Timer As Boolean
        Get
            Return Cron_Source_Type = "TIMER"

        End Get
    End Property
    ''' <summary>
    ''' IsPaused still holds its default False during construction, so the callback is stored in
    ''' every case.
    ''' </summary>
    Public Sub New(ByVal CronData_Receive As Cron_Data.CronDataReady)
        If Not IsPaused Then
            Data_Received = CronData_Receive

        End If
    End Sub
    Public Sub Cronstart() Implements Cron_Data.Cronstart
        IsPaused = False

        iCron_Start()
    End Sub
    Public Sub CronStop() Implements Cron_Data.CronStop
        iCron_Stop()
    End Sub

    ''' <summary>
    ''' Pause and resume only change the flag; the iCron_Pause and iCron_Resume hooks are not called
    ''' from here.
    ''' </summary>
    Public Sub CronPause() Implements Cron_Data.CronPause
        IsPaused = True
    End Sub
    Public Sub CronResume() Implements Cron_Data.CronResume
        IsPaused = False
    End Sub
    ''' <summary>
    ''' Reset is the stop hook followed by the start hook, so a subclass reinitialises its whole
    ''' state.
    ''' </summary>
    Public Sub CronReset() Implements Cron_Data.CronReset
        iCron_Stop()
        iCron_Start()
    End Sub

    ReadOnly Property RawData As String
        Get
            Return _RawData
        End Get
    End Property

    Protected Overridable Sub iCron_Start()
    End Sub
    Protected Overridable Sub iCron_init(initString As String)
    End Sub
    Protected Overridable Sub iCron_Stop()
    End Sub
    Protected Overridable Sub iCron_Pause()
    End Sub
    Protected Overridable Sub iCron_Resume()
    End Sub
    Protected Overridable Sub iCron_Command(Parms As String)
    End Sub
    Protected Overridable Sub iCron_Open(OpenParms As String)
    End Sub
    Protected Overridable Sub iCron_Close()
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Per rilevare chiamate ridondanti

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If


            disposedValue = True
        End If
    End Sub



    Public Sub Dispose() Implements IDisposable.Dispose

        Dispose(True)

        GC.SuppressFinalize(Me)
    End Sub

#End Region
End Class
