''' <summary>
''' Carries one timing event for display: its kind plus ready-made strings for elapsed time, split,
''' lap difference, speed, lap number and pass distance. The single-argument constructor builds a
''' TempoaCorrere event that holds only the time and leaves every other string Nothing. The full
''' constructor copies each argument into its matching field.
''' </summary>
Public Class Cron_InfoData

    Public Enum eventTypeEnum
        TempoaCorrere
        Passaggio
        Giro
        GiroDiff
        Finale
        Run_Giro
        Distacco
        Start
        ''' <summary>
        ''' Control events start at 100, apart from the timing kinds numbered 0 to 7. The alias
        ''' names below reuse these values, so distinct names compare equal, and converting a value
        ''' back to its name may give any of them.
        ''' </summary>
        Init = 100
        Hide = 101
        ' The names that Crono sends and that TelneRex reacts to, joined by meaning.
        Cronometro = Init
        Alfotocellula = Passaggio
        SeriesLap = Giro
        Lap = GiroDiff
        Running = Start
        Cron_Finished = Finale
        reset_event = Init
        rst_cron_event = Init
        start_event = Start
        passaggio_Event = Passaggio
        giro_Event = Giro
        lapTime_running_event = GiroDiff
        stp_event = Finale
        HideCron_event = Hide
        ''' <summary>
        ''' question_mark and save_File take their own values, 102 and 103, so they match no other
        ''' name.
        ''' </summary>
        question_mark = 102
        save_File = 103
    End Enum


    Public EventType As eventTypeEnum
    Public Cronometro As String
    Public Parziale As String
    Public differenzaGiro As String
    Public Velocita As String 'as string to avoid multiple tests nothing and so -- in output
    Public numero_giro As String
    Public Passaggio_Distanza As String

    Public Sub New(ByVal tempoaCorrere As String)
        EventType = eventTypeEnum.TempoaCorrere
        Cronometro = tempoaCorrere
    End Sub

    Public Sub New(
             ByVal p_e As eventTypeEnum,
             ByVal p_cronometro As String,
             ByVal p_parziale As String,
             ByVal p_differenzagiro As String,
             ByVal p_velocita As String,
             ByVal p_Numero_Giro As String,
             ByVal p_passaggio_distanza As String)

        EventType = p_e
        Cronometro = p_cronometro
        Parziale = p_parziale
        differenzaGiro = p_differenzagiro
        Velocita = p_velocita
        numero_giro = p_Numero_Giro
        Passaggio_Distanza = p_passaggio_distanza


    End Sub

End Class
