''' <summary>
''' Gathers the REI2 code tables and a single entry point for decoding. getProtocolHandler forwards
''' a raw line to REI2Message.GetREI2MessageHandler, which compares the code of its first character
''' with Rei2MsgTypeENUM. Dynamic responses then read their kind from one character, compared with
''' REI2TipoInfoENUM.
''' </summary>
Public Class REI2



    Public Shared Function getProtocolHandler(rawBff As String) As REI2Message

        Return REI2Message.GetREI2MessageHandler(rawBff)

    End Function

#Region "Enumeratori"

    ''' <summary>
    ''' Canale logico che rappresenta la porta o l’ingresso fisico che hanno originato il segnale
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum CanaleAggregatoENUM
        TimeStart = 0
        TimeLap
        TimePass
        Timestop
        ''' <summary>
        ''' Time_Unsupported sits at 99, apart from the sequential values 0 to 3.
        ''' </summary>
        Time_Unsupported = 99
    End Enum
    ''' <summary>
    ''' Canale logico identifica la temporizzazione di riferimento
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum CanaleFisico
        ' LINEE (Radio – encoders)
        LineaStart = 0
        ''' <summary>
        ''' Each group follows one layout from its base: start at +0, laps from +1, stop at +15 and,
        ''' where present, aux at +16. For lines that gives 0, 1, 15, 16, and for keys 100, 101,
        ''' 115, 116.
        ''' </summary>
        LineaLap = 1
        LineaStop = 15
        LineaAux = 16
        ' TASTI  
        Tastostart = 100
        TastoLap = 101
        TastoStop = 115
        TastoAux = 116
        ' AUTO
        AutoStart = 200
        ' MANUALE
        StartManuale = 300
        LapManuale = 301
        StopManuale = 315
        ' RADIO
        Radio_Start = 500
        Radio_Lap1 = 501
        Radio_Lap2 = 502
        Radio_Lap3 = 503
        Radio_Lap4 = 504
        Radio_Lap5 = 505
        Radio_Lap6 = 506
        Radio_Lap7 = 507
        Radio_Lap8 = 508
        Radio_Lap9 = 509
        Radio_LapA = 510
        Radio_LapB = 511
        Radio_LapC = 512
        Radio_LapD = 513
        Radio_LapE = 514
        ''' <summary>
        ''' Radio_Stop closes the first radio block at 515. The two extensions below continue in
        ''' blocks of 16, 516 to 531 and 532 to 547, each with start, laps 1 to E and stop.
        ''' </summary>
        Radio_Stop = 515
        ' ENCODER
        Enc_Start = 600
        Enc_Lap1 = 601
        Enc_Lap2 = 602
        Enc_Lap3 = 603
        Enc_Lap4 = 604
        Enc_Lap5 = 605
        Enc_Lap6 = 606
        Enc_Lap7 = 607
        Enc_Lap8 = 608
        Enc_Lap9 = 609
        Enc_LapA = 610
        Enc_LapB = 611
        Enc_LapC = 612
        Enc_LapD = 613
        Enc_LapE = 614
        Enc_Stop = 615

        ' AMPLIAMENTO RADIO AUTO

        ARadio_Start = 516
        ARadio_Lap1 = 517
        ARadio_Lap2 = 518
        ARadio_Lap3 = 519
        ARadio_Lap4 = 520
        ARadio_Lap5 = 521
        ARadio_Lap6 = 522
        ARadio_Lap7 = 523
        ARadio_Lap8 = 524
        ARadio_Lap9 = 525
        ARadio_LapA = 526
        ARadio_LapB = 527
        ARadio_LapC = 528
        ARadio_LapD = 529
        ARadio_LapE = 530
        ARadio_Stop = 531
        ' AMPLIAMENTO RADIO AUTO
        BRadio_Start = 532
        BRadio_Lap1 = 533
        BRadio_Lap2 = 534
        BRadio_Lap3 = 535
        BRadio_Lap4 = 536
        BRadio_Lap5 = 537
        BRadio_Lap6 = 538
        BRadio_Lap7 = 539
        BRadio_Lap8 = 540
        BRadio_Lap9 = 541
        BRadio_LapA = 542
        BRadio_LapB = 543
        BRadio_LapC = 544
        BRadio_LapD = 545
        BRadio_LapE = 546
        BRadio_Stop = 547

        'PC

        PC = 900


    End Enum

    ''' <summary>
    ''' Indica la tipologia del dato restituito <br/>
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum REI2TipoInfoENUM
        ' TIPOLOGIA INFORMAZIONE RAPIDA DINAMICA

        Info_Unsupported = 0

        ''' <summary>
        ''' Compared with Asc of the kind character in a dynamic response. Each net code equals its
        ''' running code plus 32, for example TempoaCorrere_Lap 67 and TempoNetto_Lap 99. A
        ''' character with no entry still converts, since CType does not check enum values, and
        ''' lands in the Case Else of Cron_Source_REI2.ProcessBuffer.
        ''' </summary>
        TempoaCorrereManche_Split = 65
        TempoaCorrereTotale_Split = 66

        TempoaCorrere_Lap = 67
        TempoaCorrere_UscitaDinamica = 68
        PenalitàaCorrere = 80
        TempoaCorrere_Gundersen = 69

        DistaccoaCorrere_Positivo = 84
        DistaccoaCorrere_Negativo = 83

        TempoNettoManche_Split = 97
        TempoNettoTotale_Split = 98

        TempoNetto_Lap = 99
        TempoNetto_UscitaDinamica = 100
        Penalità_Totale = 112
        TempoNetto_Gundersen = 101

        DistaccoNetto_Positivo = 116
        DistaccoNetto_Negativo = 115
    End Enum

    ''' <summary>
    ''' Indica Il tipo di messaggio
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum Rei2MsgTypeENUM
        ''' <summary>
        ''' Compared with the code of a message's first character. Req_Status and Rsp_Errore share
        ''' 23, so GetREI2MessageHandler, which tests Rsp_Errore, reads a first code of 23 as an
        ''' error response.
        ''' </summary>
        REI2Esteso = 16
        Req_Dinamica = 19
        Rsp_Dinamica = 20
        Req_Statica = 17
        Rsp_Statica = 18
        Req_Status = 23
        Rsp_Status = 24
        Req_Break = 21
        Rsp_Errore = 23

    End Enum

    Public Enum TipoInfo_estesoENUM
        ''' <summary>
        ''' Values are written in hexadecimal, and unlike Rei2MsgTypeENUM no two share a code.
        ''' </summary>
        Tempo = &H30
        Tempo_Netto_manche = &H31
        Tempo_netto_Totale = &H32
        Tempo_Giro = &H33
        Velocità = &H34
        Tempo_Velocità = &H35
        Temperatura_Aria = &H36
        Temperatura_neve = &H37
        Umidità = &H38
        Velocità_Media = &H39
        Velocità_Media_Start_stop = &H54
        Non_arrivato = &H41
        Squalificato = &H51
        nonPartito = &H50
        Annullato = &H61
        Skipped = &H53
        Skipped_assigned = &H73
        Cron_mod = &H4B
        Tempo_Gundersen = &H67
        Cron_Sost = &H63
        Vel_vento = &H57
        Dir_vento = &H77
        Liminosità = &H58
        Tempo_Netto_Giro = &H5A

    End Enum


#End Region
End Class
