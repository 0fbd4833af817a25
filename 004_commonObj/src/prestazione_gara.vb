' Holds performance values for an entrant, with one class per shape of discipline data.
' cPrestazione keeps the trimmed main result, and cPrestazioneCorsa and cPrestazioneStaffetta add
' nothing to it. cPrestazioneAlto adds the attempt string with per-character access, misses,
' progression text and a list of progression entries. cPrestazioneLancioLungoPeso keeps six
' results with six wind readings. Progressione is a separate holder for one progression step, and
' only its miss text can change after creation.
Option Strict On

Public Class cPrestazione
    Private _Prestazione As String
    Public ReadOnly Property prestazione As String

        Get
            Return _Prestazione
        End Get

    End Property
    Public Sub New(ByVal pPrestazione As String)
        ' The result is trimmed, so pPrestazione must not be Nothing.
        _Prestazione = pPrestazione.Trim
    End Sub

End Class

Public Class cPrestazioneCorsa
    Inherits cPrestazione
    Public Sub New(ByVal pprestazione As String)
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
    ''' <summary>
    ''' Public list that the constructor only creates empty; callers add entries to it.
    ''' </summary>
    Public Lista_Progressioni As List(Of singola_Progressione)

    Public ReadOnly Property Tentativo1 As String
        Get
            ' Tentativo1 to Tentativo3 read characters 0, 1 and 2 of the trimmed attempt string,
            ' or return empty text when it is too short. For "AB", Tentativo1 is "A", Tentativo2
            ' is "B" and Tentativo3 is "".
            If _Tentativo.Length > 0 Then
                Return _Tentativo.Substring(0, 1)
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property Tentativo2 As String
        Get
            If _Tentativo.Length > 1 Then
                Return _Tentativo.Substring(1, 1)
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property Tentativo3 As String
        Get
            If _Tentativo.Length > 2 Then
                Return _Tentativo.Substring(2, 1)
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property GruppoProgressione As String
        Get
            Return _GruppoProgressione
        End Get
    End Property

    Public ReadOnly Property Tentativo As String
        Get
            Return _Tentativo
        End Get
    End Property
    Public ReadOnly Property nulli As String
        Get
            Return _Nulli
        End Get
    End Property
    Public Property Progressioni As String

        Get
            Return _Progressioni
        End Get

        Set(value As String)
            _Progressioni = value
        End Set
    End Property
    Public ReadOnly Property ClassificaF As String
        Get
            Return _ClassificaF
        End Get
    End Property
    Public Sub New(ByVal pPrestazione As String, ByVal pTentativo As String, ByVal pNulli As String, ByVal pProgressioni As String, ByVal pClassificaF As String, ByVal pGruppoProgressione As String)
        MyBase.New(pPrestazione)
        ' Every text argument is trimmed, so none of them may be Nothing.
        _Tentativo = pTentativo.Trim
        _Nulli = pNulli.Trim
        _Progressioni = pProgressioni.Trim
        _ClassificaF = pClassificaF.Trim
        _GruppoProgressione = pGruppoProgressione.Trim
        Lista_Progressioni = New List(Of singola_Progressione)

    End Sub


End Class

Public Class cPrestazioneLancioLungoPeso
    Inherits cPrestazione
    Public Vento As String
    ''' <summary>
    ''' Both arrays have seven slots, 0 to 6. The constructor fills 1 to 6, so slot n holds argument
    ''' pn or vn, and slot 0 stays Nothing.
    ''' </summary>
    Public _Vento(6) As String
    Public _Prestazioni(6) As String

    Public Sub New(ByVal pPrestazione As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String, ByVal v1 As String, ByVal v2 As String, ByVal v3 As String, ByVal v4 As String, ByVal v5 As String, ByVal v6 As String, ByVal v As String)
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
        ' A single wind value, stored separately from the six per-slot readings.
        Vento = v
    End Sub

End Class

Public Class cPrestazioneStaffetta
    Inherits cPrestazione
    Public Sub New(ByVal pPrestazione As String)
        MyBase.New(pPrestazione)
    End Sub
End Class

Public Class Progressione
    Private ReadOnly _Turno As String
    Private ReadOnly _Gruppo As String
    Private ReadOnly _Numero As Integer
    Private ReadOnly _Misura As String
    ''' <summary>
    ''' The only mutable field; it starts as an empty string, while turn, group, number and measure
    ''' are fixed at construction.
    ''' </summary>
    Private _Nulli As String

    Public Property Nulli As String
        Get
            Return _Nulli
        End Get
        Set(value As String)
            _Nulli = value
        End Set
    End Property

    Public ReadOnly Property Turno As String
        Get
            Return _Turno
        End Get
    End Property

    Public ReadOnly Property Gruppo As String
        Get
            Return _Gruppo
        End Get
    End Property

    Public ReadOnly Property Numero As Integer
        Get
            Return _Numero
        End Get
    End Property

    Public ReadOnly Property Misura As String
        Get
            Return _Misura
        End Get
    End Property

    ''' <summary>
    ''' Values are stored as given, without trimming.
    ''' </summary>
    Public Sub New(ByVal pTurno As String, ByVal pGruppo As String, ByVal pNumero As Integer, ByVal pMisura As String)
        _Turno = pTurno
        _Numero = pNumero
        _Gruppo = pGruppo
        _Misura = pMisura
        _Nulli = ""
    End Sub
End Class
