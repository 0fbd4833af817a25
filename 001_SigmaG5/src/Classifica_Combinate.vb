''' <summary>
''' Pairs an athlete's personal data, inherited from Atleta, with a combined-ranking position and
''' points. Position and points are kept as unparsed strings, and the club fields are built into a
''' Società.
''' </summary>
Public Class Classifica_Combinate
    Inherits Atleta
    Private _Classifica As String
    Private _Punti As String
    Private _Soc As Società

    Public ReadOnly Property Squadra As Società
        Get
            Return _Soc
        End Get
    End Property
    Public ReadOnly Property Combinata_Classifica As String
        Get
            Return _Classifica
        End Get
    End Property
    Public ReadOnly Property Combinata_Punti As String
        Get
            Return _Punti
        End Get
    End Property
    Public Sub New(ByVal pnumeroTessera As String, ByVal pAtletaNominativo As String, pnome As String, pCognome As String, pdatanascita As String, pSquadra As String, pSocDescrizione As String, pSocDescrizioneAbbreviata As String, pSocCodRegione As String, pSocCodProvincia As String, pClassifica As String, pPunti As String)
        ' As in Atleta_Gara, the birth date must be exactly dd/MM/yyyy. Unlike there, card number
        ' and names are passed without trimming.
        MyBase.New(pnumeroTessera, pnome, pCognome, Date.ParseExact(pdatanascita, "dd/MM/yyyy", (New System.Globalization.CultureInfo("it-IT", False)).DateTimeFormat), pAtletaNominativo)
        _Classifica = pClassifica
        _Punti = pPunti
        ' Team code, description, abbreviation, region and province codes go to Società in that
        ' order. TGBase reads its Squadra to name the anthem file.
        _Soc = New Società(pSquadra, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia)
    End Sub
End Class
