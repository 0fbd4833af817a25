''' <summary>
''' Read-only record of a club: team code, full and abbreviated description, and region and province
''' codes, set once by the constructor.
''' </summary>
Public Class Società
    Dim _Squadra As String
    ReadOnly Property SocDescrizioneAbbreviata() As String
        Get
            Return _SocDescrizioneAbbreviata
        End Get
    End Property
    ReadOnly Property SocCodRegione() As String
        Get
            Return _SocCodRegione
        End Get
    End Property
    ReadOnly Property SocCodProvincia() As String
        Get
            Return _SocCodProvincia
        End Get
    End Property
    ReadOnly Property SocDescrizione() As String
        Get
            Return _SocDescrizione
        End Get
    End Property
    ReadOnly Property Squadra() As String
        Get
            Return Me._Squadra
        End Get
    End Property
    Dim _SocDescrizione As String
    Dim _SocDescrizioneAbbreviata As String
    Dim _SocCodRegione As String
    Dim _SocCodProvincia As String
    Public Sub New(pSquadra As String, pSocDescrizione As String, pSocDescrizioneAbbreviata As String, pSocCodRegione As String, pSocCodProvincia As String)
        _SocDescrizione = pSocDescrizione
        _SocDescrizioneAbbreviata = pSocDescrizioneAbbreviata
        _SocCodRegione = pSocCodRegione
        _SocCodProvincia = pSocCodProvincia
        ' Only the team code is trimmed, so Squadra never carries outer spaces. A Nothing team
        ' code throws NullReferenceException here.
        _Squadra = pSquadra.Trim
    End Sub


End Class
