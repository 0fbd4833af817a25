' Saves and loads objects as XML files, choosing the serializer from the runtime type of the
' object passed in. It also copies objects in memory through a binary round trip.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Public Class g_Serializer
    ''' <summary>
    ''' StreamWriter replaces the contents of any existing file with this name.
    ''' </summary>
    Public Shared Sub Serialize(Filename As String, objToSerialize As Object)

        Dim serializer As XmlSerializer = New XmlSerializer(objToSerialize.GetType())

        'Create or open the instances file
        Using sw As StreamWriter = New StreamWriter(Filename)

        serializer.Serialize(sw, objToSerialize)

        sw.Close()
        End Using

    End Sub
    ''' <summary>
    ''' The passed object supplies only the type and the fallback. When it is Nothing, no file is
    ''' read and Nothing is returned; a missing file also returns Nothing, and other read or format
    ''' errors propagate.
    ''' </summary>
    Public Shared Function DeSerialize(Filename As String, objToDeSerialize As Object) As Object
        If Not objToDeSerialize Is Nothing Then
            Dim serializer As XmlSerializer = New XmlSerializer(objToDeSerialize.GetType())
            Try

                Using fs As IO.FileStream = New IO.FileStream(Filename, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                Dim settings As XmlReaderSettings = New XmlReaderSettings()
                ' Documents containing a DTD are rejected, and no external resources are resolved.
                settings.DtdProcessing = DtdProcessing.Prohibit
                settings.XmlResolver = Nothing
                Using reader As XmlReader = XmlReader.Create(fs, settings)
                    objToDeSerialize = serializer.Deserialize(reader)
                End Using
                fs.Close()
                fs.Dispose()
                End Using

            Catch ex As FileNotFoundException
                Return Nothing

            End Try

        End If
        Return objToDeSerialize
    End Function


    ''' <summary>
    ''' Every object in the graph must be marked Serializable; any failure returns Nothing.
    ''' </summary>
    Public Shared Function Deep_Clone(ByVal objToSerialize As Object) As Object
        Dim ret As Object = Nothing
        Try
            Dim ms As Stream = New MemoryStream
            Dim bf As Runtime.Serialization.Formatters.Binary.BinaryFormatter = New Runtime.Serialization.Formatters.Binary.BinaryFormatter

            ' Used for Serialize and Deserialize
            bf.Serialize(ms, objToSerialize)
            ' Rewinds the stream so deserialization starts at the first written byte.
            ms.Position = 0
            ret = bf.Deserialize(ms)

        Catch ex As Exception
            Return Nothing

        End Try
        Return ret

    End Function
End Class
