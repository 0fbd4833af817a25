''' <summary>
''' Represents an athlete's entry in a race. The inherited Partecipante_gara part receives the race,
''' club and result data. An inner Atleta, built from the trimmed names and card number and the
''' parsed birth date, answers every name, birth-date and age property by delegation. The
''' constructor also keeps a trimmed bib number and the U3Ordine value.
''' </summary>
Public Class Atleta_Gara
    Inherits Partecipante_gara
    ''' <summary>
    ''' Built once in the constructor; each delegated property below reads from it.
    ''' </summary>
    Dim atl As Atleta

    ReadOnly Property Data_nascita_gg_MM_yyyy() As String
        Get
            Return atl.Data_nascita_gg_MM_yyyy
        End Get
    End Property
    ReadOnly Property AtletiNominativo() As String
        Get
            Return atl.AtletiNominativo
        End Get
    End Property
    ReadOnly Property Nominativo_Setting() As String
        Get
            Return atl.Nominativo_Setting
        End Get
    End Property
    ReadOnly Property Nome() As String
        Get
            Return atl.Nome
        End Get
    End Property
    ReadOnly Property Cognome() As String
        Get
            Return atl.Cognome
        End Get
    End Property
    ReadOnly Property Cognome_Nome() As String
        Get
            Return atl.Cognome_Nome
        End Get
    End Property
    ReadOnly Property Nome_Cognome() As String
        Get
            Return atl.Nome_Cognome
        End Get
    End Property
    ReadOnly Property Cognome_InizialiNome() As String
        Get
            Return atl.Cognome_InizialiNome
        End Get
    End Property
    ReadOnly Property InizialiNome_Cognome() As String
        Get
            Return atl.InizialiNome_Cognome
        End Get
    End Property
    ReadOnly Property InizialiCognome_Nome() As String
        Get
            Return atl.InizialiCognome_Nome
        End Get
    End Property

    ''' <summary>
    ''' Holds the trimmed bib number; the base constructor receives the untrimmed value.
    ''' </summary>
    Dim _PettoraleGara As String

    ReadOnly Property PettoraleGara() As String
        Get
            Return _PettoraleGara
        End Get

    End Property

    ReadOnly Property NumeroTessera() As String
        Get
            Return atl.NumeroTessera
        End Get

    End Property

    ReadOnly Property age() As Long
        Get
            Return atl.age
        End Get
    End Property
    ''' <summary>
    ''' The constructor turns an incoming "0" into an empty string, so callers see "" both for "0"
    ''' and for an empty input.
    ''' </summary>
    Public U3Ordine As String = ""
    Sub New(ByVal pNome As String, _
            ByVal pCognome As String, _
            ByVal pPosizioneTurno As String, _
            ByVal pPettoraleGara As String, _
            ByVal pNumeroTessera As String, _
            ByVal pSquadra As String, _
            ByVal pDataNascita As String, _
            ByVal pTipoCL As String, _
            ByVal pClassifica As String, _
            ByVal pPassaggio As String, _
            ByVal pPiazzamento As String, _
            ByVal pPuntiTot As String, _
            ByVal pTitolo As String, _
            ByVal pPrestazione As cPrestazione, _
            ByVal pSocDescrizione As String, _
            ByVal pSocDescrizioneAbbreviata As String, _
            ByVal pSocCodRegione As String, _
            ByVal pSocCodProvincia As String, _
            ByVal pAtletiNominativo As String, _
            ByVal pClassificaf As String, _
            ByVal pRecord As String, p_Formato_Nominativo As Integer,
            ByVal p_u3Ordine As String,
            ByVal p_SeasonBest As String,
            ByVal p_PersonaBest As String,
            ByVal p_ReactionTime As String)

        ' Race, club and result fields go to the base class exactly as received; only the athlete
        ' fields below are trimmed.
        MyBase.New(pAtletiNominativo, pPosizioneTurno, pPettoraleGara, pSquadra, pTipoCL, pClassifica, pPassaggio, pPiazzamento, pPuntiTot, pTitolo, pPrestazione, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia, pClassificaf, pRecord, p_SeasonBest, p_PersonaBest, p_ReactionTime)

        ' The birth date text must match dd/MM/yyyy, or ParseExact throws a FormatException and no
        ' object is built. Name and surname are trimmed here, and Atleta then lowercases them.
        atl = New Atleta(pNumeroTessera.Trim, pNome.Trim, pCognome.Trim, Date.ParseExact(pDataNascita, "dd/MM/yyyy", New System.Globalization.CultureInfo("it-IT", False).DateTimeFormat), pAtletiNominativo, p_Formato_Nominativo)

        Me._PettoraleGara = pPettoraleGara.Trim

        If p_u3Ordine = "0" Then
            p_u3Ordine = ""
        End If
        U3Ordine = p_u3Ordine

    End Sub


End Class
