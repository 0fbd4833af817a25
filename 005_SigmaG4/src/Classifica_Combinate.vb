''' <summary>
''' Extends Atleta with a combined-event ranking position, points and the athlete's club, all kept
''' exactly as passed to the constructor.
''' </summary>
Public Class Classifica_Combinate
    Inherits Atleta
    Private _Classifica As String
    Private _Punti As String
    Private _Soc As Società
    ReadOnly Property Squadra As Società
        Get
            Return _Soc
        End Get
    End Property
    ReadOnly Property Combinata_Classifica As String
        Get
            Return _Classifica

        End Get
    End Property
    ReadOnly Property Combinata_Punti As String
        Get
            Return _Punti
        End Get
    End Property
    Sub New(pnumeroTessera As String, pAtletaNominativo As String, pnome As String, pCognome As String, pdatanascita As String, pSquadra As String, pSocDescrizione As String, pSocDescrizioneAbbreviata As String, pSocCodRegione As String, pSocCodProvincia As String, pClassifica As String, pPunti As String)
        ' The birth date string must match dd/MM/yyyy exactly under the Italian culture; otherwise
        ' ParseExact throws and no object is built.
        MyBase.New(pnumeroTessera, pnome, pCognome, Date.ParseExact(pdatanascita, "dd/MM/yyyy", (New System.Globalization.CultureInfo("it-IT", False)).DateTimeFormat), pAtletaNominativo)
        _Classifica = pClassifica
        _Punti = pPunti
        ' The club fields are wrapped into a new Società instance held by this entry.
        _Soc = New Società(pSquadra, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia)

    End Sub
End Class
