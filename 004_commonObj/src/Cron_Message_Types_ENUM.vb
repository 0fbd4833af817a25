''' <summary>
''' Message kinds with explicit codes; the numbers do not follow declaration order.
''' </summary>
Public Enum Cron_Message_Types_ENUM
    StartEvent = 10
    LapTime = 1
    AuxTime = 2
    Time = 3
    Distacco = 4
    Run_LapTime = 7
    StopEvent = 8
    other = 9
End Enum
