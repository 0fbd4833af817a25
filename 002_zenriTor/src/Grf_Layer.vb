' Defines drawable layers that own child items, a wrapper pairing each child with its key, and a
' comparer that orders those wrappers. A layer stores a shared substitution dictionary and its
' z-order relative to its parent. On each tick it paints its children, but only when it has some.
Imports System.Drawing
Imports System.Windows.Forms
Imports commonObj

Public Class grf_ListItem_Comparer
    Implements IComparer(Of Grf_Obj_Item)

    ''' <summary>
    ''' 0 sorts by relative z-order and 1 by key, matching enuSortOrder. Any other value makes every
    ''' pair compare equal.
    ''' </summary>
    Private _lngCompType As Integer

    Public Sub New(xlngCompType As Integer)
        _lngCompType = xlngCompType
    End Sub

    Public Function Compare(x As Grf_Obj_Item, y As Grf_Obj_Item) As Integer Implements IComparer(Of Grf_Obj_Item).Compare
        Select Case _lngCompType
            Case 0
                Return x.item.m_Relative_ZORDER.CompareTo(y.item.m_Relative_ZORDER)
            Case 1
                ' String.Compare with no options is culture-aware and case-sensitive.
                Return String.Compare(x.key, y.key)
        End Select
        Return 0
    End Function

    Public Enum enuSortOrder As Integer
        Zorder = 0
        key = 1
    End Enum

End Class

<Serializable()>
Public Class Grf_Obj_Item
    Public key As String
    Public item As Grf_Layer

    Public Sub New()
        key = ""
        item = Nothing
    End Sub

    Public Sub New(g_item As Grf_Layer)
        ' The key is copied from the layer id at construction. A later change to the layer's id
        ' does not update it.
        key = g_item.m_Id
        item = g_item
    End Sub
End Class

<Serializable()>
Public Class Grf_Layer
    Inherits Grf_Item

  


    ''' <summary>
    ''' This is the dictionary held through setDataobj/GetDataobj. The reference is stored as given,
    ''' so callers share one instance.
    ''' </summary>
    Protected DataObj As Dictionary(Of String, SubstDataElement)

    Public Sub setDataobj(p_DataObj As Dictionary(Of String, SubstDataElement))
        DataObj = p_DataObj
    End Sub

    Public Function GetDataobj() As Dictionary(Of String, SubstDataElement)
        Return DataObj
    End Function

    Public m_Relative_ZORDER As Integer


    Public Sub New()
        ' The default layer sits at the origin with size 960x576 and z-order 0.
        Me.new(New Point(0, 0), New Size(960, 576), 0, "")
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_Zorder As Integer, p_id As String)
        Me.new(p_pos, p_size, p_Zorder, p_id, "")
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_Zorder As Integer, p_id As String, p_SubstId As String)
        MyBase.new(p_pos, p_size, p_id, p_SubstId)
        m_Relative_ZORDER = p_Zorder
    End Sub

    Public Sub LoadObjList()

    End Sub

    Public Sub LoadObjList(id As String)

    End Sub

    Public Overridable Sub loadObj()
        loadObj("")
    End Sub

    Public Overridable Sub loadObj(id As String)

    End Sub

    Protected Overridable Sub int_TickEvent(g As Graphics, p_dstsize As Size)
        If m_Grf_Items.Count > 0 Then 'Controllo esistenza item
            ' The layer's own Rect serves both as the paint area and as the destination for
            ' PaintChild. p_dstsize is not used here.
            PaintChild(Me, New System.Windows.Forms.PaintEventArgs(g, MyBase.Rect), MyBase.Rect)
        End If
    End Sub

    Public Overridable Sub TickEvent(g As Graphics, p_Dstsize As Size)

        int_TickEvent(g, p_Dstsize)


    End Sub

End Class
