Imports commonObj
Imports commonObj.common
Imports zenriTor

''' <summary>
''' Template loading: the mapped template goes into its slot, which keeps the page's data for
''' paging and selection.
''' </summary>
Partial Public Class Sigma_Scene

    Public Sub Load_Template(ByVal p_Data As Dictionary(Of String, SubstDataElement), ByVal p_Mapping_Name As String, ByVal p_Layer_Id As Layer_Controllers)
        SyncLock lk00
            Me.layers(p_Layer_Id).loadObj(p_Mapping_Name)
            Me.layers(p_Layer_Id).setDataobj(p_Data)
        End SyncLock
    End Sub

    Public Sub Load_Template_Rek(ByVal p_Template_Id As String)
        SyncLock lk00
            Me.layers(Layer_Controllers.REK).loadObj(p_Template_Id)
        End SyncLock
    End Sub

    ''' <summary>
    ''' A key's text goes to @@TEXT. and its file to @@IMG.; a key that hides its background
    ''' drops the template's BACKGROUND item.
    ''' </summary>
    Public Sub Load_Template_Tasti(ByVal p_LayerMapping As Layer_Mapping, ByVal p_tasto As Tasto)
        Dim d As New Dictionary(Of String, SubstDataElement)
        d.Add("@@TEXT.", New SubstDataElement(p_tasto.getText))
        d.Add("@@IMG.", New SubstDataElement(SubstDataElement.DataElementTypeEnum.imagePath, p_tasto.getPath))

        Load_Template(d, p_LayerMapping.Mapping_Name, p_LayerMapping.LayerId)
        Me.layers(p_LayerMapping.LayerId).InitData(d)
        If Not p_tasto.Tasto_IsBackGroundVisible Then
            SyncLock lk00
                Me.layers(p_LayerMapping.LayerId).Del_Grf_Item("BACKGROUND")
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Adds the lap/passage/final template to the clock-data slot (cleared by the caller) and fills
    ''' it with what the clock layer makes of the event.
    ''' </summary>
    Public Sub Load_Template_Cron_Extradata(ByVal p_LayerMapping As Layer_Mapping, ByVal p_Data As Cron_InfoData)
        Dim l As Sigma_Cron_Layer = CType(Me.layers(p_LayerMapping.LayerId), Sigma_Cron_Layer)
        Dim d As Dictionary(Of String, SubstDataElement) = l.Cron_ExtraData_Received(l, p_Data, p_LayerMapping.Template_Id)
        Dim tpl As Grf_Layer = Grf_Scene.DeserializeLayer(p_LayerMapping.Mapping_Name)
        If tpl IsNot Nothing Then
            SyncLock lk00
                For Each itm In tpl.m_Grf_Items
                    l.add_Grf_Item(itm.item)
                Next
                l.setDataobj(d)
            End SyncLock
        End If
        l.InitData(d)
    End Sub

End Class
