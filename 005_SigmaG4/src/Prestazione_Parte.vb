''' <summary>
''' Holds an athlete's performance as text in a small class hierarchy. The base class keeps one
''' trimmed mark, and subclasses add what each kind needs. The running and relay kinds add nothing.
''' The high-jump kind adds attempt, failure, progression, classification and group strings.
''' cPrestazioneLancioLungoPeso adds six attempts with their winds. Progressione holds one numbered
''' measure of a progression for a phase and group, and OfficialRecord, with its three-slot holder,
''' carries record data as plain strings.
''' </summary>
Public Class cPrestazione
    Private _Prestazione As String
    Public ReadOnly Property prestazione() As String
        Get
            Return _Prestazione
        End Get
    End Property
    Sub New(ByVal pPrestazione As String)
        ' Trimmed once here; a Nothing mark throws, so callers must pass empty text instead.
        _Prestazione = pPrestazione.Trim
    End Sub
End Class


Public Class cPrestazioneCorsa
    Inherits cPrestazione
    Sub New(ByVal pprestazione As String)
        MyBase.New(pprestazione)
    End Sub
End Class

Public Class cPrestazioneAlto
    Inherits cPrestazione
    Private _Tentativo As String
    Private _Nulli As String
    Private _Progressioni As String
    Private _ClassificaF As String
    Private _GruppoProgressione As String
    Public ReadOnly Property GruppoProgressione() As String
        Get
            Return _GruppoProgressione
        End Get
    End Property

    Public ReadOnly Property Tentativo() As String
        Get
            Return _Tentativo
        End Get
    End Property
    Public ReadOnly Property nulli() As String
        Get
            Return _Nulli
        End Get
    End Property
    Public ReadOnly Property Progressioni() As String
        Get
            Return _Progressioni
        End Get
    End Property
    Public ReadOnly Property ClassificaF() As String
        Get
            Return _ClassificaF
        End Get
    End Property
    ''' <summary>
    ''' Every extra value is trimmed as well, so none of these arguments may be Nothing.
    ''' </summary>
    Public Sub New(ByVal pPrestazione As String, ByVal pTentativo As String, ByVal pNulli As String, ByVal pProgressioni As String, ByVal pClassificaF As String, ByVal pGruppoProgressione As String)
        MyBase.New(pPrestazione)
        _Tentativo = pTentativo.Trim
        _Nulli = pNulli.Trim
        _Progressioni = pProgressioni.Trim
        _ClassificaF = pClassificaF.Trim
        _GruppoProgressione = pGruppoProgressione.Trim
    End Sub

End Class

Public Class cPrestazioneLancioLungoPeso
    Inherits cPrestazione
    Public Vento As String
    ''' <summary>
    ''' Both arrays have seven slots, 0 to 6. Slot 0 stays Nothing, and attempts 1 to 6 sit at their
    ''' own number. Unlike the base mark, these values are stored untrimmed.
    ''' </summary>
    Public _Vento(6) As String
    Public _Prestazioni(6) As String
    Public Sub New(ByVal pPrestazione As String,
               ByVal p1 As String,
               ByVal p2 As String,
               ByVal p3 As String,
               ByVal p4 As String,
               ByVal p5 As String,
               ByVal p6 As String,
               ByVal v1 As String,
               ByVal v2 As String,
               ByVal v3 As String,
               ByVal v4 As String,
               ByVal v5 As String,
               ByVal v6 As String,
               ByVal v As String)
        MyBase.New(pPrestazione)
        _Prestazioni(1) = p1
        _Prestazioni(2) = p2
        _Prestazioni(3) = p3
        _Prestazioni(4) = p4
        _Prestazioni(5) = p5
        _Prestazioni(6) = p6
        _Vento(1) = v1
        _Vento(2) = v2
        _Vento(3) = v3
        _Vento(4) = v4
        _Vento(5) = v5
        _Vento(6) = v6
        ' Vento holds the wind of the best mark, separate from the per-attempt winds.
        Vento = v
    End Sub


End Class

Public Class cPrestazioneStaffetta
    Inherits cPrestazione


    Sub New(ByVal pPrestazione As String)
        MyBase.New(pPrestazione)
    End Sub

End Class


Public Class Progressione
    Private _Turno As String
    Private _Gruppo As String
    Private _Numero As Int32
    Private _Misura As String
    Private _Nulli As String
    ''' <summary>
    ''' The only mutable value: it starts empty in the constructor, while turn, group, number and
    ''' measure are fixed.
    ''' </summary>
    Public Property nulli() As String
        Get
            Return _Nulli
        End Get
        Set(value As String)
            _Nulli = value
        End Set
    End Property
    Public ReadOnly Property Turno() As String
        Get
            Return _Turno
        End Get
    End Property

    Public ReadOnly Property Gruppo() As String
        Get
            Return _Gruppo
        End Get
    End Property
    Public ReadOnly Property Numero() As Int32
        Get
            Return _Numero
        End Get
    End Property
    Public ReadOnly Property Misura() As String
        Get
            Return _Misura
        End Get
    End Property
    Public Sub New(ByVal pTurno As String, ByVal pGruppo As String, ByVal pNumero As Int32, ByVal pMisura As String)
        _Turno = pTurno
        _Numero = pNumero
        _Gruppo = pGruppo
        _Misura = pMisura
        _Nulli = ""

    End Sub

End Class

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
    Public Sub New()
        ' Chains to the full constructor with eleven empty strings, so a blank record has no
        ' Nothing fields.
        Me.New("", "", "", "", "", "", "", "", "", "", "")
    End Sub
    ''' <summary>
    ''' The parameter order differs from the field order: pGaraFed fills gara, and pIsIndoor, which
    ''' comes last, fills IsIndoor.
    ''' </summary>
    Public Sub New(ByVal pTipoRecord As String, ByVal pprestazione As String, ByVal pvento As String, _
                   ByVal pNazioneAtleta As String, ByVal pAtleta As String, ByVal pData As String, _
                   ByVal pLuogo As String, ByVal pPeso As String, ByVal pGaraFed As String, ByVal pCategoria As String, _
                   ByVal pIsIndoor As String)
        TipoRecord = pTipoRecord
        Prestazione = pprestazione
        Vento = pvento
        NazioneAtleta = pNazioneAtleta
        IsIndoor = pIsIndoor
        Atleta = pAtleta
        data = pData
        luogo = pLuogo
        gara = pGaraFed
        categoria = pCategoria
        peso = pPeso

    End Sub

End Class

Public Class officialRecords
    ''' <summary>
    ''' An upper bound of 2 gives three slots. The constructor fills each slot with a blank record,
    ''' so none of them is Nothing.
    ''' </summary>
    Public Records(2) As OfficialRecord
    Public Sub New()
        For ind As Int32 = 0 To 2
            Records(ind) = New OfficialRecord
        Next
    End Sub
End Class
