''' <summary>
''' Decodes lines from a REI2 serial source into timing messages. The constructor prepares the
''' request string kept in ReqStartCronString. ProcessBuffer passes each received line to
''' REI2.getProtocolHandler, which picks a message class from the first character, and then maps
''' dynamic responses by their information kind. Any exception while parsing or converting is turned
''' into an "other" message, so a bad line does not leave ProcessBuffer as an exception.
''' </summary>
Public Class Cron_Source_REI2 : Inherits Cron_Source_ComPort232

    Public Sub New(CronData_Receive As Cron_Data.CronDataReady, Cron_Parameter As String)
        MyBase.New(CronData_Receive, Cron_Parameter)

        Cron_Source_Type = "REI2"
        ' The request begins with Chr(19), the value of Rei2MsgTypeENUM.Req_Dinamica.
        ReqStartCronString = EncodeCronDinamico()

    End Sub

    Private Function EncodeCronStatus() As String
        Dim s As String = ""

        Return s
    End Function
    Private Function EncodeCronDinamico() As String
        Dim s As String = Chr(19) & "R SA600000000006000025500000000000000000001S" & vbCrLf
        Return s
    End Function
    Private Function EncodeCronReset() As String
        Dim s As String = ""

        Return s
    End Function
    Protected Overrides Function ProcessBuffer(bffmsg As String) As Cron_Message

        Dim cr As New Cron_Message
        Try

            Dim r2 As REI2Message = REI2.getProtocolHandler(bffmsg)

            Select Case r2.ProtocolId_MsgType
                Case REI2.Rei2MsgTypeENUM.Rsp_Dinamica
                    Dim rdin As REI2Rsp_Dinamica = CType(r2, REI2Rsp_Dinamica)
                    Select Case rdin.TipoInformazione
                        ' Net and running gaps differ only in the message type: net gaps become
                        ' init and running gaps become Distacco.
                        Case REI2.REI2TipoInfoENUM.DistaccoNetto_Negativo, REI2.REI2TipoInfoENUM.DistaccoNetto_Positivo
                            cr = New Cron_Message_Cronometro(DirectCast(r2, REI2Rsp_Dinamica).Tempo, Cron_Message_Types_ENUM.init)
                        Case REI2.REI2TipoInfoENUM.DistaccoaCorrere_Negativo, REI2.REI2TipoInfoENUM.DistaccoaCorrere_Positivo

                            cr = New Cron_Message_Cronometro(DirectCast(r2, REI2Rsp_Dinamica).Tempo, Cron_Message_Types_ENUM.Distacco)
                        ' Penalties carry no time here and are reported as other.
                        Case REI2.REI2TipoInfoENUM.PenalitàaCorrere, REI2.REI2TipoInfoENUM.Penalità_Totale

                            cr = New Cron_Message(Cron_Message_Types_ENUM.other)
                        ' Running times use the single-argument Cron_Message_Cronometro
                        ' constructor, passing only the time.
                        Case REI2.REI2TipoInfoENUM.TempoaCorrere_Lap, REI2.REI2TipoInfoENUM.TempoaCorrere_UscitaDinamica, REI2.REI2TipoInfoENUM.TempoaCorrere_Gundersen, REI2.REI2TipoInfoENUM.TempoaCorrereManche_Split, REI2.REI2TipoInfoENUM.TempoaCorrereTotale_Split
                            cr = New Cron_Message_Cronometro(DirectCast(r2, REI2Rsp_Dinamica).Tempo)
                        Case REI2.REI2TipoInfoENUM.TempoNetto_UscitaDinamica, REI2.REI2TipoInfoENUM.TempoNetto_Gundersen, REI2.REI2TipoInfoENUM.TempoNettoTotale_Split
                            ' The lap comes from the three-character Giro field. If it is not
                            ' numeric, Int32.Parse throws and the Catch turns the line into other.
                            cr = New Cron_Message_Cronometro(DirectCast(r2, REI2Rsp_Dinamica).Tempo, Cron_Message_Types_ENUM.Run_LapTime, Int32.Parse(DirectCast(r2, REI2Rsp_Dinamica).Giro))
                        Case REI2.REI2TipoInfoENUM.TempoNetto_Lap, REI2.REI2TipoInfoENUM.TempoNettoManche_Split
                            Dim r As REI2Rsp_Dinamica = DirectCast(r2, REI2Rsp_Dinamica)
                            'Split is a difference from best performance.. there is not a running lapTime
                            cr = New Cron_Message_Cronometro(r.Tempo, Cron_Message_Types_ENUM.Run_LapTime, 0)
                        Case Else
                            cr = New Cron_Message(Cron_Message_Types_ENUM.other)
                    End Select
                ' Static responses are reported as other, while extended messages build their own
                ' result through getCronMessage.
                Case REI2.Rei2MsgTypeENUM.Rsp_Statica
                    Dim i As Integer = 0
                    cr = New Cron_Message(Cron_Message_Types_ENUM.other)
                Case REI2.Rei2MsgTypeENUM.REI2Esteso
                    Dim i As Integer = 0
                    cr = r2.getCronMessage
                ' Error, status and unknown messages keep the plain Cron_Message created at the
                ' top.
                Case Else
                    Dim i As Integer = 0
            End Select
        Catch ex As Exception
            cr = New Cron_Message(Cron_Message_Types_ENUM.other)
        End Try

        Return cr

    End Function
    Protected Overrides Sub iCron_Start()
        MyBase.iCron_Start()

    End Sub
End Class
