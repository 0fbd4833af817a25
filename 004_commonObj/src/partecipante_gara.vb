''' <summary>
''' Represents one entrant in a specific event and adds per-event data to the base Partecipante: bib
''' identifier, position in the round, placing fields, the performance object, record marks and a
''' DNS flag. Most text is trimmed on entry and exposed read-only. Classifica, Classificaf and
''' Piazzamento turn the codes "0" and "99999" into empty text for display. The constructor sets
''' is_RitiratoDNS from the raw placing, and SingoloEvento can set it later when the database lists
''' the entrant. Staffetta reuses all of this for relay teams and leaves out the reaction time.
''' </summary>
Public Class Partecipante_gara
    Inherits Partecipante
    Private _IdentificativoGara As String
    Private _PosizioneTurno As String
    Private _BatteriaGruppo As String
    Private _TipoCl As String
    ''' <summary>
    ''' Public field next to its property; reading it directly returns "0" and "99999" as stored
    ''' instead of as blank text.
    ''' </summary>
    Public _Classifica As String
    Private _Passaggio As String
    Private _Piazzamento As String
    Private _Puntitot As String
    Private _Titolo As String
    Private _Prestazione As cPrestazione
    Public _ClassificaF As String
    Public _Risultato As String

    ''' <summary>
    ''' Public so that SingoloEvento can flag withdrawals after a refresh; the DNS property turns it
    ''' into display text.
    ''' </summary>
    Public is_RitiratoDNS As Boolean
    Private _record As String

    Private _SeasonBest As String
    Private _PersonalBest As String
    Private _React_Time As String

    Public ReadOnly Property React_Time As String
        Get
            Return _React_Time
        End Get
    End Property


    Public ReadOnly Property SeasonBest As String
        Get
            Return _SeasonBest
        End Get
    End Property
    Public ReadOnly Property PersonalBest As String
        Get
            Return _PersonalBest
        End Get
    End Property
    Public ReadOnly Property identificativoGara As String
        Get
            Return _IdentificativoGara
        End Get
    End Property

    Public ReadOnly Property PosizioneTurno As String
        Get
            Return _PosizioneTurno
        End Get
    End Property
    Public ReadOnly Property TipoCL As String
        Get
            Return _TipoCl
        End Get
    End Property
    Public Property Classifica As String
        Get

            ' Compares the stored, trimmed value: "99999" or "0" shows as empty, and any other
            ' value shows as stored.
            If _Classifica = "99999" Or _Classifica = "0" Then
                Return ""
            Else
                Return _Classifica
            End If
        End Get
        Set(value As String)
            _Classifica = value
        End Set
    End Property
    Public ReadOnly Property Passaggio As String
        Get

            Return _Passaggio
        End Get

    End Property
    Public ReadOnly Property Piazzamento As String
        Get
            ' Piazzamento is stored untrimmed, so only the exact strings "0" and "99999" are
            ' blanked; " 0" is returned unchanged.
            If _Piazzamento = "0" Or _Piazzamento = "99999" Then
                Return ""
            Else
                Return _Piazzamento
            End If
        End Get
    End Property

    Public ReadOnly Property PuntiTot As String
        Get
            Return _Puntitot
        End Get
    End Property
    Public ReadOnly Property Titolo As String
        Get
            Return _Titolo
        End Get
    End Property
    Public Property Classificaf As String
        Get
            ' Same blanking as Classifica, applied to the untrimmed value given to the constructor
            ' or setter.
            If _ClassificaF = "99999" Or _ClassificaF = "0" Then
                Return ""
            Else
                Return _ClassificaF
            End If

        End Get
        Set(value As String)
            _ClassificaF = value
        End Set
    End Property
    Public ReadOnly Property Prestazione As cPrestazione
        Get
            Return _Prestazione
        End Get
    End Property
    Public ReadOnly Property record As String
        Get
            Return _record
        End Get
    End Property

    Public ReadOnly Property DNS As String
        Get
            If is_RitiratoDNS = True Then
                Return "DNS"
            Else
                Return ""
            End If

        End Get
    End Property
    Public Sub New(ByVal pDescrizione As String, ByVal pPosizioneTurno As String, ByVal pIdentificativoGara As String, ByVal pSquadra As String, ByVal pTipoCL As String, ByVal pClassifica As String, ByVal pPassaggio As String, ByVal pPiazzamento As String, ByVal pPuntiTot As String, ByVal pTitolo As String, ByVal pPrestazione As cPrestazione, ByVal pSocDescrizione As String, ByVal pSocDescrizioneAbbreviata As String, ByVal pSocCodRegione As String, ByVal pSocCodProvincia As String, ByVal pClassificaf As String, ByVal precord As String, ByVal p_SeasonBest As String, ByVal p_PersonaBest As String, ByVal p_ReactionTime As String)
        MyBase.New(pDescrizione, pSquadra, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia)
        _record = precord
        _IdentificativoGara = pIdentificativoGara
        ' These arguments are trimmed and so must not be Nothing; the identifier, Piazzamento,
        ' ClassificaF, record and best marks are kept as given.
        _PosizioneTurno = pPosizioneTurno.Trim
        _TipoCl = pTipoCL.Trim
        _Classifica = pClassifica.Trim
        _Passaggio = pPassaggio.Trim
        _Piazzamento = pPiazzamento
        _Puntitot = pPuntiTot.Trim
        _Titolo = pTitolo.Trim
        _Prestazione = pPrestazione
        _ClassificaF = pClassificaf
        ' Tests the argument before trimming. "99999" sets the DNS flag and Classifica then reads
        ' as empty. " 99999" is stored trimmed, so Classifica is still empty, but the flag stays
        ' False.
        If pClassifica = "99999" Then
            is_RitiratoDNS = True
        Else
            is_RitiratoDNS = False
        End If
        _SeasonBest = p_SeasonBest
        _PersonalBest = p_PersonaBest
        _React_Time = p_ReactionTime
    End Sub

End Class

Public Class Staffetta

    Inherits Partecipante_gara
    ''' <summary>
    ''' Passes an empty reaction time, so React_Time reads as empty for relays.
    ''' </summary>
    Public Sub New(ByVal pDescrizione As String, ByVal pPosizioneTurno As String, ByVal pIdentificativoGara As String, ByVal pSquadra As String, ByVal pTipoCL As String, ByVal pClassifica As String, ByVal pPassaggio As String, ByVal pPiazzamento As String, ByVal pPuntiTot As String, ByVal pTitolo As String, ByVal pPrestazione As cPrestazione, ByVal pSocDescrizione As String, ByVal pSocDescrizioneAbbreviata As String, ByVal pSocCodRegione As String, ByVal pSocCodProvincia As String, ByVal pClassificaf As String, ByVal pRecord As String, ByVal p_SeasonBest As String, ByVal p_PersonalBest As String)
        MyBase.New(pDescrizione, pPosizioneTurno, pIdentificativoGara, pSquadra, pTipoCL, pClassifica, pPassaggio, pPiazzamento, pPuntiTot, pTitolo, pPrestazione, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia, pClassificaf, pRecord, p_SeasonBest, p_PersonalBest, "")
    End Sub
End Class
