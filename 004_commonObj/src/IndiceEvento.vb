''' <summary>
''' Describes one scheduled event by race, phase and event ids, kept both as the given strings and
''' as parsed integers. It also holds the date and time text and the combined Date. Only Descrizione
''' can be changed after construction.
''' </summary>
Public Class IndiceEvento
    Private _GaraId As String
    Private _FaseID As String
    Private _nFaseId As Integer
    Private _EventoID As String
    Private _nEventoId As Integer
    Private _Descrizione As String
    Private _Data As String
    Private _Ora As String
    Private _datetime As Date


    Public ReadOnly Property Data As String
        Get
            Return _Data
        End Get
    End Property
    Public ReadOnly Property Ora As String
        Get
            Return _Ora
        End Get
    End Property
    Public ReadOnly Property datetime As Date
        Get
            Return _datetime
        End Get
    End Property
    Public ReadOnly Property GaraID As String
        Get
            Return _GaraId
        End Get
    End Property

    Public ReadOnly Property FaseID As String
        Get
            Return _FaseID
        End Get
    End Property
    Public ReadOnly Property nFaseID As Integer
        Get
            Return _nFaseId
        End Get
    End Property

    Public ReadOnly Property EventoID As String
        Get
            Return _EventoID
        End Get
    End Property

    Public ReadOnly Property nEventoID As Integer
        Get
            Return _nEventoId
        End Get
    End Property

    Public Property Descrizione As String
        Get
            Return _Descrizione
        End Get
        Set(value As String)
            _Descrizione = value
        End Set
    End Property

    ''' <summary>
    ''' The phase and event ids must be integer text, or Integer.Parse throws FormatException. For
    ''' example, "03" becomes 3, and Manifestazione uses these integers to index Fasi and
    ''' SingoliEventi.
    ''' </summary>
    Public Sub New(ByVal pGaraID As String, ByVal pFaseID As String, ByVal pEventoID As String, ByVal pDescrizione As String, ByVal pdata As String, ByVal pora As String)
        _GaraId = pGaraID
        _FaseID = pFaseID
        _EventoID = pEventoID
        _Descrizione = pDescrizione
        _Data = pdata
        _Ora = pora
        _nFaseId = Integer.Parse(pFaseID)
        _nEventoId = Integer.Parse(pEventoID)
        _datetime = utils.getdateFormDataOraString(pdata, pora)
    End Sub

    ''' <summary>
    ''' Returning Descrizione lets the object be added directly to list controls and show its
    ''' description.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return _Descrizione
    End Function
End Class
