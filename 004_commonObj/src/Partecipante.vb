''' <summary>
''' A participant with a description and a Società built from the constructor's team and society
''' fields. The Soc properties pass through to that object, and nothing can be changed after
''' construction.
''' </summary>
Public Class Partecipante
    Private _Descrizione As String
    Private _Soc As Società

    Public ReadOnly Property Soc As Società
        Get
            Return _Soc
        End Get
    End Property
    Public ReadOnly Property Descrizione As String
        Get
            Return _Descrizione
        End Get
    End Property

    Public ReadOnly Property SocDescrizioneAbbreviata As String
        Get
            Return _Soc.SocDescrizioneAbbreviata
        End Get
    End Property

    Public ReadOnly Property SocCodRegione As String
        Get
            Return _Soc.SocCodRegione
        End Get
    End Property

    Public ReadOnly Property SocCodProvincia As String
        Get
            Return _Soc.SocCodProvincia
        End Get
    End Property

    Public ReadOnly Property SocDescrizione As String
        Get
            Return _Soc.SocDescrizione
        End Get
    End Property

    Public ReadOnly Property Squadra As String
        Get
            Return _Soc.Squadra
        End Get
    End Property


    ''' <summary>
    ''' pDescrizione comes first here but stays with Partecipante. Società receives pSquadra first,
    ''' followed by the society description, abbreviation, region and province codes.
    ''' </summary>
    Public Sub New(pDescrizione As String, pSquadra As String, pSocDescrizione As String, pSocDescrizioneAbbreviata As String, pSocCodRegione As String, pSocCodProvincia As String)
        _Soc = New Società(pSquadra, pSocDescrizione, pSocDescrizioneAbbreviata, pSocCodRegione, pSocCodProvincia)
        _Descrizione = pDescrizione
    End Sub

End Class
