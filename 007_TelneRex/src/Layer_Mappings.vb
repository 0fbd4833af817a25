Imports commonObj
Imports commonObj.common

''' <summary>
''' One row of the template table: the template id a caller sends, the template file (mapping
''' name, without .xml), the layer and group names, and the scene slot it lands on.
''' </summary>
<Serializable()> Public Class Layer_Mapping
    Public Template_Id As String = ""
    Public Mapping_Name As String = ""
    Public Layer_Name As String = ""
    Public Group As String = ""
    Public LayerId As Layer_Controllers = Layer_Controllers.Generic

    Public Sub New()
    End Sub

    Public Sub New(p_Template_Id As String, p_Mapping_Name As String, p_Layer_Name As String, p_Group As String, p_LayerId As Layer_Controllers)
        Template_Id = p_Template_Id
        Mapping_Name = p_Mapping_Name
        Layer_Name = p_Layer_Name
        Group = p_Group
        LayerId = p_LayerId
    End Sub
End Class

''' <summary>
''' The template table, saved as XML to the path given to New.
''' </summary>
<Serializable()> Public Class Layer_Mappings
    Public Mapping As New List(Of Layer_Mapping)
    Private m_FilePath As String = ""

    Public Sub New()
    End Sub

    Public Sub New(p_FilePath As String)
        m_FilePath = p_FilePath
    End Sub

    ''' <summary>
    ''' Callers send the template id or the template file name, in any letter case: the id is
    ''' matched first, then the file name. The first matching row wins; Nothing when none match.
    ''' </summary>
    Public Function Get_LayerMapping_by_Template_id(p_Template_Id As String) As Layer_Mapping
        Dim res As Layer_Mapping = Mapping.Find(Function(m) String.Equals(m.Template_Id, p_Template_Id, StringComparison.OrdinalIgnoreCase))
        If res Is Nothing Then
            res = Mapping.Find(Function(m) String.Equals(m.Mapping_Name, p_Template_Id, StringComparison.OrdinalIgnoreCase))
        End If
        Return res
    End Function

    Public Sub Serialize_me()
        g_Serializer.Serialize(m_FilePath, Me)
    End Sub
End Class
