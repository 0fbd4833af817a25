Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Public Class g_Serializer
    ''' <summary>
    ''' Writes to a file beside the program and replaces any existing one. The object's runtime type
    ''' decides the XML layout.
    ''' </summary>
    Public Shared Sub Serialize(ByVal Filename As String, ByVal objToSerialize As Object)

        'Set up an XML serializer, passing it the type of the object to serialize
        Dim xmlSerializer As New XmlSerializer(objToSerialize.GetType())

        'Create a stream to serialize to
        Using streamWriter As New StreamWriter(AppDomain.CurrentDomain.BaseDirectory & Filename)

        'Serialize the object to the stream
        xmlSerializer.Serialize(streamWriter, objToSerialize)
        streamWriter.Close()
        End Using

    End Sub

    ''' <summary>
    ''' The passed object only selects the type. A missing file returns Nothing, not that object,
    ''' and other errors reach the caller.
    ''' </summary>
    Public Shared Function DeSerialize(Filename As String, ByVal objToDeSerialize As Object) As Object
        'Set up an XML serializer, passing it the type of the object to deserialize
        Dim xmlSerializer As New XmlSerializer(objToDeSerialize.GetType())

        'Read the object back from the file
        Try

            Using fs As New FileStream(AppDomain.CurrentDomain.BaseDirectory & Filename, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim reader As XmlReader = XmlReader.Create(fs, New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Ignore, .XmlResolver = Nothing})
            objToDeSerialize = xmlSerializer.Deserialize(reader)

            'Close the stream
            fs.Close()
            fs.Dispose()
            End Using
        Catch ex As FileNotFoundException
            Return Nothing
        End Try

        Return objToDeSerialize
    End Function
End Class
