''' <summary>
''' Read-only holder for a folder of competitions: a type, an id, a description and the list of
''' competition ids it groups. All values are set once in the constructor and only read afterwards.
''' </summary>
Public Class FolderGara

    Private _TipoFolder As String
    Private _IDFolder As String
    Private _DescrizioneFolder As String
    Private _GareID As List(Of String)


    Public ReadOnly Property GareID() As List(Of String)
        Get
            Return _GareID
        End Get
    End Property

    Public ReadOnly Property TipoFolder() As String
        Get
            Return _TipoFolder
        End Get
    End Property
    Public ReadOnly Property IDFolder() As String
        Get
            Return _IDFolder
        End Get
    End Property
    Public ReadOnly Property DescrizioneFolder() As String
        Get
            Return _DescrizioneFolder
        End Get
    End Property
    ''' <summary>
    ''' The list is stored by reference, so later changes the caller makes to it show through
    ''' GareID.
    ''' </summary>
    Public Sub New(pTipoFolder As String, pIDFolder As String, pDescrizioneFolder As String, pGareID As List(Of String))
        _TipoFolder = pTipoFolder
        _IDFolder = pIDFolder
        _DescrizioneFolder = pDescrizioneFolder
        _GareID = pGareID
    End Sub

End Class
