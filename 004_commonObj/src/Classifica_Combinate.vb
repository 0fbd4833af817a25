''' <summary>
''' Extends Atleta with a combined-event ranking and points, both kept as the strings passed in, and
''' with a Società built from the club fields. The constructor parses the birth date strictly as
''' dd/MM/yyyy using Italian date format info, and passes names and card number to Atleta without
''' trimming them.
''' </summary>
Public Class Classifica_Combinate
	Inherits Atleta

	Dim _Classifica As String
	Dim _Punti As String
    Dim _Soc As Società


	Public ReadOnly Property Squadra() As Società
		Get
			Return _Soc
		End Get
	End Property

	Public ReadOnly Property Combinata_Classifica() As String
		Get
			Return _Classifica
		End Get
	End Property

	Public ReadOnly Property Combinata_Punti() As String
		Get
			Return _Punti
		End Get
	End Property

	Sub New(ByVal pnumeroTessera As String, ByVal pAtletaNominativo As String, ByVal pnome As String, ByVal pCognome As String, ByVal pdatanascita As String, ByVal pSquadra As String, ByVal pSocDescrizione As String, ByVal pSocDescrizioneAbbreviata As String, ByVal pSocCodRegione As String, ByVal pSocCodProvincia As String, ByVal pClassifica As String, ByVal pPunti As String, p_Formato_Nominativo As Integer)
		MyBase.New(pnumeroTessera, pnome, pCognome, Date.ParseExact(pdatanascita, "dd/MM/yyyy", New System.Globalization.CultureInfo("it-IT", False).DateTimeFormat), pAtletaNominativo, p_Formato_Nominativo)
		_Classifica = pClassifica
		_Punti = pPunti
        ' Squadra returns this single instance, which is built once here from the five club
        ' arguments.
        _Soc = New Società(pSquadra, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia)
	End Sub


   
End Class
