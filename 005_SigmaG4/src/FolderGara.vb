''' <summary>
''' Groups race ids under a folder with a type, id and description. All four values are set once by
''' the constructor and exposed read-only. The id list is stored by reference, not copied, so
''' changes the caller makes to it later show through GareID.
''' </summary>
Public Class FolderGara
    Private _TipoFolder As String
    Private _IDFolder As String
    Private _DescrizioneFolder As String
    Private _GareID As List(Of String)
    Public ReadOnly Property GareID As List(Of String)
        Get
            Return _GareID
        End Get
    End Property
    Public ReadOnly Property TipoFolder As String
        Get
            Return _TipoFolder
        End Get
    End Property
    Public ReadOnly Property IDFolder As String
        Get
            Return _IDFolder
        End Get
    End Property
    Public ReadOnly Property DescrizioneFolder As String
        Get
            Return _DescrizioneFolder
        End Get
    End Property
    Public Sub New(ByVal pTipoFolder As String, ByVal pIDFolder As String, ByVal pDescrizioneFolder As String, ByVal pGareID As List(Of String))
        _TipoFolder = pTipoFolder
        _IDFolder = pIDFolder
        _DescrizioneFolder = pDescrizioneFolder
        _GareID = pGareID
    End Sub
End Class
