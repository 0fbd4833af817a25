' Grf_Item is a node in a tree of graphic elements: it holds an ordered list of child wrappers
' (Grf_Obj_Item) whose item is again a node. Most operations run this node's own step first and
' then pass the same call to each child: initialization, data init and update, refresh,
' visibility, paging and selection. Painting runs Paint → PaintProcess → paintRelative_postProcess
' → PaintChild. Each visible child is drawn at its relative position inside the destination
' rectangle, and the node turns itself invisible when it has children and none of them is visible.
' Children added with add_Grf_Item get this node as parent, and the list is re-sorted after each
' insert.
Imports commonObj
Imports System.Drawing
Imports System.Windows.Forms

<Serializable()> _
Public Class Grf_Item
    Inherits Grf_Base

#Region "defs"
    ''' <summary>
    ''' Showing and Hiding are in-between states; the IsVisible setter does not force Invisible
    ''' while the state is Hiding, so an item that is hiding stays reported as visible.
    ''' </summary>
    Enum VisibleStateEnum
        NotSet
        Invisible
        Showing
        Visible
        Hiding
    End Enum
#End Region

#Region "properties and vars"
    ''' <summary>
    ''' Each entry wraps one child. Lookup and removal match on the wrapper's key, and add_Grf_Item
    ''' re-sorts the list with grf_ListItem_Comparer(0) after every add.
    ''' </summary>
    Public m_Grf_Items As List(Of Grf_Obj_Item)
    Public isPaintEnabled As Boolean = False
    ''' <summary>
    ''' PaintChild recomputes this on each paint only when there are children; with an empty list it
    ''' keeps its last value. int_initialize resets it to False.
    ''' </summary>
    Public Are_All_ChildItems_Invisible As Boolean = False
    Public IsAutoUnloadDisabled As Boolean
    Public m_IsVisible As Boolean = False
    ''' <summary>
    ''' Set on each switch to visible, through both the IsVisible setter and setVisibleState(True).
    ''' </summary>
    Public m_LastVisibleAT As Date

    ''' <summary>
    ''' int_initialize copies this into m_VisibleState, so changing it takes effect on the next
    ''' initialize.
    ''' </summary>
    Public m_initialDesiredVisibleState As VisibleStateEnum = VisibleStateEnum.Showing
    Public m_SubstitutionId As String = ""
    Public m_Subst_ordinalId As Integer = 0

    ''' <summary>
    ''' The ordinal is appended only when it is non-zero and the base id ends with a dot. For
    ''' example, "VAL." with ordinal 3 gives "VAL.3", "VAL" with ordinal 3 stays "VAL", and any id
    ''' with ordinal 0 is returned unchanged.
    ''' </summary>
    Protected ReadOnly Property Substitution_Id() As String
        Get
            If m_Subst_ordinalId = 0 Then
                Return m_SubstitutionId
            Else
                If m_SubstitutionId.EndsWith(".") Then
                    Return m_SubstitutionId & m_Subst_ordinalId
                Else
                    Return m_SubstitutionId
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' The setter first runs setVisibleState, which fires the On/Off hook and reaches every child.
    ''' On False it sets Invisible only when the item is not Hiding; a Hiding item keeps m_IsVisible
    ''' as it was. Both paths end with Invalidate_me so the change gets repainted.
    ''' </summary>
    Public Property IsVisible As Boolean
        Set(isvis As Boolean)
            setVisibleState(isvis)
            If isvis Then

                m_IsVisible = True
                m_LastVisibleAT = Date.Now
            ElseIf m_VisibleState <> VisibleStateEnum.Hiding Then
                m_IsVisible = False
                m_VisibleState = VisibleStateEnum.Invisible
            End If

            Invalidate_me()
        End Set
        Get
            Return m_IsVisible
        End Get
    End Property

    Protected m_VisibleState As VisibleStateEnum = VisibleStateEnum.Showing
    Public Property VisibleState() As VisibleStateEnum
        Set(value As VisibleStateEnum)
            m_VisibleState = value
        End Set
        Get
            Return m_VisibleState
        End Get
    End Property
#End Region

#Region "constructor"
    ''' <summary>
    ''' This constructor only creates the child list; the other fields keep their declared initial
    ''' values.
    ''' </summary>
    Public Sub New()
        m_Grf_Items = New List(Of Grf_Obj_Item)
    End Sub

    Public Sub New(p_Size As Size, p_id As String)
        Me.New(New Point(0, 0), p_Size, p_id)
    End Sub

    Public Sub New(p_RelativePosition As Point, _
                   p_Size As Size, _
                   p_id As String)
        Me.New(p_RelativePosition, p_Size, p_id, "", Nothing)
    End Sub

    Public Sub New(p_RelativePosition As Point, _
                   p_Size As Size, _
                   p_id As String, _
                   p_substId As String)
        Me.New(p_RelativePosition, p_Size, p_id, p_substId, Nothing)
    End Sub

    ''' <summary>
    ''' The other parameterised constructors end here. An empty substitution id means no
    ''' substitution, and the ordinal starts at 0 so Substitution_Id returns the id unchanged.
    ''' </summary>
    Public Sub New(p_RelativePosition As Point, _
                   p_Size As Size, _
                   p_id As String, _
                   p_substId As String, _
                   p_Parent As Grf_Base)
        MyBase.New(p_RelativePosition, p_Size, p_Parent, p_id)
        Are_All_ChildItems_Invisible = False
        m_Grf_Items = New List(Of Grf_Obj_Item)
        IsAutoUnloadDisabled = False
        m_SubstitutionId = p_substId
        m_Subst_ordinalId = 0

    End Sub

    ''' <summary>
    ''' Stores the ordinal and pushes it down the whole subtree. Each child's Substitution_Id
    ''' changes only if its own id ends with a dot.
    ''' </summary>
    Public Overridable Sub Add_Ordinal_To_Subst_Id(ordinal_Id As Integer)
        Me.m_Subst_ordinalId = ordinal_Id
        For Each itm In m_Grf_Items
            itm.item.Add_Ordinal_To_Subst_Id(ordinal_Id)
        Next
    End Sub

#End Region

#Region "overrides"
    ''' <summary>
    ''' This node is reset before its children, so a child's initialize sees the parent already in
    ''' its initial state.
    ''' </summary>
    Public Overrides Sub initialize()
        int_initialize()
        int_initialize_Child()
    End Sub

    ''' <summary>
    ''' With IsRecursive False nothing happens. With True, each child is reparented to this node
    ''' before its own initialize, which then recurses into its children.
    ''' </summary>
    Public Overloads Overrides Sub int_initialize_Child(ByVal IsRecursive As Boolean)
        If IsRecursive Then
            For Each itm In m_Grf_Items
                itm.item.Set_Parent(Me)
                itm.item.initialize()
            Next
        End If
    End Sub

    Public Overridable Sub do_Add_Ordinal_to_Subst_Id(ordinale As Integer)
        Me.Add_Ordinal_To_Subst_Id(ordinale)
    End Sub

    ''' <summary>
    ''' Resets the visibility state to m_initialDesiredVisibleState after the base reset.
    ''' m_IsVisible is not changed here.
    ''' </summary>
    Public Overrides Sub int_initialize()
        MyBase.int_initialize()
        m_VisibleState = m_initialDesiredVisibleState
        Are_All_ChildItems_Invisible = False
        IsAutoUnloadDisabled = False
    End Sub


    Public Overridable Function setVisibleState() As VisibleStateEnum
        Return VisibleState
    End Function

    ''' <summary>
    ''' True sets Visible, m_IsVisible and the timestamp, then fires IsVisibleEvent_On. False only
    ''' fires IsVisibleEvent_Off and leaves the state to the caller, as the IsVisible setter does.
    ''' Children get this same method, not the IsVisible setter, so on False a child's m_IsVisible
    ''' keeps its value unless an override changes it.
    ''' </summary>
    Public Overridable Function setVisibleState(IsVisible As Boolean) As VisibleStateEnum

        If IsVisible Then
            m_VisibleState = VisibleStateEnum.Visible
            m_IsVisible = True
            m_LastVisibleAT = Date.Now
            IsVisibleEvent_On()
        Else
            IsVisibleEvent_Off()
        End If
        For Each itm In m_Grf_Items
            itm.item.setVisibleState(IsVisible)
        Next
        Return VisibleState
    End Function

    Public Overridable Sub IsVisibleEvent_On()

    End Sub

    Public Overridable Sub IsVisibleEvent_Off()

    End Sub

    Public Overridable Sub isActivateEvent()

    End Sub

    Public Overridable Sub isDeActivateEvent()

    End Sub

    ''' <summary>
    ''' The base class handles this node's data first; then every child receives the same
    ''' dictionary.
    ''' </summary>
    Public Overrides Sub InitData(datadictionary As System.Collections.Generic.Dictionary(Of String, commonObj.SubstDataElement))
        MyBase.InitData(datadictionary)
        For Each itm In m_Grf_Items
            itm.item.InitData(datadictionary)
        Next

    End Sub

    Public Overrides Sub UpdData(datadictionary As System.Collections.Generic.Dictionary(Of String, commonObj.SubstDataElement))
        MyBase.UpdData(datadictionary)
        For Each itm In m_Grf_Items
            itm.item.UpdData(datadictionary)
        Next
    End Sub



    Public Sub Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs, Dst_Rect As System.Drawing.Rectangle)
        PaintProcess(sender, e, Dst_Rect)
    End Sub

    ''' <summary>
    ''' Shifts the destination by the clip origin. For example, Dst_rect at (10,5) with a clip
    ''' starting at (100,50) becomes (110,55) before children are painted.
    ''' </summary>
    Public Overridable Sub PaintProcess(sender As Object, e As System.Windows.Forms.PaintEventArgs, Dst_rect As System.Drawing.Rectangle)
        Dst_rect.X += e.ClipRectangle.X
        Dst_rect.Y += e.ClipRectangle.Y
        If isPaintEnabled Then

        End If
        paintRelative_postProcess(sender, e, Dst_rect)
    End Sub

    Public Overridable Sub setChildInitialState()
        setChildInitialState(True)
    End Sub

    ''' <summary>
    ''' Calls int_SetInitialState only on direct children; deeper levels are reached only if a
    ''' child's override goes further.
    ''' </summary>
    Public Overridable Sub setChildInitialState(IsRecursive As Boolean)
        If IsRecursive Then
            For Each itm In m_Grf_Items
                itm.item.int_SetInitialState()
            Next
        End If

    End Sub

    Public Overridable Sub int_SetInitialState()

    End Sub
    ''' <summary>
    ''' Overridable step between this node's painting and its children; the default only paints
    ''' children.
    ''' </summary>
    Protected Overridable Sub paintRelative_postProcess(sender As Object, e As System.Windows.Forms.PaintEventArgs, Dst_rect As System.Drawing.Rectangle)
        PaintChild(sender, e, Dst_rect)

    End Sub

    ''' <summary>
    ''' Children are painted with new PaintEventArgs whose clip is dst_rect. Their own PaintProcess
    ''' therefore adds dst_rect's origin to the relative rectangle passed here, so a child lands at
    ''' parent origin plus its RelativePosition.
    ''' </summary>
    Protected Sub PaintChild(sender As Object, e As System.Windows.Forms.PaintEventArgs, dst_rect As System.Drawing.Rectangle)
        Dim l_PE As New System.Windows.Forms.PaintEventArgs(e.Graphics, dst_rect)

        If m_Grf_Items.Count > 0 Then
            Are_All_ChildItems_Invisible = True
            For Each itm In m_Grf_Items
                If itm.item.IsVisible Then
                    Are_All_ChildItems_Invisible = False

                    ' A zero-width child takes on the destination size, and keeps it for later
                    ' paints.
                    If itm.item.Size.Width = 0 Then
                        itm.item.Size = dst_rect.Size
                    End If
                    Dim newrectangle As New Rectangle(New Point(e.ClipRectangle.X + itm.item.RelativePosition.X, _
                                                                e.ClipRectangle.Y + itm.item.RelativePosition.Y), _
                                                                itm.item.Size)
                    ' Clamps the child so it does not extend past the parent's clip. For example,
                    ' clip width 200, child X 150, width 100: 250 > 200, so the width becomes 50.
                    If newrectangle.Width + itm.item.RelativePosition.X > l_PE.ClipRectangle.Width Then
                        newrectangle.Width = l_PE.ClipRectangle.Width - itm.item.RelativePosition.X
                    End If

                    If newrectangle.Height + itm.item.RelativePosition.Y > l_PE.ClipRectangle.Height Then
                        newrectangle.Height = l_PE.ClipRectangle.Height - itm.item.RelativePosition.Y
                    End If
                    ' The clip offset added when building the rectangle is dropped here; the
                    ' child's PaintProcess adds the parent origin instead.
                    newrectangle.X = itm.item.RelativePosition.X
                    newrectangle.Y = itm.item.RelativePosition.Y
                    itm.item.Paint(Me, l_PE, newrectangle)
                End If
            Next
        End If

        ' Reached with True only when children exist and none was visible. The parent then hides
        ' itself without calling the IsVisible setter, so no hook fires and no invalidation
        ' happens.
        If Are_All_ChildItems_Invisible Then
            m_VisibleState = VisibleStateEnum.Invisible
            m_IsVisible = False
        End If
    End Sub

    ''' <summary>
    ''' add a grf_layer to a grf_item list of layers
    ''' </summary>
    ''' <param name="t"></param>
    Public Sub add_Grf_Item(t As Grf_Layer)
        ' A Nothing argument is ignored. The parent is set before insertion, and the full list is
        ' re-sorted on every add.
        If Not t Is Nothing Then
            t.Set_Parent(Me)
            m_Grf_Items.Add(New Grf_Obj_Item(t))
            Me.m_Grf_Items.Sort(New grf_ListItem_Comparer(0))
        End If
    End Sub


    ''' <summary>
    ''' An empty id clears every child; otherwise every entry with that key is removed, including
    ''' duplicates.
    ''' </summary>
    Public Sub Del_Grf_Item(id As String)
        If id = "" Then
            m_Grf_Items.Clear()
        Else
            m_Grf_Items.RemoveAll(Function(grf_ListItem) grf_ListItem.key = id)
        End If
    End Sub

    ''' <summary>
    ''' get a layer from a grf item base on its layer id
    ''' </summary>
    ''' <param name="id"></param>
    Public Function get_Grf_Item(id As String) As Grf_Item
        Dim l_retvalue As Grf_Obj_Item

        ' Find returns the first matching entry, so with duplicate keys only the earliest one in
        ' sorted order is returned; no match gives Nothing.
        l_retvalue = m_Grf_Items.Find(Function(grf_ListItem) grf_ListItem.key = id)
        If Not l_retvalue Is Nothing Then
            Return l_retvalue.item
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Children get int_Refresh, not Refresh, so only this node and its direct children are
    ''' refreshed.
    ''' </summary>
    Public Overrides Sub Refresh()
        int_Refresh()
        For Each itm In m_Grf_Items
            itm.item.int_Refresh()
        Next
    End Sub

#Region "navigate functions"

    ''' <summary>
    ''' step by step all subitems  
    ''' </summary>
    Public Overridable Sub Page_Next(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement))

        ' Runs this node's hook and then the full Page_Next on each child, so the call reaches the
        ' whole subtree. The id is not filtered here; each hook decides whether the call concerns
        ' it.
        int_Page_next(id, source, DataObj)

        If m_Grf_Items.Count > 0 Then

            For Each itm In m_Grf_Items
                itm.item.Page_Next(id, source, DataObj)
            Next
        End If
    End Sub

    ''' <summary>
    ''' step by step all subitems  
    ''' </summary>
    Public Overridable Sub Page_Prev(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement))

        ' Same order as Page_Next: own hook first, then the whole subtree.
        int_Page_Prev(id, source, DataObj)

        If m_Grf_Items.Count > 0 Then

            For Each itm In m_Grf_Items
                itm.item.Page_Prev(id, source, DataObj)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Select specific item index into the grf_item list of selectable items 
    ''' </summary>
    Public Overridable Sub SelectItem(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement), ByVal SelectedIdx As Integer)

        ' The same index is passed to every node in the subtree; each int_SelectItem interprets it
        ' for its own list.
        int_SelectItem(id, source, DataObj, SelectedIdx)

        If Me.m_Grf_Items.Count > 0 Then

            For Each itm In m_Grf_Items
                itm.item.SelectItem(id, source, DataObj, SelectedIdx)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Select next item into the grf_item list of selectable items 
    ''' </summary>
    Public Overridable Sub SelectNextItem(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement))

        ' Own hook first, then the same call on each child, recursively.
        int_SelectNextItem(id, source, DataObj)

        If Me.m_Grf_Items.Count > 0 Then

            For Each itm In m_Grf_Items
                itm.item.SelectNextItem(id, source, DataObj)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Select Prev item into the grf_item list of selectable items 
    ''' </summary>
    Public Overridable Sub SelectPrevItem(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement))

        ' Own hook first, then the same call on each child, recursively.
        int_SelectPrevItem(id, source, DataObj)

        If Me.m_Grf_Items.Count > 0 Then

            For Each itm In m_Grf_Items
                itm.item.SelectPrevItem(id, source, DataObj)
            Next
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Action to be performed on pageDw, Selection Up
    ''' </summary>
    Protected Overridable Sub int_Page_next(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement))

    End Sub

    ''' <summary>
    ''' Action to be performed on pageUp, Selection down
    ''' </summary>
    Protected Overridable Sub int_Page_Prev(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement))

    End Sub

    ''' <summary>
    ''' Action to be performed to Select specific item index into the grf_item list of selectable items 
    ''' </summary>
    Protected Overridable Sub int_SelectItem(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement), ByVal selectedIdx As Integer)

    End Sub

    ''' <summary>
    ''' Action to be performed to Select next item into the grf_item list of selectable items 
    ''' </summary>
    Protected Overridable Sub int_SelectNextItem(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement))

    End Sub

    ''' <summary>
    ''' Action to be performed to to Select Prev item into the grf_item list of selectable items 
    ''' </summary>
    Protected Overridable Sub int_SelectPrevItem(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement))

    End Sub

#End Region

End Class
