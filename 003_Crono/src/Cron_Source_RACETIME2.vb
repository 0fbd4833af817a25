''' <summary>
''' Turns a text line from a RACETIME2 serial source into a timing message. ProcessBuffer accepts
''' only 23-character lines and hands them to racetimebuffer, which cuts them into fixed fields. It
''' then maps the decoded information kind to a Cron_Message_Cronometro, and anything else comes
''' back as a plain Cron_Message. racetimebuffer does all its slicing in its constructor but decodes
''' the kind and the time only in its properties, so a malformed time fails only when Tempo is read.
''' </summary>
Public Class Cron_Source_RACETIME2 : Inherits Cron_Source_ComPort232

    Public Sub New(CronData_Receive As Cron_Data.CronDataReady, Cron_Parameter As String)
        MyBase.New(CronData_Receive, Cron_Parameter)

        Cron_Source_Type = "RACETIME2"

    End Sub


    Protected Overrides Function ProcessBuffer(bffmsg As String) As Cron_Message


        Dim cr As New Cron_Message
        ' Only 23-character lines are parsed. Any other length, and any kind with no case below,
        ' returns the plain Cron_Message created above.
        If bffmsg.Length = 23 Then
            'tutti i messaggi di racetime hanno un solo tipo di carriage return.. Momentaneamente gestiamo solo quelli
            Dim rtb As New racetimebuffer(bffmsg)
            Select Case rtb.TipoInformazione

                Case racetimebuffer.TipoInformazioneEnum.Tempo_Giro
                    cr = New Cron_Message_Cronometro(rtb.Tempo, Cron_Message_Types_ENUM.LapTime, 0)

                Case racetimebuffer.TipoInformazioneEnum.Tempo_Start
                    cr = New Cron_Message_Cronometro(rtb.Tempo, Cron_Message_Types_ENUM.StartEvent)
                Case racetimebuffer.TipoInformazioneEnum.Tempo_Stop
                    cr = New Cron_Message_Cronometro(rtb.Tempo, Cron_Message_Types_ENUM.StopEvent)
                ' The lap field must hold digits here, since Int32.Parse throws otherwise and the
                ' exception leaves ProcessBuffer.
                Case racetimebuffer.TipoInformazioneEnum.Tempo_a_Correre
                    ' A running time carries the lap number it was taken at.
                    cr = New Cron_Message_Cronometro(rtb.Tempo, Cron_Message_Types_ENUM.LapTime, Int32.Parse(rtb.NumeroGiro))

                Case racetimebuffer.TipoInformazioneEnum.Tempo_Netto
                    cr = New Cron_Message_Cronometro(rtb.Tempo, Cron_Message_Types_ENUM.Time)

                Case Else

            End Select


        End If

        Return cr

    End Function
End Class


Public Class racetimebuffer
    Public Enum TipoInformazioneEnum
        Tempo_Start
        Tempo_Stop
        Tempo_Giro
        Tempo_a_Correre
        Tempo_Netto
        Cronologico
        Annullamento
        Sostituzione
        Skipped
        CorrezioneManuale
        NonPartito
        NonArrivato
        Unsupported
    End Enum
    Private _nPartenza As String
    Private _TipoInformazione As String
    Private _NumeroGiro As String
    Private _tempo As String
    Public ReadOnly Property NumeroGiro As String
        Get
            Return _NumeroGiro
        End Get
    End Property
    Public ReadOnly Property TipoInformazione As TipoInformazioneEnum
        Get
            ' The kind comes from the single character at offset 3. A dot means a timed event
            ' whose lap field picks start (000), stop (999) or a running time. A space means a net
            ' time, and anything else is Unsupported.
            Select Case _TipoInformazione
                Case "."
                    Select Case _NumeroGiro
                        Case "000"
                            Return TipoInformazioneEnum.Tempo_Start
                        Case "999"
                            Return TipoInformazioneEnum.Tempo_Stop
                        Case Else
                            Return TipoInformazioneEnum.Tempo_a_Correre
                    End Select
                Case " "
                    Return TipoInformazioneEnum.Tempo_Netto
                Case Else
                    Return TipoInformazioneEnum.Unsupported
            End Select

        End Get
    End Property

    Public ReadOnly Property Tempo As TimeSpan
        Get
            ' Reads hours, minutes, seconds and milliseconds from offsets 0, 3, 6 and 9 of the
            ' time field, skipping the characters between. Blanks are trimmed, whole fields are
            ' padded on the left and the fraction on the right. So an hour field of " 7" reads as
            ' 7, and a fraction of "5  " becomes "500", that is 500 ms.
            Dim t As New TimeSpan(0, Int32.Parse(_tempo.Substring(0, 2).Trim.PadLeft(2, "0")), Int32.Parse(_tempo.Substring(3, 2).Trim.PadLeft(2, "0")), Int32.Parse(_tempo.Substring(6, 2).Trim.PadLeft(2, "0")), Int32.Parse(_tempo.Substring(9, 3).Trim.PadRight(3, "0")))
            Return t
        End Get
    End Property

    ''' <summary>
    ''' Needs at least 20 characters, and the character at offset 4 is not stored. Fields stay raw
    ''' strings until the properties interpret them.
    ''' </summary>
    Public Sub New(raceTimeBuffer As String)
        _nPartenza = raceTimeBuffer.Substring(0, 3)
        _TipoInformazione = raceTimeBuffer.Substring(3, 1)
        _NumeroGiro = raceTimeBuffer.Substring(5, 3)
        _tempo = raceTimeBuffer.Substring(8, 12)
    End Sub
End Class
