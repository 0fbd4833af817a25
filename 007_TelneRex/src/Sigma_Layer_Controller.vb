Imports commonObj
Imports zenriTor

''' <summary>
''' Base of every slot of the scene: a layer whose items are the ones of the template loaded last.
''' </summary>
<Serializable()> Public Class Sigma_Layer_Controller
    Inherits Grf_Layer

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Zorder As Integer, ByVal p_id As String)
        MyBase.New(p_pos, p_size, p_Zorder, p_id)
    End Sub

    Public Overrides Sub loadObj(ByVal p_id As String)
        int_loadObj(p_id)
    End Sub

    ''' <summary>
    ''' Replaces the items with those of the template p_id (the file p_id.xml in the template
    ''' folder). A template that cannot be read leaves the layer empty.
    ''' </summary>
    Protected Overridable Sub int_loadObj(ByVal p_id As String)
        Dim tpl As Grf_Layer = Grf_Scene.DeserializeLayer(p_id)
        m_Grf_Items.Clear()
        If tpl IsNot Nothing Then
            For Each itm In tpl.m_Grf_Items
                add_Grf_Item(itm.item)
            Next
        End If
    End Sub
End Class

Public Class Sigma_Generic_Layer
    Inherits Sigma_Layer_Controller
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Zorder As Integer, ByVal p_id As String)
        MyBase.New(p_pos, p_size, p_Zorder, p_id)
    End Sub
End Class

Public Class Sigma_Ticker_Layer
    Inherits Sigma_Layer_Controller
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Zorder As Integer, ByVal p_id As String)
        MyBase.New(p_pos, p_size, p_Zorder, p_id)
    End Sub
End Class

Public Class Sigma_Left_Layer
    Inherits Sigma_Layer_Controller
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Zorder As Integer, ByVal p_id As String)
        MyBase.New(p_pos, p_size, p_Zorder, p_id)
    End Sub
End Class

''' <summary>
''' Records overlay: the REK template holds one item per record line, RK1 to RK3.
''' </summary>
Public Class Sigma_REK_Layer
    Inherits Sigma_Layer_Controller
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Zorder As Integer, ByVal p_id As String)
        MyBase.New(p_pos, p_size, p_Zorder, p_id)
    End Sub

    ''' <summary>
    ''' Fills the record lines from p_data (@@TRK1. / @@DTRK1. …) and shows line n only when its
    ''' flag is set.
    ''' </summary>
    Public Sub Set_Record(ByVal is_RK1_Visible As Boolean, ByVal is_RK2_Visible As Boolean, ByVal is_RK3_Visible As Boolean, ByVal p_data As Dictionary(Of String, SubstDataElement))
        Dim isVisible() As Boolean = {is_RK1_Visible, is_RK2_Visible, is_RK3_Visible}
        setDataobj(p_data)
        InitData(p_data)
        isPaintEnabled = True
        For i As Integer = 0 To 2
            Dim itm As Grf_Item = get_Grf_Item("RK" & (i + 1))
            If itm IsNot Nothing Then itm.setVisibleState(isVisible(i))
        Next
    End Sub
End Class
