''' <summary>
''' Describes one scheduled event of a race phase for an index list. It keeps the race, phase and
''' event ids as text, keeps the phase and event ids also as integers, and stores a description. The
''' date and time are kept both as raw strings and as one DateTime built by a utility. ToString
''' returns the description, so anything that displays the object shows that text.
''' </summary>
Public Class IndiceEvento
    Private _GaraId As String
    Private _FaseID As String
    Private _nFaseId As Int32
    Private _EventoID As String
    Private _nEventoId As Int32
    Private _Descrizione As String
    Private _Data As String
    Private _Ora As String
    Private _datetime As DateTime
    Public ReadOnly Property Data As String
        Get
            Return (_Data)
        End Get
    End Property
    Public ReadOnly Property Ora As String
        Get
            Return (_Ora)
        End Get
    End Property
    Public ReadOnly Property datetime() As DateTime
        Get
            Return _datetime
        End Get
    End Property
    Public ReadOnly Property GaraID As String
        Get
            Return (_GaraId)
        End Get
    End Property
    Public ReadOnly Property FaseID As String
        Get
            Return (_FaseID)
        End Get
    End Property
    Public ReadOnly Property nFaseID As Int32
        Get
            Return (_nFaseId)
        End Get
    End Property
    Public ReadOnly Property EventoID As String
        Get
            Return (_EventoID)
        End Get
    End Property
    Public ReadOnly Property nEventoID As Int32
        Get
            Return (_nEventoId)
        End Get
    End Property
    ''' <summary>
    ''' The only value that can change after construction; ToString reflects any change.
    ''' </summary>
    Public Property Descrizione() As String
        Get
            Return (_Descrizione)
        End Get
        Set(ByVal Value As String)
            _Descrizione = Value
        End Set
    End Property

    ''' <summary>
    ''' Both ids must be integer text. Int32.Parse throws on Nothing or non-numeric input, so a bad
    ''' id makes construction fail instead of leaving a default value.
    ''' </summary>
    Public Sub New(ByVal pGaraID As String, ByVal pFaseID As String, ByVal pEventoID As String, ByVal pDescrizione As String, ByVal pdata As String, ByVal pora As String)
        _GaraId = pGaraID
        _FaseID = pFaseID
        _EventoID = pEventoID
        _Descrizione = pDescrizione
        _Data = pdata
        _Ora = pora
        _nFaseId = Int32.Parse(pFaseID)
        _nEventoId = Int32.Parse(pEventoID)
        ' Data and Ora are also kept unchanged above, so the raw strings and the combined DateTime
        ' come from the same input.
        _datetime = utils.getdateFormDataOraString(pdata, pora)
    End Sub
    Public Overrides Function ToString() As String
        Return (_Descrizione)
    End Function

End Class
