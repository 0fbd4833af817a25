''' <summary>
''' An athlete entered in a race. Personal data is forwarded to the wrapped Atleta, and race data
''' comes from Partecipante_gara.
''' </summary>
Public Class Atleta_Gara
    Inherits Partecipante_gara
    ''' <summary>
    ''' The wrapped athlete. It is created once in the constructor and never reassigned, so every
    ''' name, card-number and age property below reads from this one instance.
    ''' </summary>
    Private atl As Atleta
    ''' <summary>
    ''' Trimmed bib number kept by this class, separate from whatever the base class stores.
    ''' </summary>
    Private _PettoraleGara As String
    ''' <summary>
    ''' Each personal-data property forwards to atl without caching, so it reflects the wrapped
    ''' athlete's current value.
    ''' </summary>
    ReadOnly Property AtletiNominativo As String
        Get
            Return atl.AtletiNominativo
        End Get
    End Property
    ReadOnly Property Nominativo_Setting As String
        Get
            Return atl.Nominativo_Setting
        End Get
    End Property

    ReadOnly Property Nome As String
        Get
            Return atl.Nome
        End Get
    End Property

    ReadOnly Property Cognome As String
        Get
            Return atl.Cognome
        End Get
    End Property
    ReadOnly Property Cognome_Nome As String
        Get
            Return atl.Cognome_Nome
        End Get
    End Property


    ReadOnly Property Nome_Cognome As String
        Get
            Return atl.Nome_Cognome
        End Get
    End Property


    ReadOnly Property Cognome_InizialiNome As String
        Get
            Return atl.Cognome_InizialiNome

        End Get
    End Property


    ReadOnly Property InizialiNome_Cognome As String
        Get
            Return atl.InizialiNome_Cognome
        End Get
    End Property

    ReadOnly Property InizialiCognome_Nome As String
        Get
            Return atl.InizialiCognome_Nome
        End Get
    End Property

    ''' <summary>
    ''' Returns the trimmed local copy, so an input of " 12 " reads back as "12".
    ''' </summary>
    ReadOnly Property PettoraleGara As String
        Get
            Return _PettoraleGara

        End Get
    End Property
    ReadOnly Property NumeroTessera As String
        Get
            Return atl.NumeroTessera
        End Get
    End Property
    ''' <summary>
    ''' Forwarded from atl, keeping the Long type rather than Integer.
    ''' </summary>
    ReadOnly Property age As Long
        Get
            Return atl.age
        End Get
    End Property
    ''' <summary>
    ''' Name, surname, card number and birth date go only to Atleta, the race fields only to the
    ''' base class, and pAtletiNominativo goes to both. A Nothing value for pNome, pCognome,
    ''' pNumeroTessera or pPettoraleGara fails on Trim.
    ''' </summary>
    Sub New(pNome As String, pCognome As String, pPosizioneTurno As String,
            pPettoraleGara As String, pNumeroTessera As String, pSquadra As String, pDataNascita As String,
            pTipoCL As String, pClassifica As String, pPassaggio As String, pPiazzamento As String, pPuntiTot As String, pTitolo As String, pPrestazione As cPrestazione, pSocDescrizione As String, pSocDescrizioneAbbreviata As String,
            pSocCodRegione As String, pSocCodProvincia As String, pAtletiNominativo As String, pClassificaf As String, pRecord As String)

        ' VB requires MyBase.New to be the first statement, so the base race data is in place
        ' before atl is created.
        MyBase.New(pAtletiNominativo, pPosizioneTurno, pPettoraleGara, pSquadra, pTipoCL, pClassifica, pPassaggio, pPiazzamento, pPuntiTot, pTitolo, pPrestazione, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia, pClassificaf, pRecord)
        ' The birth date must be exactly dd/MM/yyyy, e.g. "05/03/1990". Any other form throws a
        ' FormatException.
        atl = New Atleta(pNumeroTessera.Trim, pNome.Trim, pCognome.Trim, Date.ParseExact(pDataNascita, "dd/MM/yyyy", (New System.Globalization.CultureInfo("it-IT", False)).DateTimeFormat), pAtletiNominativo)
        ' Only this copy of the bib is trimmed. The value handed to the base constructor is not
        ' trimmed here.
        _PettoraleGara = pPettoraleGara.Trim
    End Sub

End Class
