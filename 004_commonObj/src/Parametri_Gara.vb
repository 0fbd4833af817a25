''' <summary>
''' Data holders for the planning parameters of a competition. A Parametri_Gara owns one
''' Parametri_Evento for the competition itself and an array of Parametri_Fase. Each Parametri_Fase
''' is itself a Parametri_Evento and can hold an array of per-event Parametri_Evento. Dates and
''' times are kept as text pairs in DataeOra.
''' </summary>
Public Class DataeOra
    Public Data As String
    Public Ora As String
    Public Sub New(ByVal p_Data As String, ByVal p_ora As String)
        Data = p_Data
        Ora = p_ora
    End Sub
    Public Sub New()
        Me.New("", "")
    End Sub
End Class

Public Class Parametri_Evento

    Public DataeOraPianificata As DataeOra
    Public DataeOraEffettiva As DataeOra
    Public Descrizione As String
    Public stato As Gara_Status.TipoFlagEnum
    Public Sub New()
        DataeOraPianificata = New DataeOra
        DataeOraEffettiva = New DataeOra
        Descrizione = ""
        ' New entries start in the isActionRequired state, with blank planned and actual date-time
        ' pairs.
        stato = Gara_Status.TipoFlagEnum.isActionRequired
    End Sub
End Class

Public Class Parametri_Fase
    Inherits Parametri_Evento
    Public NumeroEventi As Int32
    Public isCorsiaRequired As Boolean
    Public ParametriEventi() As Parametri_Evento
    Public TipoFaseE As SingoloEvento.TipoFaseEnum
    ''' <summary>
    ''' Must be called before ParametriEventi is used, because the constructor leaves that array as
    ''' Nothing. ReDim to NumeroEventi - 1 creates one slot per event and fills each with a new
    ''' Parametri_Evento; 0 events gives an empty array.
    ''' </summary>
    Public Sub InitEventi(ByVal p_NumeroEventi As Integer, ByVal p_TipoFaseE As SingoloEvento.TipoFaseEnum)
        NumeroEventi = p_NumeroEventi
        TipoFaseE = p_TipoFaseE
        ReDim ParametriEventi(NumeroEventi - 1)
        For i As Integer = 0 To NumeroEventi - 1
            ParametriEventi(i) = New Parametri_Evento
        Next
    End Sub
    Public Sub New()
        MyBase.New()
        isCorsiaRequired = False

    End Sub
End Class
Public Class Parametri_Gara
    Public codiceGara As String
    Public NumeroFasi As Int32
    Public ParametriGara As Parametri_Evento
    Public ParametriFasi() As Parametri_Fase
    Public DefLanguage As Int32
    Public TipoGaraE As Gara.TipoGaraEnum
    Public isSerie As Boolean
    Public isCorsa As Boolean
    Public Formato_Nominativo As Integer
    Public Sub New(ByVal p_CodiceGara As String, ByVal p_Numero_Fasi As Integer, ByVal p_DefLanguage As Integer, ByVal p_TipoGarae As Gara.TipoGaraEnum, ByVal p_IsSerie As Boolean, ByVal p_isCorsa As Boolean, ByVal p_Formato_Nominativo As Integer)
        codiceGara = p_CodiceGara
        Formato_Nominativo = p_Formato_Nominativo
        ParametriGara = New Parametri_Evento
        DefLanguage = p_DefLanguage
        isSerie = p_IsSerie
        isCorsa = p_isCorsa
        TipoGaraE = p_TipoGarae
        NumeroFasi = p_Numero_Fasi
        ' ReDim to p_Numero_Fasi - 1 creates p_Numero_Fasi slots, so 3 phases give indices 0 to 2
        ' and 0 phases give an empty array. Each phase has no events until its own InitEventi
        ' runs.
        ReDim ParametriFasi(p_Numero_Fasi - 1)
        For i As Integer = 0 To NumeroFasi - 1
            ParametriFasi(i) = New Parametri_Fase
        Next
    End Sub
End Class
