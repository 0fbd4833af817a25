''' <summary>
''' Models a competitor and the society it belongs to. The base class wraps a Società built from the
''' society fields and exposes them through delegating properties. The derived class adds per-race
''' data: position in the round, classification type and value, passage, placing, points, title,
''' performance and record. Most race strings are trimmed once on construction, the two
''' classification values stay settable, and a public withdrawal flag drives a display string.
''' </summary>
Public Class Partecipante
    Private _Descrizione As String
    Private _Soc As Società
    Public ReadOnly Property Soc As Società
        Get
            Return _Soc
        End Get
    End Property
    Public ReadOnly Property Descrizione As String
        Get
            Return (_Descrizione)
        End Get
    End Property
    ''' <summary>
    ''' Each society property reads from the wrapped Società, so the society values are stored in
    ''' one place.
    ''' </summary>
    Public ReadOnly Property SocDescrizioneAbbreviata As String
        Get
            Return (_Soc.SocDescrizioneAbbreviata)
        End Get
    End Property
    Public ReadOnly Property SocCodRegione As String
        Get
            Return (_Soc.SocCodRegione)
        End Get
    End Property
    Public ReadOnly Property SocCodProvincia As String
        Get
            Return (_Soc.SocCodProvincia)
        End Get
    End Property
    Public ReadOnly Property SocDescrizione As String
        Get
            Return (_Soc.SocDescrizione)
        End Get
    End Property
    Public ReadOnly Property Squadra As String
        Get
            Return (_Soc.Squadra)
        End Get
    End Property
    Public Sub New(ByVal pDescrizione As String, ByVal pSquadra As String, ByVal pSocDescrizione As String, ByVal pSocDescrizioneAbbreviata As String, ByVal pSocCodRegione As String, ByVal pSocCodProvincia As String)
        ' The society is built here and never replaced, so every Soc property reads this one
        ' object.
        _Soc = New Società(pSquadra, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia)
        _Descrizione = pDescrizione
    End Sub
End Class

Public Class Partecipante_gara
    Inherits Partecipante
    Private _IdentificativoGara As String
    Private _PosizioneTurno As String
    Private _BatteriaGruppo As String
    Private _TipoCl As String
    Private _Classifica As String
    Private _Passaggio As String
    Private _Piazzamento As String
    Private _Puntitot As String
    Private _Titolo As String
    Private _Prestazione As cPrestazione
    Private _ClassificaF As String
    ''' <summary>
    ''' _Risultato and is_RitiratoDNS are public fields that any caller can write after
    ''' construction; in this class only the DNS property reads is_RitiratoDNS.
    ''' </summary>
    Public _Risultato As String
    Public is_RitiratoDNS As Boolean
    Private _record As String

    Public ReadOnly Property identificativoGara() As String
        Get
            Return _IdentificativoGara
        End Get
    End Property
    Public ReadOnly Property PosizioneTurno() As String
        Get
            Return _PosizioneTurno
        End Get
    End Property
    
    Public ReadOnly Property TipoCL() As String
        Get
            Return _TipoCl
        End Get
    End Property
    ''' <summary>
    ''' Classifica and Classificaf can be overwritten after construction, unlike the other race
    ''' values; values set this way are not trimmed.
    ''' </summary>
    Public Property Classifica() As String
        Get
            Return _Classifica
        End Get
        Set(value As String)
            _Classifica = value
        End Set
    End Property
    Public ReadOnly Property Passaggio() As String
        Get
            Return _Passaggio
        End Get
    End Property
    Public ReadOnly Property Piazzamento() As String
        Get
            Return _Piazzamento
        End Get
    End Property
    Public ReadOnly Property PuntiTot() As String
        Get
            Return _Puntitot
        End Get
    End Property
    Public ReadOnly Property Titolo() As String
        Get
            Return _Titolo
        End Get
    End Property
    Public Property Classificaf() As String
        Get
            Return _ClassificaF
        End Get
        Set(value As String)
            _ClassificaF = value
        End Set
    End Property
    Public ReadOnly Property Prestazione() As cPrestazione
        Get
            Return _Prestazione
        End Get
    End Property
    Public ReadOnly Property record() As String
        Get
            Return _record
        End Get
    End Property
    ''' <summary>
    ''' Gives "DNS" when the withdrawal flag is set and an empty string otherwise, so the value can
    ''' be shown as it is.
    ''' </summary>
    Public ReadOnly Property DNS As String
        Get
            If is_RitiratoDNS Then
                Return ("DNS")
            Else : Return ("")
            End If

        End Get
    End Property
    ''' <summary>
    ''' PosizioneTurno, TipoCL, Classifica, Passaggio, PuntiTot and Titolo are trimmed, so none of
    ''' them may be Nothing or Trim throws. Piazzamento, ClassificaF, the record and the race id are
    ''' kept as given. The squad is the fourth argument here but the second in the base constructor.
    ''' </summary>
    Public Sub New(ByVal pDescrizione As String,
                   ByVal pPosizioneTurno As String,
                   ByVal pIdentificativoGara As String,
                   ByVal pSquadra As String,
                   ByVal pTipoCL As String,
                   ByVal pClassifica As String,
                   ByVal pPassaggio As String,
                   ByVal pPiazzamento As String,
                   ByVal pPuntiTot As String,
                   ByVal pTitolo As String,
                   ByVal pPrestazione As cPrestazione,
                   ByVal pSocDescrizione As String,
                   ByVal pSocDescrizioneAbbreviata As String,
                   ByVal pSocCodRegione As String,
                   ByVal pSocCodProvincia As String,
                   ByVal pClassificaf As String,
                   ByVal precord As String
               )
        MyBase.new(pDescrizione, pSquadra, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia)
        _record = precord
        _IdentificativoGara = pIdentificativoGara
        _PosizioneTurno = pPosizioneTurno.Trim
        _TipoCl = pTipoCL.Trim
        _Classifica = pClassifica.Trim
        _Passaggio = pPassaggio.Trim
        _Piazzamento = pPiazzamento
        _Puntitot = pPuntiTot.Trim
        _Titolo = pTitolo.Trim
        _Prestazione = pPrestazione
        _ClassificaF = pClassificaf
        ' Every participant starts as not withdrawn; only a later write to the public field
        ' changes this.
        is_RitiratoDNS = False

    End Sub


End Class

Public Class PresentazioneAtleti
End Class
