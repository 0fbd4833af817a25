''' <summary>
''' Holds read-only records built from string values. Società keeps a team code, a full and an
''' abbreviated description, and region and province codes. SocRegole keeps a code, a description
''' and a short description. SocRegole_Classifica extends SocRegole with a ranking, points, a count
''' in Num_GareComponenti and a team. Every value is set once in a constructor and exposed only
''' through read-only properties; numbers are kept as strings too.
''' </summary>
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
        Get
            Return _Squadra
        End Get
    End Property


    Public Sub New(ByVal pSquadra As String,
                  ByVal pSocDescrizione As String,
                  ByVal pSocDescrizioneAbbreviata As String,
                  ByVal pSocCodRegione As String,
                  ByVal pSocCodProvincia As String)

        _SocDescrizione = pSocDescrizione
        _SocDescrizioneAbbreviata = pSocDescrizioneAbbreviata
        _SocCodRegione = pSocCodRegione
        _SocCodProvincia = pSocCodProvincia
        ' Only the team value is trimmed, so " A12 " is stored as "A12" while the descriptions
        ' keep their spaces. Because Trim is called on pSquadra, it must not be Nothing.
        _Squadra = pSquadra.Trim
    End Sub
End Class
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
        Sub New(ByVal pcodice As String, ByVal pdescrizione As String, ByVal pdescrbreve As String)
            _Codice = pcodice
            _Descrizione = pdescrizione
            _DescrBreve = pdescrbreve
        End Sub
        ''' <summary>
        ''' Returning the description makes list controls and string concatenation show it instead
        ''' of the type name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _Descrizione
        End Function

    End Class
    ''' <summary>
    ''' Ranking and points are kept exactly as passed, so comparing them compares text: "10" sorts
    ''' before "9".
    ''' </summary>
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
        ''' The first three arguments go to the base constructor. The rest come in the order
        ''' Classifica, Punti, Num_GareComponenti, Squadra, which differs from the order of the
        ''' fields and properties.
        ''' </summary>
        Sub New(ByVal pcodice As String, ByVal pdescrizione As String, ByVal pdescrbreve As String, ByVal pClassifica As String, ByVal pPunti As String, ByVal pnum_GareComponenti As String, ByVal pSquadra As String)
            MyBase.New(pcodice, pdescrizione, pdescrbreve)
            _Classifica = pClassifica
            _Squadra = pSquadra
            _Punti = pPunti
            _Num_GareComponenti = pnum_GareComponenti

        End Sub

    End Class
