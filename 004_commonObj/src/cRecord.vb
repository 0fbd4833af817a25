' Holds official record data. OfficialRecord is one record row stored as text, OfficialRecords
' groups three of them, and Tipo_ReK keys a record by indoor flag, record type and category.
' RK_DatiGenerali carries the record display settings and an array of record codes. Each
' OfficialRecord builds its Tipo_ReK from the same strings it stores, so both forms of type,
' category and indoor flag agree at construction.
Option Strict On
''' <summary>
''' One official record row. The type, category and indoor arguments fill both their own fields
''' and Tipo_Record; extraDescrizione starts as "".
''' </summary>
Public Class OfficialRecord
    Public IsIndoor As String
    Public TipoRecord As String
    Public gara As String
    Public categoria As String
    Public Atleta As String
    Public data As String
    Public luogo As String
    Public Prestazione As String
    Public Vento As String
    Public NazioneAtleta As String
    Public peso As String
    Public extraDescrizione As String
    Public id_Tipo_record As Int32
    Public id_Gender As Int32
    Public id_Categoria As Int32

    Private _Tipo_Record As Tipo_ReK
    Public Property Tipo_Record As Tipo_ReK
        Get
            Return _Tipo_Record
        End Get
        Set(value As Tipo_ReK)
            _Tipo_Record = value
        End Set
    End Property

    Public Sub New()
        ' The twelve empty strings select the string overload below; the empty indoor code makes
        ' the Tipo_ReK outdoor.
        Me.New("", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    Public Sub New(ByVal pTipoRecord As String, ByVal pprestazione As String, ByVal pvento As String, ByVal pNazioneAtleta As String, ByVal pAtleta As String, ByVal pData As String, ByVal pLuogo As String, ByVal pPeso As String, ByVal pGaraFed As String, ByVal pCategoria As String, ByVal pIsIndoor As String, ByVal p_CodiceFederale_Categoria As String)

        TipoRecord = pTipoRecord
        categoria = pCategoria
        IsIndoor = pIsIndoor
        extraDescrizione = ""
        Prestazione = pprestazione
        Vento = pvento
        NazioneAtleta = pNazioneAtleta
        Atleta = pAtleta
        data = pData
        luogo = pLuogo
        gara = pGaraFed
        peso = pPeso
        ' The indoor code is passed as text, so the string constructor of Tipo_ReK converts it and
        ' only "I" counts as indoor.
        Tipo_Record = New Tipo_ReK(pIsIndoor, pTipoRecord, pCategoria, p_CodiceFederale_Categoria)


    End Sub
    ''' <summary>
    ''' A blank Prestazione gives "", so empty record slots show nothing. Otherwise extraDescrizione
    ''' is used when non-blank, else TipoRecord joined to categoria.
    ''' </summary>
    Public ReadOnly Property Descrizione As String
        Get
            ' Prestazione and extraDescrizione are both trimmed here, so reading this with either
            ' one set to Nothing throws. The fallback joins TipoRecord and categoria untrimmed and
            ' with no separator.
            If Not Prestazione.Trim = "" Then
                If Not extraDescrizione.Trim = "" Then
                    Return extraDescrizione.Trim
                Else
                    Return (TipoRecord + categoria)
                End If
            Else
                Return ""
            End If
        End Get
    End Property

End Class

Public Class OfficialRecords
    ''' <summary>
    ''' Records(2) declares three slots, indices 0 to 2; the constructor fills each with a blank
    ''' OfficialRecord, so none is Nothing after construction.
    ''' </summary>
    Public Records(2) As OfficialRecord
    Public Sub New()
        For i As Integer = 0 To 2
            Records(i) = New OfficialRecord()
        Next
    End Sub

End Class
Public Class Tipo_ReK
    Public IsIndoor As Boolean
    Public sigla_TipoRecord As String
    Public sigla_Categoria As String
    Public Codice_Federale_Categoria As String
    ''' <summary>
    ''' Two overloads: this one takes the indoor flag as a Boolean, and the next one takes it as a
    ''' text code.
    ''' </summary>
    Public Sub New(ByVal p_isIndoor As Boolean, ByVal p_Sigla_TipoRecord As String, ByVal p_sigla_Categoria As String, ByVal p_codice_federale_Categoria As String)
        SetVar(p_isIndoor, p_Sigla_TipoRecord, p_sigla_Categoria, p_codice_federale_Categoria)
    End Sub
    Public Sub New(ByVal p_isIndoor As String, ByVal p_Sigla_TipoRecord As String, ByVal p_sigla_Categoria As String, ByVal p_codice_federale_Categoria As String)
        ' The comparison is exact and case-sensitive: "I" gives True, while "i", " I" and "" give
        ' False.
        Dim _isIndoor As Boolean = CType(IIf(p_isIndoor = "I", True, False), Boolean)
        SetVar(_isIndoor, p_Sigla_TipoRecord, p_sigla_Categoria, p_codice_federale_Categoria)
    End Sub
    Private Sub SetVar(ByVal p_isIndoor As Boolean, ByVal p_Sigla_TipoRecord As String, ByVal p_sigla_Categoria As String, ByVal p_codice_federale_Categoria As String)

        IsIndoor = p_isIndoor
        sigla_TipoRecord = p_Sigla_TipoRecord
        sigla_Categoria = p_sigla_Categoria
        Codice_Federale_Categoria = p_codice_federale_Categoria
    End Sub
    Public ReadOnly Property IsAssoluto As Boolean

        Get
            ' True when the category code begins with "Z"; a Nothing category throws here.
            Return CType(IIf(sigla_Categoria.StartsWith("Z"), True, False), Boolean)
        End Get

    End Property

End Class

Public Class RK_DatiGenerali

    ''' <summary>
    ''' All settings are fixed by the constructor and exposed only through read-only properties.
    ''' </summary>
    Private _RK_IsRecordEnabled As Boolean
    Private _RK_Records() As String
    Private _RK_IsPersonalBest As Boolean
    Private _RK_IsIndoor As Boolean
    Private _RK_IsByCategory As Boolean
    Private _RK_IsSeasonBest As Boolean

    Public ReadOnly Property RK_IsIndoor As Boolean
        Get
            Return _RK_IsIndoor
        End Get
    End Property
    Public ReadOnly Property RK_IsRecordEnabled As Boolean
        Get
            Return _RK_IsRecordEnabled
        End Get
    End Property
    Public ReadOnly Property RK_IsPersonalBest As Boolean
        Get
            Return _RK_IsPersonalBest
        End Get
    End Property
    Public ReadOnly Property RK_IsByCategory As Boolean
        Get
            Return _RK_IsByCategory
        End Get
    End Property
    Public ReadOnly Property RK_IsSeasonBest As Boolean
        Get
            Return _RK_IsSeasonBest
        End Get
    End Property

    Default Public ReadOnly Property RK_Records(ByVal index As Integer) As String

        Get
            ' Indexes the array directly, so an out-of-range index or a Nothing array throws;
            ' check RK_RecordsLen first.
            Return _RK_Records(index)
        End Get
    End Property
    Public ReadOnly Property RK_RecordsLen As Integer

        Get
            ' A missing array counts as zero records, so loops bounded by this value do not run.
            If Not _RK_Records Is Nothing Then
                Return _RK_Records.Length
            Else
                Return 0
            End If

        End Get
    End Property

    Public Sub New(ByVal p_RK_IsIndoor As Boolean, ByVal p_RK_IsRecordEnabled As Boolean, ByVal p_RK_isPersonalBest As Boolean, ByVal p_RK_Records() As String, ByVal p_RK_IsSeasonBest As Boolean, ByVal p_RK_IsByCategory As Boolean)
        _RK_IsIndoor = p_RK_IsIndoor
        _RK_IsPersonalBest = p_RK_isPersonalBest
        _RK_IsRecordEnabled = p_RK_IsRecordEnabled
        _RK_IsSeasonBest = p_RK_IsSeasonBest
        ' Keeps the caller's array reference, so later changes to that array show through
        ' RK_Records.
        _RK_Records = p_RK_Records
        _RK_IsByCategory = p_RK_IsByCategory
    End Sub
    Public Sub New()
        ' Defaults: every flag False and no record array, so RK_RecordsLen is 0.
        Me.New(False, False, False, Nothing, False, False)
    End Sub
End Class
