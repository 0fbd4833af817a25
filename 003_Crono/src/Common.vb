''' <summary>
''' Defines the message kinds that Cron_Message_Cronometro carries, a choice of information to show,
''' and a callback that receives one data string.
''' </summary>
Public Enum Cron_Message_Types_ENUM
    StartEvent = 10
    LapTime = 1
    AuxTime = 2
    Time = 3
    Distacco = 4
    Run_LapTime = 7
    init = 23
    StopEvent = 8
    other = 9
    c_SingleStart_Laptime = 5
    c_Time_Continuous = 6
End Enum

Public Enum InfoToShowEnum
    NoDisplay = 0
    Giro = 1
    Passaggio = 2
    Run_Giro = 3
    Finale = 9
End Enum
Public Delegate Sub data_msg232Ready(ByVal data As String)
