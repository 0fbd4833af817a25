''' <summary>
''' Extends Gara with a list of progressions. PreProcess loads that list from the database, and
''' GetProgressione filters it by group and by an event's phase. The constructor passes every
''' argument to the base Gara constructor and adds nothing.
''' </summary>
Public Class GaraAlto
    Inherits Gara

    Private _Progressioni As New List(Of Progressione)
    Public ReadOnly Property Progressioni As List(Of Progressione)
        Get
            Return _Progressioni
        End Get
    End Property
    ''' <summary>
    ''' Returns a new list of progressions whose trimmed Gruppo equals Gruppo and whose Turno
    ''' matches the event's phase, or an empty list. The Gruppo argument is not trimmed, so " A"
    ''' never matches. With Access, TipoFaseE is compared with the trimmed Turno. Other databases
    ''' compare TipoFase with Turno untrimmed.
    ''' </summary>
    Public Function GetProgressione(ByVal singEvento As SingoloEvento, ByVal Gruppo As String) As List(Of Progressione)
        Dim retProgressioni As New List(Of Progressione)

        For Each prog In Progressioni
            If Gruppo = prog.Gruppo.Trim Then
                If _Manifestazione.DB.dbTypeE = PRM_DatabaseSettings.DatabaseTypeENUM.Access Then
                    If singEvento.TipoFaseE = prog.Turno.Trim Then
                        retProgressioni.Add(prog)
                    End If
                Else
                    If singEvento.TipoFase = prog.Turno Then
                        retProgressioni.Add(prog)
                    End If
                End If
            End If
        Next

        Return retProgressioni
    End Function
    Protected Overrides Sub PreProcess()
        ' Assigns a new list instead of filling the old one, so a list taken earlier from
        ' Progressioni keeps its previous entries.
        _Progressioni = _Manifestazione.DB.Get_Lista_Progressioni_Alto(Me)
    End Sub

    Public Sub New(pManifestazione As commonObj.Manifestazione, ByVal pCodice As String, ByVal pIntestazione As String, ByVal pIntBreve As String, ByVal pCodiceFed As String, ByVal pCorsePass As String, ByVal pvento As String, ByVal pcategorie As String, ByVal pTipologiaGaraComponente As Integer, ByVal pg As Parametri_Gara)
        MyBase.New(pManifestazione, pCodice, pIntestazione, pIntBreve, pCodiceFed, pCorsePass, pvento, pcategorie, pTipologiaGaraComponente, pg)
    End Sub
End Class
