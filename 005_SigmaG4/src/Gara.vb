' Describes one race of a meet. The constructor stores the race's descriptive codes and
' immediately builds the array of phases (Fase) from the round strings. The race type code decides
' both which subclass CreateNewGara returns and how those phases are laid out. Refresh later
' reloads the race's rows from its own table through the meet's database, with PreProcess and
' PostProcess hooks around the query; subclasses can override these hooks and getsql. The
' remaining lookups turn the federation and type codes into distances, kinds and groups, and two
' shared helpers map classification codes to a display label or to podium eligibility.
Imports Sigma_G4.Dizionario

Public Class Gara
	Protected _Manifestazione As Manifestazione
	''' <summary>
	''' _Categorie has any leading "£" removed by the constructor, so its first "£"-separated entry
	''' is never empty just because of a leading separator.
	''' </summary>
	Private _Codice As String, _Intestazione As String, _IntBreve As String
	Private _TipoGara As String
	Private _TipoSt As String
	Private _Concorsi As String
	Private _CorseSerie As String, _CodiceFed As String, _CorsePass As String
	''' <summary>
	''' Slot 0 is never filled. Phases start at index 1, and every reader (GetListaEventi,
	''' GetPartecipanti_ClassificaF) indexes from 1.
	''' </summary>
	Private _Fasi() As Fase
	''' <summary>
	''' Filled only by Refresh, and only when the query returns rows; otherwise it keeps its
	''' previous value.
	''' </summary>
	Friend DettaglioGara As DataRowCollection
	Private _LastRefresh As DateTime
	Private _Vento As String
	Private _Categorie As String
	Public _RK As officialRecords

	Public Enum TipoGaraGroupEnum
		Corsa = 1
		Alto = 2
		Lancio = 3
		Folder = 9
	End Enum


	''' <summary>
	''' Looks only at the first "£"-separated entry of _Categorie. Example: with "AB£CD", IsMM True
	''' returns "AB" and IsMM False returns "B", the entry's second character. A first entry of one
	''' character or none returns "".
	''' </summary>
	Public Function RK_GetCategoriaorSessoFromCategorie(ByVal IsMM As Boolean) As String
		Dim Categ() As String
		RK_GetCategoriaorSessoFromCategorie = ""
		Categ = _Categorie.Split("£")
		If Categ.Length > 0 Then
			If Categ(0).Length > 1 Then
				If IsMM Then
					RK_GetCategoriaorSessoFromCategorie = Categ(0)
				Else
					RK_GetCategoriaorSessoFromCategorie = Categ(0).Substring(1, 1)
				End If
			End If
		End If
	End Function

	''' <summary>
	''' Type "1" or relay type "6" counts as a running race.
	''' </summary>
	Public ReadOnly Property isGaraCorsa As Boolean
		Get
			Return TipoGara = "1" Or isStaffetta
		End Get
	End Property

	Public ReadOnly Property isStaffetta As Boolean
		Get
			Return TipoGara = "6"
		End Get
	End Property

	Public ReadOnly Property IsCorsaLunga As Boolean
		'vale solo per gare in folder
		Get
			' Example: CodiceFed "09" gives 1000, so the race is long. "08" gives exactly 800 and
			' is not, because the test is strictly greater.
			If (TipoGara = "1" Or TipoGara = "6") Then
				If GaraDistanza > 800 Then
					Return True
				Else
					Return False
				End If
			Else
				Return False
			End If
		End Get
	End Property


	Public ReadOnly Property GaraDistanza As Integer
		Get
			' Maps federation codes to the integer distance used by IsCorsaLunga. Several
			' different codes share one value, and any unlisted code returns 0, which never counts
			' as long.
			Select Case CodiceFed
				Case "01", "HA", "HB", "HC", "HD", "HE", "HF", "HG", "HH", "HK", "HL", "HM", "HI", "HJ"
					Return 60
				Case "02", "K0", "K1", "K2", "K3", "K4", "K5", "K6"
					Return 80
				Case "03", "H0", "H1", "H2", "H3", "H4", "H5"
					Return 100
				Case "04", "75", "KV", "KW", "KX", "KY"
					Return 200
				Case "05", "KF", "KG", "KH", "KI", "KJ"
					Return 300
				Case "06", "47", "74", "KP", "KQ", "KR", "KS"
					Return 400
				Case "07"
					Return 600
				Case "08", "60"
					Return 800
				Case "09", "50"
					Return 1000
				Case "10"
					Return 1200				  '1200
				Case "11"
					Return 1500		   '1500
				Case "12", "S1", "S2"
					Return 2000
				Case "13", "43", "80", "S3", "S4"
					Return 3000
				Case "14", "45"
					Return 5000
				Case "15", "18", "49"  '15=3000 siepi
					Return 10000
				Case "42"
					Return 2000
				Case "44"
					Return 4000
				Case "48"
					Return 1600		   '1600
				Case "54"				'corsa campestre
					Return 150
				Case "56", "58"	   'vegeteriana short
					Return 50
				Case "57", "65"	   'vegertariana long
					Return 40
				Case "61", "64"   ' staff 4x200
					Return 20000
				Case "66" 'ostacoli 400
					Return 500
				Case "67" 'siep 2000
					Return 2400
				Case "70", "72" '4x400
					Return 50000
				Case "71" '4x1000
					Return 100000
				Case "73" '4x1500
					Return 1200
				Case "79", "HQ", "HR", "HS", "HT", "HU", "HV", "HW"
					Return 55
				Case "KA", "KB", "KC", "KD"
					Return 110
				Case Else
					Return 0

			End Select
		End Get
	End Property


#Region "proprietà"
	Public ReadOnly Property CodiceFed As String
		Get
			Return _CodiceFed
		End Get
	End Property

	Public ReadOnly Property CorsePass As String
		Get
			' Trimmed here, while CorsePassArray slices the untrimmed field, so slot boundaries
			' follow the raw stored string.
			Return _CorsePass.Trim
		End Get
	End Property


	Public ReadOnly Property CorsePassArray As Array
		Get
			Dim CorsePa() As String = New String(0) {}
			Dim NumCP As Integer = 0
			Dim i As Integer = 0
			' The string is cut into 5-character slots, so a 12-character value gives "AAAAA",
			' "BBBBB", "CC", and an empty value gives one empty entry.
			For i = 0 To Math.Max(_CorsePass.Length - 1, 0) Step 5
				Dim stringacp As String = _CorsePass.Substring(i)

				If stringacp.Length >= 5 Then stringacp = stringacp.Substring(0, 5)
				ReDim Preserve CorsePa(NumCP)
				CorsePa(NumCP) = stringacp.Trim
				NumCP += 1
			Next
			Return CorsePa
		End Get
	End Property


	Public ReadOnly Property TabGara As String
		Get
			' Each race has its own table, named "gara" followed by the race code; getsql queries
			' and joins this table.
			Return "gara" & _Codice
		End Get
	End Property
	Public ReadOnly Property Lastrefresh As Date
		Get
			Return _LastRefresh
		End Get
	End Property

	Public ReadOnly Property Codice As String
		Get
			Return _Codice
		End Get
	End Property

	Public ReadOnly Property Intestazione As String
		Get
			Return _Intestazione
		End Get
	End Property

	Public ReadOnly Property IntBreve As String
		Get
			Return _IntBreve
		End Get
	End Property

	Public ReadOnly Property TipoGara As String
		Get
			Return _TipoGara
		End Get
	End Property

	Public Enum TipoGaraEnum
		Corsa = 1
		Alto = 2
		lungo = 3
		disco = 4
		peso = 5
		Staffetta = 6
		Folder = 9
		' The race kinds Fase names, by the group each is built in: running or throws.
		Marcia = Corsa
		Siepi = Corsa
		PaniereMisure = Corsa
		Martello = disco
		Giavellotto = disco
		JabMattoneSottile = disco
		JabMattoneGrosso = disco
		JabGiava400 = disco
		JabGiava600 = disco
		JabGiava800 = disco
	End Enum
	Public ReadOnly Property TipoGaraEGroup As TipoGaraGroupEnum
		Get
			' Long jump, discus and shot all land in the Lancio group. Running and relay both land
			' in the Corsa group.
			Select Case TipoGaraE
				Case Gara.TipoGaraEnum.Corsa, Gara.TipoGaraEnum.Staffetta
					Return TipoGaraGroupEnum.Corsa
				Case Gara.TipoGaraEnum.lungo, Gara.TipoGaraEnum.disco, Gara.TipoGaraEnum.peso
					Return TipoGaraGroupEnum.Lancio
				Case Gara.TipoGaraEnum.Alto
					Return TipoGaraGroupEnum.Alto
				Case Gara.TipoGaraEnum.Folder
					Return TipoGaraGroupEnum.Folder
			End Select
		End Get
	End Property

	Public ReadOnly Property TipoGaraE As TipoGaraEnum
		Get
			Dim TGar As TipoGaraEnum
			' A code outside "1" to "6" and "9" leaves TGar at its default 0, which matches none
			' of the named members.
			Select Case TipoGara
				Case "1"			'corsa
					TGar = TipoGaraEnum.Corsa
				Case "2"
					TGar = TipoGaraEnum.Alto
				Case "3"
					TGar = TipoGaraEnum.lungo
				Case "4"
					TGar = TipoGaraEnum.disco
				Case "5"
					TGar = TipoGaraEnum.peso
				Case "6"			'staffetta
					TGar = TipoGaraEnum.Staffetta
				Case "9"			'cartelle
					TGar = TipoGaraEnum.Folder
				Case Else
			End Select
			Return TGar
		End Get
	End Property

	Public ReadOnly Property TipoSt As String
		Get
			Return _TipoSt
		End Get
	End Property

	Public ReadOnly Property Concorsi As String
		Get
			Return _Concorsi
		End Get
	End Property

	Public ReadOnly Property CorseSerie As String
		Get
			Return _CorseSerie
		End Get
	End Property
	Public ReadOnly Property Fasi As Fase()
		Get
			Return _Fasi
		End Get
	End Property
	Public ReadOnly Property Vento As String
		Get
			Return _Vento
		End Get
	End Property
	Public ReadOnly Property Categorie As String
		Get
			Return _Categorie
		End Get
	End Property

#End Region

	''' <summary>
	''' Picks the phase whose participants form the final ranking and sorts them with the
	''' ClassificaF ordering. For running races it uses the last phase. For other races it uses
	''' phase 1 when TipoSt is "S" and phase 2 (the final) otherwise. When TipoSt is not "S", the
	''' list comes from the phase's first single event, SingoliEventi(1), instead of from the phase
	''' itself.
	''' </summary>
	Public Function GetPartecipanti_ClassificaF() As List(Of Partecipante_gara)
		Dim paRA As List(Of Partecipante_gara)
		If isGaraCorsa Then
			If TipoSt = "S" Then
				paRA = _Fasi(_Fasi.Length - 1).Partecipanti
			Else
				paRA = _Fasi(_Fasi.Length - 1).SingoliEventi(1).Partecipanti
			End If
		Else ' salti ldp
			If TipoSt = "S" Then
				paRA = _Fasi(1).Partecipanti
			Else
				paRA = _Fasi(2).SingoliEventi(1).Partecipanti
			End If
		End If
		paRA.Sort(New Partecipante_Sort(Partecipante_Sort.OrdinamentoEnum.ClassificaF))
		Return paRA
	End Function


	Public Shared Function CreateNewGara(ByVal pManifestazione As Manifestazione, ByVal pCodice As String, ByVal pIntestazione As String, ByVal pIntBreve As String, ByVal pTipoGara As String, pTipoSt As String, ByVal pConcorsi As String, ByVal pCorseSerie As String, ByVal pTurno1 As String, ByVal pTurno2 As String, ByVal pTurno3 As String, ByVal pTurno4 As String, ByVal pTurno5 As String, ByVal pCodiceFed As String, ByVal pCorsePass As String, ByVal pVento As String, ByVal pCategorie As String, ByVal pCampestreStrada As String) As Gara
		' The type code selects the subclass. Any unrecognised code, including folder "9", falls
		' back to GaraCorsa. pCampestreStrada is passed only to the GaraCorsa constructors.
		Select Case pTipoGara
			Case "1" 'corsa
				Return New GaraCorsa(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, pCodiceFed, pCorsePass, pVento, pCategorie, pCampestreStrada)
			Case "2" 'alto
				Return New GaraAlto(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, pCodiceFed, pCorsePass, pVento, pCategorie)
			Case "3", "4", "5" 'salti
				Return New GaraLancio(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, pCodiceFed, pCorsePass, pVento, pCategorie)
			Case "6" 'staffette
				Return New GaraStaffetta(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, pCodiceFed, pCorsePass, pVento, pCategorie)
			Case Else
				Return New GaraCorsa(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, pCodiceFed, pCorsePass, pVento, pCategorie, pCampestreStrada)
		End Select
	End Function

	''' <summary>
	''' The codes "1" to "6" are the same ones displayTipoClOrPrestazione turns into status labels
	''' such as disqualified or absent; any other code, including an empty one, is eligible.
	''' </summary>
	Public Shared Function IsOKforPodio(tipocl As String) As Boolean
		Select Case tipocl
			Case "1", "2", "3", "4", "5", "6"
				Return False
			Case Else
				Return True
		End Select
	End Function

	''' <summary>
	''' Builds the dictionary in the default language from settings. For a code outside "1" to "6"
	''' it returns the performance string unchanged.
	''' </summary>
	Public Shared Function displayTipoClOrPrestazione(tipocl As String, prestazione As String) As String
		Dim D As New Dizionario(My.Settings.DefaultLanguage)
		Select Case tipocl
			Case "1" : Return D.Squalificato
			Case "2" : Return D.Ritirato
			Case "3" : Return D.NonClassificato
			Case "4" : Return D.TipoCl_FTM
			Case "5" : Return D.nonPartito
			Case "6" : Return D.Assente
			Case Else : Return prestazione
		End Select
	End Function

	Protected Sub New(ByVal pManifestazione As Manifestazione, ByVal pCodice As String, ByVal pIntestazione As String, ByVal pIntBreve As String, ByVal pTipoGara As String, pTipoSt As String,
					   ByVal pConcorsi As String, ByVal pCorseSerie As String, ByVal pTurno1 As String, ByVal pTurno2 As String, ByVal pTurno3 As String, ByVal pTurno4 As String,
					   ByVal pTurno5 As String, ByVal pCodiceFed As String, ByVal pCorsePass As String, ByVal pvento As String, ByVal pcategorie As String)
		Dim Turni() As String
		'creo la classe di gestione dei RK
		If pcategorie.StartsWith("£") Then
			_Categorie = pcategorie.Substring(1)
		Else
			_Categorie = pcategorie
		End If
		_RK = New officialRecords

		_Manifestazione = pManifestazione
		_Codice = pCodice
		_Intestazione = pIntestazione
		_IntBreve = pIntBreve
		_TipoGara = pTipoGara
		_Concorsi = pConcorsi
		_CorseSerie = pCorseSerie
		_TipoSt = pTipoSt
		_CodiceFed = pCodiceFed
		_CorsePass = pCorsePass
		_Vento = pvento
		' The turn strings are trimmed, so a blank turn becomes "" and SviluppoTurni_Populate
		' skips it.
		Turni = {pTurno1.Trim, pTurno2.Trim, pTurno3.Trim, pTurno4.Trim, pTurno5.Trim}
		' Must run after the field assignments above: the routine reads isGaraCorsa and TipoSt
		' from the fields, and TipoGaraE is derived from _TipoGara.
		SviluppoTurni_Populate(Turni, _TipoGara, _TipoSt, _Concorsi, _CorseSerie, _Codice, TipoGaraE)
	End Sub

	''' <summary>
	''' Flattens every single event of every phase into one list, in phase order. Both loops start
	''' at 1, skipping slot 0 of the phase array and of each phase's event array.
	''' </summary>
	Public Function GetListaEventi() As List(Of SingoloEvento)

		Dim i, j As Integer
		Dim pLista As New List(Of SingoloEvento)
		For i = 1 To _Fasi.Length - 1
			For j = 1 To _Fasi(i).SingoliEventi.Length - 1
				pLista.Add(_Fasi(i).SingoliEventi(j))
			Next
		Next
		Return pLista
	End Function
	Public Overrides Function ToString() As String
		Return _Intestazione
	End Function
	Private Sub SviluppoTurni_Populate(ByVal paTurni As Array, ByVal pTgar As String, ByVal ptSt As String, ByVal pConc As String, ByVal pCSerie As String, ByVal pCodiceGara As String, ByVal TipoGaraE As TipoGaraEnum)
		Dim NomeTurno() As String, i As Integer, j As Integer

		Dim D As New Dizionario(My.Settings.DefaultLanguage)
		NomeTurno = {D.Batteria, D.Sedicesimi, D.Quarti, D.Semifinale, D.Finale}

		' Each branch below re-dimensions _Fasi and leaves slot 0 empty.
		ReDim _Fasi(0)
		If isGaraCorsa Then
			If TipoSt = "S" Then
				ReDim _Fasi(1)
				' The first 10 characters and the next 5 characters of the series string are
				' passed as separate arguments, so the string must be at least 15 characters long.
				_Fasi(1) = New Fase(_Manifestazione, "1", True, True, pCSerie, D.Serie, pCSerie.Substring(0, 10), pCSerie.Substring(10, 5), SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, TipoGaraE)
			Else
				ReDim _Fasi(5)
				' j counts only the non-empty turns. Example: with turns 1 and 5 set, the first
				' turn goes to _Fasi(1) with the first name and the fifth to _Fasi(2) with the
				' last name, and the array is then cut to three slots.
				j = 1
				For i = 0 To 4
					If Not paTurni(i) = "" Then
						' The loop index i, from 0 to 4, is passed where the other branches pass a
						' TipoFaseEnum value, so each phase's kind follows the turn's position
						' rather than its slot.
						_Fasi(j) = New Fase(_Manifestazione, j.ToString, False, True, paTurni(i), NomeTurno(i), paTurni(i).Substring(0, 10), paTurni(i).Substring(10, 5), i, pCodiceGara, TipoGaraE)
						j += 1
					End If
				Next
				ReDim Preserve _Fasi(j - 1)
			End If
		Else
			If TipoSt = "S" Then
				ReDim _Fasi(1)
				_Fasi(1) = New Fase(_Manifestazione, "1", True, False, pConc, D.Serie, pConc.Substring(0, 10), pConc.Substring(10, 5), SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, TipoGaraE)
			Else
				ReDim _Fasi(2)
				_Fasi(1) = New Fase(_Manifestazione, "1", False, False, pConc, D.Qualificazioni, pConc.Substring(0, 10), pConc.Substring(10, 5), SingoloEvento.TipoFaseEnum.Qualificazioni, pCodiceGara, TipoGaraE)
				' The final reads its two fields from characters 33 to 42 and 43 to 47 of the same
				' string, so Concorsi must be at least 48 characters long when TipoSt is not "S".
				_Fasi(2) = New Fase(_Manifestazione, "2", False, False, pConc, D.Finale, pConc.Substring(33, 10), pConc.Substring(43, 5), SingoloEvento.TipoFaseEnum.Finale, pCodiceGara, TipoGaraE)
			End If
		End If

	End Sub
	Public Sub Refresh()
		'refresh delle prestazioni e dei risultati e del ritorno al vento della gara
		Dim temptable As DataRowCollection
		' PostProcess runs whether or not the query succeeded, so overrides must cope with
		' DettaglioGara keeping its previous rows.
		PreProcess()
		temptable = _Manifestazione.DB.Data_Select(getsql)
		If Not temptable Is Nothing Then
			DettaglioGara = temptable
			_LastRefresh = Now
		Else
			' On failure the old rows and Lastrefresh stay unchanged and the user only sees a
			' message box.
			MsgBox("impossibile leggere i dati  per GARA" & _Codice)
		End If
		PostProcess()
	End Sub

	Protected Overridable Sub PreProcess()
	End Sub
	Protected Overridable Sub PostProcess()
	End Sub

	''' <summary>
	''' Returns every column of the race table, joined to Atleti on NTessera and to Società on the
	''' athlete's SocGara; subclasses can override this to change the query.
	''' </summary>
	Protected Overridable Function getsql() As String
		getsql = "SELECT " & TabGara & ".* ,atleti.Nome,atleti.Cognome ,atleti.socgara ,atleti.Datnas,società.Denominazione,Società.Abbreviazione,Società.CodRegione,Società.CodProvincia,atleti.Nominativo" & " FROM (" &
		TabGara & " INNER JOIN Atleti ON " & TabGara & ".NTessera = Atleti.NTessera) INNER JOIN Società ON Atleti.SocGara = Società.Codice"
	End Function

End Class
