''' <summary>
''' Definisce la Foldergara in base ai tipi (Tipofolder : TIPO OPPURE CATEGORIORICERCA presente nella Athleticlistprefs) 
''' dove IDFolder è il contrutto della chiave / o codice del tipo  manifestando il tipo logico di raccolta ad esempio per un tipo = ASSOLUTI  
''' in presenza di codifica  di un folder = <CAT><FIDAL><ROMANI></FIDAL><FIDAL><ASSOLUTI></FIDAL></CAT>  la chiave del folder è 
''' <type>FIDAL\ASSOLUTI\ </type>  o piu fedelmente  
''' <type>FOLDER\FIDAL\ASSOLUTI\ </type>  
''' </summary>
''' <remarks> Non farsi trarre in inganno dalla definizione della CLasse un FolderGara non è la descrizione di un folder ma "Un folder =" FolderGara
''' </remarks>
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


    Public ReadOnly Property TipoFolder() As String
        Get
            Return _TipoFolder
        End Get

    End Property

    ''' <summary>
    ''' E' il Codice del Folder inserito nella struttura della cartella.
    ''' </summary>
    ''' <value> La composizione 
    ''' <type>nomecartella \ nomecartella</type>
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IDFolder() As String
        Get
            Return _IDFolder
        End Get

    End Property

    ''' <summary>
    ''' Nome del Folder ( il nome della Folder di ultimo livello per capirci)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DescrizioneFolder() As String
        Get
            Return _DescrizioneFolder
        End Get

    End Property

    ''' <summary>
    ''' pGareID is stored as given, not copied. Later changes made by the caller show through
    ''' GareID, and GareID hands out that same list, so only the reference is read-only. No
    ''' argument is checked, and any of them may be Nothing.
    ''' </summary>
    Public Sub New(pTipoFolder As String, pIDFolder As String, pDescrizioneFolder As String, pGareID As List(Of String))
        _TipoFolder = pTipoFolder
        _IDFolder = pIDFolder
        _DescrizioneFolder = pDescrizioneFolder
        _GareID = pGareID
    End Sub
End Class
