''' <summary>
''' Contract for a timing source, with start, stop, pause, resume and reset commands, plus the
''' CronDataTypes codes that name kinds of timing data. A source reports each reading through the
''' CronDataReady delegate, which receives one Cron_Message.
''' </summary>
Public Interface Cron_Data
    Enum CronDataTypes
        Nodata = 0 'nessun tempo / reset condizioni
        Cron = 1 'tempo
        Giro = 2
        ResultsDataBuff = 3
        Distacco = 4
        TempoNetto_Manche = 40
        TempoNetto_Totale = 41
        TempoNetto_UscitaDinamica = 42
        TempoNetto_Lap = 43
        TempoNetto_Gundersen = 44

        Penalità_aCorrere = 50
        PenalitàTotale = 51

        TempoaCorrere_Manche = 20
        TempoaCorrere_Totale = 21
        TempoaCorrere_Lap = 22
        TempoaCorrere_UscitaDinamica = 23
        TempoaCorrere_Gundersen = 24

        Distacco_netto_Positivo = 30
        Distacco_Netto_Negativo = 31
        DistaccoaCorrere_Positivo = 32
        DistaccoaCorrere_Negativo = 33

        Other_Unsupported = 99

    End Enum

    ''' <summary>
    ''' Cron_Source stores a callback of this type and subclasses invoke it once per reading.
    ''' </summary>
    Delegate Sub CronDataReady(ByVal CronDataBff As Cron_Message)

    Sub Cronstart()
    Sub CronStop()
    Sub CronPause()
    Sub CronResume()
    Sub CronReset()

End Interface
