' Holds a club's identity as read-only text: team code, full name, short name, region code and
' province code, all set by the constructor.
Option Strict On
Public Class Società
    Private _Squadra As String
    Private _SocDescrizione As String
    Private _SocDescrizioneAbbreviata As String
    Private _SocCodRegione As String
    Private _SocCodProvincia As String
    Public ReadOnly Property SocDescrizioneAbbreviata As String
        Get
            Return _SocDescrizioneAbbreviata
        End Get
    End Property
    Public ReadOnly Property SocCodRegione As String

        Get
            Return _SocCodRegione
        End Get

    End Property
    Public ReadOnly Property SocCodProvincia As String

        Get
            Return _SocCodProvincia
        End Get

    End Property

    Public ReadOnly Property SocDescrizione As String
        Get
            Return _SocDescrizione
        End Get
    End Property

    Public ReadOnly Property Squadra As String
        'punto Squadra è un alias per la Società...
        Get
            Return _Squadra

        End Get
    End Property
    Public Sub New(ByVal pSquadra As String, ByVal pSocDescrizione As String, ByVal pSocDescrizioneAbbreviata As String, ByVal pSocCodRegione As String, ByVal pSocCodProvincia As String)
        _SocDescrizione = pSocDescrizione
        _SocDescrizioneAbbreviata = pSocDescrizioneAbbreviata
        _SocCodRegione = pSocCodRegione
        _SocCodProvincia = pSocCodProvincia
        ' Only the team code is trimmed, so pSquadra must not be Nothing; the other fields keep
        ' any surrounding spaces.
        _Squadra = pSquadra.Trim
    End Sub

End Class
