''' <summary>
''' Immutable bundle of a text, a display group name and one integer transparency value for each of
''' three layers. All values are set once in the constructor and exposed read-only.
''' </summary>
Public Class DisplayTextParameters
    Private _Text As String
    Private _DisplayGroup As String
    Private _DisplaytrasparencyLayer1 As Integer
    Private _DisplaytrasparencyLayer2 As Integer
    Private _DisplaytrasparencyLayer3 As Integer

    Public ReadOnly Property Text As String
        Get
            Return _Text
        End Get
    End Property
    Public ReadOnly Property DisplayGroup As String
        Get
            Return _DisplayGroup
        End Get
    End Property
    Public ReadOnly Property DisplaytrasparencyLayer1 As Integer
        Get
            Return _DisplaytrasparencyLayer1
        End Get
    End Property
    Public ReadOnly Property DisplaytrasparencyLayer2 As Integer
        Get
            Return _DisplaytrasparencyLayer2
        End Get
    End Property
    Public ReadOnly Property DisplaytrasparencyLayer3 As Integer
        Get
            Return _DisplaytrasparencyLayer3
        End Get
    End Property
    ''' <summary>
    ''' Arguments are stored as given, with no range check on the transparency values and no null
    ''' check on the strings.
    ''' </summary>
    Public Sub New(pText As String, pDisplayGroup As String, pDisplayTrasparencyLayer1 As Integer, pDisplayTrasparencyLayer2 As Integer, pDisplayTrasparencyLayer3 As Integer)
        _Text = pText
        _DisplayGroup = pDisplayGroup
        _DisplaytrasparencyLayer1 = pDisplayTrasparencyLayer1
        _DisplaytrasparencyLayer2 = pDisplayTrasparencyLayer2
        _DisplaytrasparencyLayer3 = pDisplayTrasparencyLayer3
    End Sub

End Class
