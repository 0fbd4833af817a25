''' <summary>
''' Represents an athlete's entry in one race. Race-level data (bib, team, rankings, performance,
''' club) goes to the Partecipante_gara base constructor. Personal data is wrapped in a private
''' Atleta, whose name, card number and age properties are exposed here by delegation. The bib is
''' kept twice: the base receives it raw and this class keeps a trimmed copy.
''' </summary>
Public Class Atleta_Gara
    Inherits Partecipante_gara
    Private atl As Atleta
    ''' <summary>
    ''' Trimmed copy of the bib. PettoraleGara returns this copy, not the untrimmed value passed to
    ''' the base class.
    ''' </summary>
    Private _PettoraleGara As String


    Public ReadOnly Property AtletiNominativo() As String
        Get
            Return atl.AtletiNominativo
        End Get
    End Property
    ''' <summary>
    ''' Delegates to Atleta, so the format follows the Name_Format setting at the moment of reading.
    ''' </summary>
    Public ReadOnly Property Nominativo_Setting As String
        Get
            Return atl.Nominativo_Setting
        End Get
    End Property
    Public ReadOnly Property Nome() As String
        Get
            Return atl.Nome
        End Get
    End Property

    Public ReadOnly Property Cognome() As String
        Get
            Return atl.Cognome
        End Get
    End Property
    Public ReadOnly Property Cognome_Nome() As String
        Get
            Return atl.Cognome_Nome
        End Get
    End Property
    Public ReadOnly Property Nome_Cognome() As String
        Get
            Return atl.Nome_Cognome
        End Get
    End Property

    Public ReadOnly Property Cognome_InizialiNome() As String
        Get
            Return atl.Cognome_InizialiNome
        End Get
    End Property
    Public ReadOnly Property InizialiNome_Cognome() As String
        Get
            Return atl.InizialiNome_Cognome
        End Get
    End Property

    Public ReadOnly Property InizialiCognome_Nome() As String
        Get
            Return atl.InizialiCognome_Nome
        End Get
    End Property
    Public ReadOnly Property PettoraleGara() As String
        Get
            Return _PettoraleGara
        End Get
    End Property

    Public ReadOnly Property NumeroTessera() As String
        Get
            Return atl.NumeroTessera
        End Get
    End Property
    Public ReadOnly Property age() As Long
        Get
            Return atl.age
        End Get
    End Property
    Public Sub New(ByVal pNome As String, ByVal pCognome As String, ByVal pPosizioneTurno As String, ByVal pPettoraleGara As String, ByVal pNumeroTessera As String, ByVal pSquadra As String, ByVal pDataNascita As String, ByVal pTipoCL As String, ByVal pClassifica As String, ByVal pPassaggio As String, ByVal pPiazzamento As String, ByVal pPuntiTot As String, ByVal pTitolo As String, pPrestazione As cPrestazione, pSocDescrizione As String, pSocDescrizioneAbbreviata As String, pSocCodRegione As String, pSocCodProvincia As String, pAtletiNominativo As String, pClassificaf As String, pRecord As String)
        ' The base constructor runs first and receives pAtletiNominativo, and the same string is
        ' passed again to Atleta below.
        MyBase.New(pAtletiNominativo, pPosizioneTurno, pPettoraleGara, pSquadra, pTipoCL, pClassifica, pPassaggio, pPiazzamento, pPuntiTot, pTitolo, pPrestazione, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia, pClassificaf, pRecord)
        ' The birth date must be exactly dd/MM/yyyy, such as "05/03/1998"; any other shape makes
        ' ParseExact throw and construction fails. Card number, first name and surname are trimmed
        ' here before Atleta lowercases the names.
        atl = New Atleta(pNumeroTessera.Trim, pNome.Trim, pCognome.Trim, Date.ParseExact(pDataNascita, "dd/MM/yyyy", (New System.Globalization.CultureInfo("it-IT", False)).DateTimeFormat), pAtletiNominativo)
        _PettoraleGara = pPettoraleGara.Trim
    End Sub
End Class
