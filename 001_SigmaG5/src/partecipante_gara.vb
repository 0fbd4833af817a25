''' <summary>
''' Data holders for competitors and their results. Partecipante pairs a description with a Società
''' built from the club fields passed in, and its Soc* and Squadra properties read straight through
''' to that object. Partecipante_gara adds one competitor's placing data in a competition together
''' with a cPrestazione, whose subclasses carry the detail for each kind of result: attempts and
''' progressions, six trials with wind values, or nothing extra. Progressione is one numbered misura
''' within a turno and gruppo, the form in which GaraAlto loads and filters them.
''' </summary>
Public Class Partecipante
    Private _Descrizione As String
    Private _Soc As Società
    ReadOnly Property Soc() As Società
        Get
            Return _Soc
        End Get
    End Property
    ReadOnly Property Descrizione() As String
        Get
            Return _Descrizione
        End Get
    End Property

    ReadOnly Property SocDescrizioneAbbreviata() As String
        Get
            Return _Soc.SocDescrizioneAbbreviata
        End Get
    End Property
    ReadOnly Property SocCodRegione() As String
        Get
            Return _Soc.SocCodRegione
        End Get
    End Property
    ReadOnly Property SocCodProvincia() As String
        Get
            Return _Soc.SocCodProvincia
        End Get
    End Property

    ReadOnly Property SocDescrizione() As String
        Get
            Return _Soc.SocDescrizione
        End Get
    End Property

    ReadOnly Property Squadra() As String
        Get
            Return _Soc.Squadra
        End Get
    End Property

    Public Sub New(ByVal pDescrizione As String, ByVal pSquadra As String, ByVal pSocDescrizione As String, ByVal pSocDescrizioneAbbreviata As String, ByVal pSocCodRegione As String, ByVal pSocCodProvincia As String)
        ' The Società is created here from the raw strings, so each Partecipante gets its own
        ' instance instead of sharing one per club.
        _Soc = New Società(pSquadra, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia)
        _Descrizione = pDescrizione
    End Sub

End Class
''' <summary>
''' Extends Partecipante with one competitor's entry in a competition. Classifica, Classificaf,
''' _Risultato and is_RitiratoDNS can change after construction; the other fields are fixed.
''' </summary>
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
    Public _Risultato As String
    Public is_RitiratoDNS As Boolean
    Private _record As String
    ReadOnly Property identificativoGara() As String
        Get
            Return _IdentificativoGara
        End Get
    End Property
    ReadOnly Property PosizioneTurno() As String
        Get
            Return _PosizioneTurno
        End Get
    End Property
    ReadOnly Property TipoCL() As String
        Get
            Return _TipoCl
        End Get
    End Property

    Property Classifica() As String
        Get
            Return _Classifica
        End Get
        Set(ByVal value As String)
            _Classifica = value
        End Set
    End Property
    ReadOnly Property Passaggio() As String
        Get
            Return _Passaggio
        End Get

    End Property
    ReadOnly Property Piazzamento() As String
        Get
            Return _Piazzamento
        End Get
    End Property
    ReadOnly Property PuntiTot() As String
        Get
            Return _Puntitot
        End Get
    End Property
    ReadOnly Property Titolo() As String
        Get
            Return _Titolo
        End Get
    End Property


    Property Classificaf() As String
        Get
            Return _ClassificaF
        End Get
        Set(ByVal value As String)
            _ClassificaF = value
        End Set
    End Property
    ReadOnly Property Prestazione() As cPrestazione
        Get
            Return _Prestazione
        End Get
    End Property
    ReadOnly Property record() As String
        Get
            Return _record
        End Get
    End Property
    ''' <summary>
    ''' Text form of is_RitiratoDNS for display, DNS when set and empty otherwise. The constructor
    ''' clears the flag, so callers set it afterwards.
    ''' </summary>
    ReadOnly Property DNS() As String
        Get
            If is_RitiratoDNS Then
                Return "DNS"
            Else
                Return ""
            End If
        End Get
    End Property


    ''' <summary>
    ''' Most string inputs are trimmed, so none of those may be Nothing. pPiazzamento, pClassificaf,
    ''' precord and pDescrizione are stored as given, keeping any padding.
    ''' </summary>
    Sub New(ByVal pDescrizione As String, ByVal pPosizioneTurno As String, ByVal pIdentificativoGara As String, ByVal pSquadra As String, ByVal pTipoCL As String,
            ByVal pClassifica As String, ByVal pPassaggio As String, ByVal pPiazzamento As String, ByVal pPuntiTot As String, ByVal pTitolo As String, ByVal pPrestazione As cPrestazione,
            ByVal pSocDescrizione As String, ByVal pSocDescrizioneAbbreviata As String, ByVal pSocCodRegione As String, ByVal pSocCodProvincia As String, ByVal pClassificaf As String, ByVal precord As String)

        MyBase.New(pDescrizione, pSquadra, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia)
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
        is_RitiratoDNS = False
    End Sub

End Class
Public Class PresentazioneAtleti

End Class
''' <summary>
''' Base result holder. The performance text is trimmed once here, so every subclass exposes it
''' without padding, and pPrestazione must not be Nothing.
''' </summary>
Public Class cPrestazione
    Private _Prestazione As String
    ReadOnly Property prestazione() As String
        Get
            Return _Prestazione
        End Get
    End Property

    Sub New(ByVal pPrestazione As String)
        _Prestazione = pPrestazione.Trim
    End Sub
End Class

''' <summary>
''' Adds nothing to the base; only the type itself sets this kind of result apart.
''' </summary>
Public Class cPrestazioneCorsa
    Inherits cPrestazione

    Sub New(ByVal pprestazione As String)
        MyBase.New(pprestazione)
    End Sub
End Class
Public Class cPrestazioneAlto
    Inherits cPrestazione

    Private _Tentativo As String
    Private _Nulli As String
    Private _Progressioni As String
    Private _ClassificaF As String
    Private _GruppoProgressione As String

    ReadOnly Property GruppoProgressione() As String
        Get
            Return _GruppoProgressione
        End Get
    End Property
    ReadOnly Property Tentativo() As String
        Get
            Return _Tentativo
        End Get
    End Property
    ReadOnly Property nulli() As String
        Get
            Return _Nulli
        End Get
    End Property
    ReadOnly Property Progressioni() As String
        Get
            Return _Progressioni
        End Get
    End Property
    ReadOnly Property ClassificaF() As String
        Get
            Return _ClassificaF
        End Get
    End Property

    ''' <summary>
    ''' Every text field is trimmed, so none of the six arguments may be Nothing.
    ''' </summary>
    Sub New(ByVal pPrestazione As String, ByVal pTentativo As String, ByVal pNulli As String, ByVal pProgressioni As String, ByVal pClassificaF As String, ByVal pGruppoProgressione As String)
        MyBase.New(pPrestazione)
        _Tentativo = pTentativo.Trim
        _Nulli = pNulli.Trim
        _Progressioni = pProgressioni.Trim
        _ClassificaF = pClassificaF.Trim
        _GruppoProgressione = pGruppoProgressione.Trim
    End Sub
End Class
''' <summary>
''' _Prestazioni and _Vento have seven slots but are filled from index 1 to 6, so attempt n sits at
''' index n and index 0 stays Nothing. Vento holds the single value v on its own. Unlike the fields
''' of the other subclasses, these strings are not trimmed.
''' </summary>
Public Class cPrestazioneLancioLungoPeso
    Inherits cPrestazione
    Public Vento As String
    Public _Vento(6) As String
    Public _Prestazioni(6) As String
    Sub New(ByVal pPrestazione As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String,
            ByVal v1 As String, ByVal v2 As String, ByVal v3 As String, ByVal v4 As String, ByVal v5 As String, ByVal v6 As String, ByVal v As String)
        MyBase.New(pPrestazione)
        _Prestazioni(1) = p1
        _Prestazioni(2) = p2
        _Prestazioni(3) = p3
        _Prestazioni(4) = p4
        _Prestazioni(5) = p5
        _Prestazioni(6) = p6
        _Vento(1) = v1
        _Vento(2) = v2
        _Vento(3) = v3
        _Vento(4) = v4
        _Vento(5) = v5
        _Vento(6) = v6

        Vento = v
    End Sub


End Class
''' <summary>
''' Like cPrestazioneCorsa, it only forwards to the base constructor.
''' </summary>
Public Class cPrestazioneStaffetta
    Inherits cPrestazione
    Sub New(ByVal pPrestazione As String)
        MyBase.New(pPrestazione)

    End Sub

End Class
''' <summary>
''' One entry of a progression list. Turno and Gruppo are stored untrimmed, which is why
''' GaraAlto.GetProgressione trims them before comparing, and Numero gives the order in which
''' GaraAlto loads the entries.
''' </summary>
Public Class Progressione
    Private _Turno As String
    Private _Gruppo As String
    Private _Numero As Integer
    Private _Misura As String

    Private _Nulli As String
    Property nulli() As String
        Get
            Return _Nulli
        End Get
        Set(ByVal value As String)
            _Nulli = value
        End Set
    End Property
    ReadOnly Property Turno() As String
        Get
            Return _Turno
        End Get
    End Property
    ReadOnly Property Gruppo() As String
        Get
            Return _Gruppo
        End Get
    End Property
    ReadOnly Property Numero() As Integer
        Get
            Return _Numero
        End Get
    End Property
    ReadOnly Property Misura() As String
        Get
            Return _Misura
        End Get
    End Property
    ''' <summary>
    ''' nulli starts as an empty string rather than Nothing, and it is the only field that can
    ''' change after construction.
    ''' </summary>
    Sub New(ByVal pTurno As String, ByVal pGruppo As String, ByVal pNumero As Integer, ByVal pMisura As String)
        _Turno = pTurno
        _Numero = pNumero
        _Gruppo = pGruppo
        _Misura = pMisura
        _Nulli = ""
    End Sub


End Class
