' Saves an object as XML in a file under the application's base directory and reads it back,
' taking the XML shape from the runtime type of the object passed in.
Imports System.Xml.Serialization
Imports System.IO

Public Class g_Serializer

    Public Shared Sub Serialize(ByVal Filename As String, ByVal objToSerialize As Object)
        'Create the serialiser
        Dim redXmlSer As New XmlSerializer(objToSerialize.GetType)

        'Write end create file
        Dim writerFileStream As New StreamWriter(AppDomain.CurrentDomain.BaseDirectory & Filename)

        redXmlSer.Serialize(writerFileStream, objToSerialize)

        'Clean up
        writerFileStream.Close()
    End Sub
    ''' <summary>
    ''' The passed object only supplies the type to read; a successful read replaces it.
    ''' </summary>
    Public Shared Function DeSerialize(ByVal Filename As String, ByVal objToDeSerialize As Object) As Object
        'Create the serialiser
        Dim redXmlSer As New XmlSerializer(objToDeSerialize.GetType)
        Dim MyFileStream As FileStream = Nothing

        Try
            MyFileStream = New FileStream(AppDomain.CurrentDomain.BaseDirectory & Filename, _
                                          FileMode.Open, _
                                           FileAccess.Read, FileShare.Read)

            'Try Deserialize
            objToDeSerialize = redXmlSer.Deserialize(MyFileStream)

            MyFileStream.Close()
            MyFileStream.Dispose()
        Catch ex As System.IO.FileNotFoundException
            ' A missing file yields Nothing, while other failures such as malformed XML reach the
            ' caller.
            Return Nothing
        Finally
            If MyFileStream IsNot Nothing Then MyFileStream.Dispose()
        End Try

        Return objToDeSerialize
    End Function

End Class
