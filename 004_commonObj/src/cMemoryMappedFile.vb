' Wraps a named memory-mapped file that other code can reach by the same name. One side calls
' Create with a size, another calls Open, and both then move bytes with Write and Read. Create and
' Open report failure by returning False instead of throwing, and status shows whether a mapping
' is held. Read and Write need Create or Open to have succeeded first.
Imports System.IO.MemoryMappedFiles
Public Enum MemoryfileStatusEnum
    Open = 1
    Closed = 0
End Enum
Public Class cMemoryMappedFile
    Implements IDisposable


    Private m_Filename As String
    Private m_File As MemoryMappedFile
    ''' <summary>
    ''' Set only by Create; after Open it stays 0, because the size of an existing mapping is not
    ''' read.
    ''' </summary>
    Private m_Lenght As Long = 0
    Private m_bytes() As Byte = {}

    Public ReadOnly Property status As MemoryfileStatusEnum
        Get
            If m_File Is Nothing Then
                Return MemoryfileStatusEnum.Closed
            Else
                Return MemoryfileStatusEnum.Open
            End If
        End Get
    End Property
    Public ReadOnly Property Lenght As Long
        Get
            Return m_Lenght
        End Get
    End Property
    Public ReadOnly Property Filename As String
        Get
            Return m_Filename
        End Get
    End Property
    Public Sub New()
        Me.New("MemoryMappedFile")
    End Sub

    Public Sub New(FilenaName As String)
        m_Filename = FilenaName
    End Sub

    ''' <summary>
    ''' Returns False if the mapping cannot be made, for example when a mapping with this name
    ''' already exists; the stored length is then left unchanged.
    ''' </summary>
    Public Function Create(Lenght As Long) As Boolean
        Try
            m_File = MemoryMappedFile.CreateNew(m_Filename, Lenght)
            m_Lenght = Lenght
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Open() As Boolean
        Try
            m_File = MemoryMappedFile.OpenExisting(m_Filename)
            Return True
        Catch ex As Exception
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Copies p_lenght bytes starting at p_offset into m_bytes, which is reallocated to exactly
    ''' that size on each call, so earlier contents are lost.
    ''' </summary>
    Public Function Read(p_offset As Long, ByVal p_lenght As Int32) As Boolean
        Using accessor As MemoryMappedViewAccessor = m_File.CreateViewAccessor(p_offset, p_lenght)
            ReDim m_bytes(p_lenght - 1)
            accessor.ReadArray(0, m_bytes, 0, p_lenght)


        End Using
        Return True
    End Function
    ''' <summary>
    ''' Writing always starts at offset 0 and covers exactly Bytes.Length bytes of the mapping.
    ''' </summary>
    Public Function Write(ByVal Bytes() As Byte) As Boolean
        ' Write
        Using accessor As MemoryMappedViewAccessor = m_File.CreateViewAccessor(0, Bytes.Length)
            accessor.WriteArray(0, Bytes, 0, Bytes.Length)

        End Using
        Return True
    End Function


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If m_File IsNot Nothing Then
                    m_File.Dispose()
                End If


            End If

        End If
        ' The flag is set even when disposing is False, so later calls release nothing.
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub



#End Region


End Class
