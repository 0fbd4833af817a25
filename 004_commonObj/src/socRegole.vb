' Describes a club ranking rule by code, full description and short description, and extends it
' with one team's ranking result. All values are text set once in the constructors and exposed
' read-only.
Option Strict On
Option Explicit On
Public Class SocRegole
    Private _Codice As String
    Private _Descrizione As String
    Private _DescrBreve As String
    Public ReadOnly Property codice As String
        Get
            Return _Codice
        End Get
    End Property
    Public ReadOnly Property Descrizione As String
        Get
            Return _Descrizione
        End Get
    End Property
    Public ReadOnly Property DescrBreve As String
        Get
            Return _DescrBreve
        End Get
    End Property


    Public Sub New(ByVal pcodice As String, ByVal pdescrizione As String, ByVal pdescrbreve As String)
        _Codice = pcodice
        _Descrizione = pdescrizione
        _DescrBreve = pdescrbreve
    End Sub

    ''' <summary>
    ''' Because this returns the description, any control or string formatting that calls ToString
    ''' shows the rule's full name instead of the type name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return _Descrizione
    End Function

End Class
Public Class SocRegole_Classifica
    Inherits SocRegole
    Private _Classifica As String
    Private _Punti As String
    Private _Num_GareComponenti As String
    Private _Squadra As String

    Public ReadOnly Property Squadra As String
        Get
            Return _Squadra
        End Get

    End Property

    Public ReadOnly Property Num_GareComponenti As String
        Get
            Return _Num_GareComponenti
        End Get

    End Property

    Public ReadOnly Property Classifica As String
        Get
            Return _Classifica

        End Get
    End Property
    Public ReadOnly Property Punti As String
        Get
            Return _Punti
        End Get
    End Property
    ''' <summary>
    ''' Placing, points and the count of component events are stored as text, without parsing or
    ''' trimming, so they compare as strings unless converted.
    ''' </summary>
    Public Sub New(pcodice As String, pdescrizione As String, pdescrbreve As String, ByVal pClassifica As String, ByVal pPunti As String, ByVal pnum_GareComponenti As String, ByVal pSquadra As String)
        MyBase.New(pcodice, pdescrizione, pdescrbreve)
        _Classifica = pClassifica
        _Squadra = pSquadra
        _Punti = pPunti
        _Num_GareComponenti = pnum_GareComponenti
    End Sub
End Class
