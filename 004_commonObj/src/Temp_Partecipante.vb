''' <summary>
''' Classe temporanea che serve ad archiviare i dati in tabella
''' </summary>
Public Class Temp_Partecipante
    Public faseid As Integer
    Public turnoid As Integer

    Public _IdentificativoGara As String
    Public _PosizioneTurno As String
    Public _BatteriaGruppo As String
    Public _TipoCl As String
    Public _Classifica As String
    Public _Passaggio As String
    Public _Piazzamento As String
    Public _Puntitot As String
    Public _Titolo As String
    Public _ClassificaF As String
    Public is_RitiratoDNS As Boolean
    Public _record As String

    Public _PettoraleGara As String
    Public _NumeroTessera As String
    Public _Nome As String
    Public _Cognome As String
    Public _DataNascita As Date
    Public _Partecipante_Nominativo As String

    Public soc_denominazione As String
    Public soc_Abbreviazione As String
    Public soc_CodRegione As String
    Public soc_CodProvincia As String
    Public soc_Codice As String
    Public Corsa_Prestazione As cPrestazioneCorsa
    Public alto_Prestazione As cPrestazioneAlto
    Public SaltiLanciPrestazione As cPrestazioneLancioLungoPeso


    ''' <summary>
    ''' Ordine in gara per Salti/Lanci_Carica in ordine per U3
    ''' </summary>
    Public _saltiLanciU3Ordine As Integer

    ''' <summary>
    ''' Comparing an Integer with Nothing compares it with 0. So 0 gives an empty string and any
    ''' other value gives its digits: 3 gives "3" and -1 gives "-1".
    ''' </summary>
    Public ReadOnly Property saltiLanciU3Ordine() As String
        Get
            If _saltiLanciU3Ordine <> Nothing Then
                Return _saltiLanciU3Ordine.ToString
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property DataNascita As String
        Get
            If _DataNascita.Year <> Nothing Then
                ' In a custom format "/" stands for the current culture's date separator, so the
                ' text can show a separator other than a slash.
                Return _DataNascita.ToString("dd/MM/yyyy")
            Else
                Return ""
            End If
        End Get
    End Property

    Public _Vento As String

    ''' <summary>
    ''' Starts as Nothing; a caller has to assign a list before adding to it.
    ''' </summary>
    Public lista_progressioni As List(Of singola_Progressione)
    ''' <summary>
    ''' These three start as empty strings, unlike the other string fields, which start as Nothing.
    ''' </summary>
    Public SeasonBest As String = ""
    Public PersonalBest As String = ""
    Public reactionTime As String = ""

End Class

Public Class singola_Progressione
    Public ReadOnly Property progressione As String
        Get
            ' Joins the three marks and returns " - " when the joined text is "---"; otherwise it
            ' returns the joined text, so "a", "b", "-" gives "ab-".
            If (ris1 & ris2 & ris3) = "---" Then
                Return " - "
            Else
                Return ris1 & ris2 & ris3
            End If
        End Get
    End Property
    Public Sub New(ByVal p_misura As String, ByVal p_ris1 As String, ByVal p_ris2 As String, ByVal p_ris3 As String)
        ' PadLeft(1, " ") changes only an empty string, turning it into one space, so three empty
        ' marks give progressione "   ". A Nothing argument throws NullReferenceException.
        ris1 = p_ris1.PadLeft(1, " ")
        ris2 = p_ris2.PadLeft(1, " ")
        ris3 = p_ris3.PadLeft(1, " ")
        misura = p_misura
    End Sub

    Public misura As String
    Public ris1 As String
    Public ris2 As String
    Public ris3 As String
End Class
