''' <summary>
''' impostazioni schermo video - può essere usato per altre finalità
''' </summary>
''' <remarks></remarks>
Public Class DisplayTextParameters
    Private _Text As String
    Private _DisplayGroup As String
    ''' <summary>
    ''' The three per-layer transparency values are stored exactly as passed; this class applies no
    ''' range or meaning to them.
    ''' </summary>
    Private _DisplaytrasparencyLayer1 As Integer
    Private _DisplaytrasparencyLayer2 As Integer
    Private _DisplaytrasparencyLayer3 As Integer

    Public ReadOnly Property Text() As String
        Get
            Return _Text
        End Get
    End Property

    ''' <summary>
    ''' DisplayGroup is a free-form string that is passed through untouched.
    ''' </summary>
    Public ReadOnly Property DisplayGroup() As String
        Get
            Return _DisplayGroup
        End Get
    End Property

    Public ReadOnly Property DisplaytrasparencyLayer1() As Integer
        Get
            Return _DisplaytrasparencyLayer1
        End Get
    End Property
    Public ReadOnly Property DisplaytrasparencyLayer2() As Integer
        Get
            Return _DisplaytrasparencyLayer2
        End Get
    End Property
    Public ReadOnly Property DisplaytrasparencyLayer3() As Integer
        Get
            Return _DisplaytrasparencyLayer3
        End Get
    End Property

    ''' <summary>
    ''' This constructor is the only place where values are set. Every property has only a Get, so
    ''' an instance cannot change after construction.
    ''' </summary>
    Sub New(ByVal pText As String, ByVal pDisplayGroup As String, ByVal pDisplayTrasparencyLayer1 As Integer, ByVal pDisplayTrasparencyLayer2 As Integer, ByVal pDisplayTrasparencyLayer3 As Integer)
        _Text = pText
        _DisplayGroup = pDisplayGroup
        _DisplaytrasparencyLayer1 = pDisplayTrasparencyLayer1
        _DisplaytrasparencyLayer2 = pDisplayTrasparencyLayer2
        _DisplaytrasparencyLayer3 = pDisplayTrasparencyLayer3
    End Sub
End Class
