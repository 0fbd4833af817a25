' Draws a paged list of rows as one graphic object: each visible row is a clone of a row template,
' the selected row is a clone of a detail template that may be taller, and an optional trailer
' object sits just below the last filled row. Construction stores the templates and sizes, then
' int_initialize prepares the templates and int_Grd_Rows_Initialize clones and stacks the rows.
' InitData reads the total item count from the data dictionary, derives the page count and fills
' the rows of the current page. Paging and selection calls then rebuild the whole page or, within
' a page, swap only the old and new selected rows. Painting draws background, trailer and rows,
' and shares olock and m_isInitializing with SwapRows and the row rebuild so a half-built page is
' not drawn.
Option Explicit On 
Option Strict On


Imports System.Drawing.Drawing2D

''' <summary>
''' Selection is tracked twice: as an absolute, zero-based data item index (m_Item_SelectedIDX) and
''' as a row within the current page (m_Row_SelectedIDX). Set_Row_item_Idx converts one to the
''' other, and the _Last fields keep the previous pair so that only the rows that changed are
''' rebuilt.
''' </summary>
<System.Serializable()> _
Public Class Grf_GridRows_Base
    Inherits Grf_Obj
    ''' <summary>
    ''' Entrance effects for rows. Values 1 to 9 slide a row in from a start point given by
    ''' getFXStartPoint, Veneziana uses an FX_Size built with zero height, and none removes any
    ''' effect. Random makes int_Grd_Rows_Initialize pick one value per rebuild.
    ''' </summary>
    Public Enum RowFx_Enum
        none = 0
        Left = 1
        Right = 2
        UpDown = 3
        DownUp = 4
        LeftUp = 5
        LeftDown = 6
        LeftRight = 7
        RightUp = 8
        RightDown = 9
        Veneziana = 10
        Last = 11
        ''' <summary>
        ''' With minRnd 0 and maxRnd = Last (11), Random.Next returns 0 to 10. A random pick can
        ''' therefore be none or any effect up to Veneziana, but never Last or Random itself.
        ''' </summary>
        [Random] = 100
    End Enum

    ''' <summary>
    ''' Added to m_RowFx_FramesDuration each time a row effect is built; at 0 it adds nothing.
    ''' </summary>
    Protected Const fx_delayFrames As Integer = 0
    Protected Const minRnd As Integer = 0
    Protected Const maxRnd As Integer = RowFx_Enum.Last
    ''' <summary>
    ''' Default effect length in frames, used when a constructor receives no duration.
    ''' </summary>
    Protected Const k_RowFX_Def_FramesDuration As Integer = 5

    ''' <summary>
    ''' Held as Integer rather than RowFx_Enum; int_Grd_Rows_Initialize compares it with Random and
    ''' otherwise passes it unchanged to int_initialize_rowFX.
    ''' </summary>
    Public m_RowFx As Integer = CInt(RowFx_Enum.none)
    Public m_RowFx_FramesDuration As Integer = Grf_GridRows_Base.k_RowFX_Def_FramesDuration
    Public m_RowTemplate As Grf_Obj = Nothing
    Public m_BackGroundObj As Grf_Obj = Nothing
    ''' <summary>
    ''' Number of rows shown per page. Page, index and height calculations multiply or divide by it,
    ''' so it must be above zero before data or selection calls arrive.
    ''' </summary>
    Public m_Rows As Integer = 0
    ''' <summary>
    ''' Gap in pixels added after every row; the vertical stride of a regular row is
    ''' m_RowSize.Height plus this value.
    ''' </summary>
    Public m_RowIncrement_Pixel As Integer = 0
    Public m_RowSize As Size
    ''' <summary>
    ''' Height of the detail row. Its difference from m_RowSize.Height is how far rows below the
    ''' selected row are pushed down when painted, and it also enters Get_RowAreaheight and
    ''' Get_Trailer_position.
    ''' </summary>
    Public m_RowDetSize As Size
    Public m_Row_backcolor As Color = Grf_Base.Def_Fillcolor

    'sezione dati griglia
    Public m_Curr_Selected As Integer = -1
    ''' <summary>
    ''' Total number of data items, starting at -1. While it is 0 or below, PaintRows draws every
    ''' row, and Get_Trailer_position replaces a negative value with m_Rows.
    ''' </summary>
    Public m_DataRows As Integer = -1
    ''' <summary>
    ''' Zero-based page shown; the first row on page p shows data item p * m_Rows.
    ''' </summary>
    Public m_Curr_Page As Integer = 0
    ''' <summary>
    ''' Page count computed by int_InitData as a rounded-up division, e.g. 23 items at 10 rows gives
    ''' (22 \ 10) + 1 = 3.
    ''' </summary>
    Public m_Pages As Integer = 0
    'campi obsoleti
    Public ReadOnly Property MaxPages As Integer
        Get
            ' One more than m_Pages, e.g. 4 when three pages exist.
            Return m_Pages + 1
        End Get
    End Property
    ''' <summary>
    ''' Built rows of the current page sit at indices 0 to m_Rows - 1. int_Grd_Rows_Initialize
    ''' reallocates the array with upper bound m_Rows, so the extra last slot stays Nothing.
    ''' </summary>
    Public m_RowItems() As Grf_Obj
    ''' <summary>
    ''' Full height of the row area, set on each rebuild from Get_RowAreaheight; DownUp effects
    ''' start from this Y.
    ''' </summary>
    Public m_rowArea_Height As Integer = 0
    Public isGridAnimationOff As Boolean = False

    ''' <summary>
    ''' Picks the effect for all rows of a rebuild when m_RowFx is Random.
    ''' </summary>
    Protected m_rnd As New Random
    'fine dati griglia
    'inizio segnapostio per sottooggetti
    Public m_Row_Detail As Grf_Obj = Nothing
    ''' <summary>
    ''' Template cloned for the selected row; it may be the same object as m_RowTemplate.
    ''' </summary>
    Public m_Row_Detail_Template As Grf_Obj = Nothing
    ''' <summary>
    ''' Optional object drawn below the last filled row of the page; its Y is set by the grid.
    ''' </summary>
    Public m_Row_Trailer_Template As Grf_Obj = Nothing
    ''' <summary>
    ''' The trailer template's own Y offset taken at construction. It is added on top of the
    ''' computed row-area height whenever the trailer is placed for painting.
    ''' </summary>
    Public m_Row_Trailer_RelativePosition_y As Integer = 0

    ''' <summary>
    ''' Selected data item across all pages, -1 for none; the matching row on the page is
    ''' m_Row_SelectedIDX.
    ''' </summary>
    Public m_Item_SelectedIDX As Integer = -1 'campo nuovo da usare insieme al numerodi pagina per la selezione
    ''' <summary>
    ''' Previously selected item, compared with m_Item_SelectedIDX to decide whether SwapRows must
    ''' run.
    ''' </summary>
    Public m_Item_SelectedIDX_Last As Integer = -1
    Public m_Row_SelectedIDX As Integer = -1 'campo nuovo da usare insieme al numerodi pagina per la selezione
    ''' <summary>
    ''' Row that held the detail clone before the last change; SwapRows and int_Grd_Rows_Initialize
    ''' read it to find which row to turn back into a regular row.
    ''' </summary>
    Public m_Row_SelectedIDX_Last As Integer = -1

    ''' <summary>
    ''' True while rows or templates are being rebuilt; PaintRows draws no rows while it is set.
    ''' </summary>
    Private m_isInitializing As Boolean = False
    '
    Protected olock As New Object()

    ''' <summary>
    ''' Parameterless instance with a one-slot row array and no templates; it builds no rows itself.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ReDim m_RowItems(0)
    End Sub
    ''' <summary>
    ''' Derives a row size from the grid size: width minus 10, and height per row minus the row
    ''' count. For example, a 300 x 200 grid with 5 rows gets 290 x CInt(200 / 5 - 5) = 290 x 35,
    ''' with full alpha, a 1-pixel gap and the id GridRows.
    ''' </summary>
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_zorder As Integer, ByVal p_Rows As Integer)


        Me.New(p_pos, p_size, p_zorder, Grf_Base.Def_Backcolor, 255, _
                    p_Rows, New Size(p_size.Width - 10, _
                                     CInt(p_size.Height / p_Rows - p_Rows)), _
                    Grf_Base.Def_Fillcolor, 1, "GridRows")

    End Sub
    ''' <summary>
    ''' This overload and the next two only fill in defaults in turn: visible, no row effect, then
    ''' the default frame duration, before the full geometry constructor does the work.
    ''' </summary>
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_zorder As Integer, _
                   ByVal p_backColor As Color, ByVal p_AlphaLevel As Integer, _
                   ByVal p_Rows As Integer,
                   ByVal p_Row_Size As Size,
                   ByVal p_Row_backcolor As Color,
                   ByVal p_RowIncrement_Pixel As Integer,
                   ByVal p_id As String)
        Me.New(p_pos, p_size, p_zorder, _
                   p_backColor, p_AlphaLevel, _
                   p_Rows, p_Row_Size, p_Row_backcolor, p_RowIncrement_Pixel, p_id, True)

    End Sub
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_zorder As Integer, _
                  ByVal p_backColor As Color, ByVal p_AlphaLevel As Integer,
                  ByVal p_Rows As Integer, _
                  ByVal p_Row_Size As Size,
                  ByVal p_Row_backcolor As Color,
                  ByVal p_RowIncrement_Pixel As Integer,
                  ByVal p_id As String,
                  ByVal p_IsInitialstate_Visible As Boolean)
        Me.New(p_pos, p_size, p_zorder, _
                  p_backColor, p_AlphaLevel, _
                  p_Rows, p_Row_Size,
                  p_Row_backcolor,
                  p_RowIncrement_Pixel,
                  p_id,
                  p_IsInitialstate_Visible, _
                  RowFx_Enum.none)
    End Sub

    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_zorder As Integer,
                   ByVal p_backColor As Color, ByVal p_AlphaLevel As Integer,
                   ByVal p_Rows As Integer,
                   ByVal p_Row_Size As Size,
                   ByVal p_Row_backcolor As Color,
                   ByVal p_RowIncrement_Pixel As Integer,
                   ByVal p_id As String,
                   ByVal p_IsInitialstate_Visible As Boolean, _
                   ByVal p_Row_FX As RowFx_Enum)
        Me.New(p_pos, p_size, p_zorder, _
                   p_backColor, p_AlphaLevel, _
                   p_Rows, p_Row_Size, p_Row_backcolor, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, _
                   p_Row_FX, Grf_GridRows_Base.k_RowFX_Def_FramesDuration)

    End Sub

    ''' <summary>
    ''' Builds its own row template as a plain Grf_Obj of the given row size and colour, centred
    ''' horizontally, and uses that same object as the detail template, so a selected row is no
    ''' taller than the others. All fields must be set before int_initialize, because building rows
    ''' reads m_Rows, the templates and the sizes.
    ''' </summary>
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_zorder As Integer,
                   ByVal p_backColor As Color, ByVal p_AlphaLevel As Integer,
                   ByVal p_Rows As Integer,
                   ByVal p_Row_Size As Size,
                   ByVal p_Row_backcolor As Color,
                   ByVal p_RowIncrement_Pixel As Integer,
                   ByVal p_id As String,
                   ByVal p_IsInitialstate_Visible As Boolean,
                   ByVal p_Row_FX As RowFx_Enum, _
                   ByVal p_RowsFX_FramesDuration As Integer)
        ' CByte requires p_AlphaLevel between 0 and 255; larger values raise an overflow error.
        MyBase.New(p_pos, p_size, p_zorder, p_backColor, CByte(p_AlphaLevel), _
                   p_id, p_IsInitialstate_Visible)
        Me.m_Rows = p_Rows
        m_RowFx_FramesDuration = p_RowsFX_FramesDuration

        m_RowSize = p_Row_Size
        m_RowDetSize = p_Row_Size
        m_Row_backcolor = p_Row_backcolor
        m_RowIncrement_Pixel = p_RowIncrement_Pixel
        ' Centring example: grid width 300 and row width 290 give X = CInt(10 / 2) = 5.
        m_RowTemplate = New Grf_Obj(New Point(CInt((p_size.Width - p_Row_Size.Width) / 2), 0),
                                    p_Row_Size,
                                    p_zorder,
                                    p_Row_backcolor,
                                    CByte(p_AlphaLevel))
        ' Sharing one object makes int_GRDinitialize skip the second initialize through its
        ' ReferenceEquals check.
        m_Row_Detail_Template = m_RowTemplate

        Me.m_IsinitialState_Visible = p_IsInitialstate_Visible
        Me.m_RowFx = CInt(p_Row_FX)

        m_Item_SelectedIDX = -1
        m_Item_SelectedIDX_Last = -1

        ' Order matters: visibility is set first, then int_initialize clones the rows from the
        ' finished templates, and only then setChildInitialState calls int_SetInitialState on the
        ' templates and the new rows.
        setVisibleState(p_IsInitialstate_Visible)

        int_initialize()
        setChildInitialState(True)
    End Sub
    ''' <summary>
    ''' This group of overloads fills in, step by step, visible, no row effect, the default frame
    ''' duration, and finally no detail template, no selection and no trailer.
    ''' </summary>
    Public Sub New(ByVal p_b As Grf_Obj,
                   ByVal p_Rows As Integer,
                   ByVal p_RowTemplate As Grf_Obj,
                   ByVal p_zorder As Integer,
                   ByVal p_RowIncrement_Pixel As Integer,
                   ByVal p_id As String)
        Me.New(p_b, p_Rows, p_RowTemplate, p_zorder, p_RowIncrement_Pixel, p_id, True)
    End Sub
    Public Sub New(ByVal p_b As Grf_Obj,
                   ByVal p_Rows As Integer,
                   ByVal p_RowTemplate As Grf_Obj,
                   ByVal p_zorder As Integer,
                   ByVal p_RowIncrement_Pixel As Integer,
                   ByVal p_id As String,
                   ByVal p_IsInitialstate_Visible As Boolean)
        Me.New(p_b, p_Rows, p_RowTemplate, p_zorder, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, _
               RowFx_Enum.none)
    End Sub
    Public Sub New(ByVal p_b As Grf_Obj,
                   ByVal p_Rows As Integer,
                   ByVal p_RowTemplate As Grf_Obj,
                   ByVal p_zorder As Integer,
                   ByVal p_RowIncrement_Pixel As Integer,
                   ByVal p_id As String,
                   ByVal p_IsInitialstate_Visible As Boolean, ByVal p_Row_FX As RowFx_Enum)
        Me.New(p_b, p_Rows, p_RowTemplate, p_zorder, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, _
               p_Row_FX, k_RowFX_Def_FramesDuration)
    End Sub
    Public Sub New(ByVal p_b As Grf_Obj,
                   ByVal p_Rows As Integer,
                   ByVal p_RowTemplate As Grf_Obj,
                   ByVal p_zorder As Integer,
                   ByVal p_RowIncrement_Pixel As Integer,
                   ByVal p_id As String,
                   ByVal p_IsInitialstate_Visible As Boolean, ByVal p_Row_FX As RowFx_Enum,
                   ByVal p_RowFX_FramesDuration As Integer)
        Me.New(p_b, p_Rows, p_RowTemplate, p_zorder, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, _
               p_Row_FX, p_RowFX_FramesDuration, Nothing, -1, Nothing)
    End Sub
    ''' <summary>
    ''' </summary>
    ''' <param name="p_b"></param>
    ''' <param name="p_Rows"></param>
    ''' <param name="p_RowTemplate">This: is Row template was a Detail_row and Detail_Row_templare was Nothing, Detail_Row_templare assume Roe_template value</param>
    ''' <param name="p_zorder"></param>
    ''' <param name="p_id"></param>
    ''' <param name="p_IsInitialstate_Visible"></param>
    ''' <param name="p_Row_FX"></param>
    ''' <param name="p_RowFX_FramesDuration"></param>
    ''' <param name="p_Row_Trailer_template"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal p_b As Grf_Obj,
                   ByVal p_Rows As Integer,
                ByVal p_RowTemplate As Grf_Obj,
                   ByVal p_zorder As Integer,
                   ByVal p_RowIncrement_Pixel As Integer,
                   ByVal p_id As String,
                   ByVal p_IsInitialstate_Visible As Boolean, ByVal p_Row_FX As RowFx_Enum,
                    ByVal p_RowFX_FramesDuration As Integer,
                    ByVal p_Row_Details_Template As Grf_Obj,
                    ByVal p_Row_selectedIDX As Integer,
                    ByVal p_Row_trailer_template As Grf_Obj)
        ' Takes position, size, colour, alpha and duration from p_b, and p_b itself becomes
        ' m_BackGroundObj, painted under the rows.
        MyBase.New(p_b.RelativePosition, p_b.Size, p_zorder, p_b.m_BackColor, p_b.AlphaLevel, _
                   p_id, Nothing, Nothing, p_b.objDurationMilliseconds, p_IsInitialstate_Visible)
        Me.m_RowIncrement_Pixel = p_RowIncrement_Pixel
        Me.m_RowFx_FramesDuration = p_RowFX_FramesDuration
        Me.m_RowTemplate = p_RowTemplate
        ' When no detail template is given, it becomes the row template, and m_RowDetSize
        ' then gets the row template's size.
        Me.m_Row_Detail_Template = p_Row_Details_Template
        If Me.m_Row_Detail_Template Is Nothing Then Me.m_Row_Detail_Template = Me.m_RowTemplate
        Me.m_Rows = p_Rows
        Me.m_RowSize = Me.m_RowTemplate.Size
        Me.m_RowDetSize = Me.m_Row_Detail_Template.Size
        Me.m_BackGroundObj = p_b
        Me.m_RowFx = CInt(p_Row_FX)
        Me.m_IsinitialState_Visible = p_IsInitialstate_Visible
        ' The argument is assigned again here, so with no detail template the field is Nothing
        ' from this point on. m_RowDetSize already holds the row template size, and PaintRows sets
        ' the field back to m_RowTemplate before drawing.
        Me.m_Row_Detail_Template = p_Row_Details_Template
        m_Row_Trailer_Template = p_Row_trailer_template
        If m_Row_Trailer_Template IsNot Nothing Then
            Me.m_Row_Trailer_RelativePosition_y = Me.m_Row_Trailer_Template.RelativePosition.Y
            ' The trailer starts just below p_Rows full rows plus its own offset, e.g. 5 rows of
            ' height 30 with a 2-pixel gap and offset 4 give 5 * 32 + 4 = 164.
            Me.m_Row_Trailer_Template.m_RelativePosition.Y = Me.Get_Trailer_position(p_Rows) + Me.m_Row_Trailer_RelativePosition_y

        Else
            Me.m_Row_Trailer_RelativePosition_y = 0
        End If

        ' Only the item index is stored; m_Row_SelectedIDX stays -1. No row is built from the
        ' detail template until a selection or paging call converts the index into a row.
        m_Item_SelectedIDX = p_Row_selectedIDX
        m_Item_SelectedIDX_Last = -1

        setVisibleState(p_IsInitialstate_Visible)
        int_initialize()
        setChildInitialState(True)

    End Sub
    ''' <summary>
    ''' Set selected idx. it is values examples: -1 Nothing ,5:fifth row of current page
    ''' </summary>
    ''' <param name="row_item">Like o_nth row</param>
    ''' <param name="p_curr_Page">Current grid page item values belongs</param>
    ''' <param name="Row_Selected">Selected row  of current page </param>
    ''' <returns>Normalized 0nth row 
    ''' Row_selected in [-1,m_rows]
    ''' p_curr_page
    ''' </returns>
    ''' <remarks></remarks>
    Protected Function Set_Row_item_Idx(ByVal row_item As Integer, ByRef p_curr_Page As Integer, ByRef Row_Selected As Integer) As Integer


        ' Clamps to the last data item, then to -1. For example, with m_DataRows still -1 any
        ' input becomes -1 and clears the selection. Otherwise page and row come from integer
        ' division: item 23 with 10 rows gives page 2, row 3. For -1 the page argument is left
        ' unchanged.
        If row_item >= Me.m_DataRows Then
            row_item = Me.m_DataRows - 1
        End If
        If row_item < -1 Then
            row_item = -1
        End If
        If row_item = -1 Then
            Row_Selected = -1
        Else

            p_curr_Page = row_item \ Me.m_Rows
            Row_Selected = CInt(row_item Mod Me.m_Rows)

        End If

        Return row_item
    End Function
    ''' <summary>
    ''' Advances one page only when data is supplied and the current page is not the last; on the
    ''' last page nothing changes.
    ''' </summary>
    Protected Overrides Sub int_Page_next(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement))
        Dim curr_index_page As Integer = Me.m_Curr_Page
        If Not DataObj Is Nothing Then
            If Me.m_Curr_Page < Me.m_Pages - 1 Then
                Me.m_Curr_Page += 1

                ' A selection follows the page turn to the first item of the new page, e.g. 10
                ' rows moving to page 2 selects item 20, row 0.
                If Me.m_Item_SelectedIDX >= 0 Then
                    Me.m_Item_SelectedIDX = Set_Row_item_Idx(Me.m_Curr_Page * Me.m_Rows, Me.m_Curr_Page, Me.m_Row_SelectedIDX)
                End If

                ' Clearing the previous row is needed because the rebuild reallocates m_RowItems.
                ' Without it, the rebuild would try to reuse the old selected row from a slot that
                ' is now empty.
                Me.m_Item_SelectedIDX_Last = -1
                Me.m_Row_SelectedIDX_Last = -1

                ' Rebuilds without effects, refills from DataObj, then records the new selection
                ' as the last one, so a later selection on this page swaps from it.
                int_Grd_Rows_Initialize(True)
                InitData(DataObj)
                Me.m_Item_SelectedIDX_Last = Me.m_Item_SelectedIDX
            End If
        End If

    End Sub
    ''' <summary>
    ''' Mirror of int_Page_next: goes back one page unless already on page 0, and moves a selection
    ''' to the last row of the new page. For example, 10 rows going back to page 1 selects item (1 +
    ''' 1) * 10 - 1 = 19, row 9.
    ''' </summary>
    Protected Overrides Sub int_Page_Prev(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement))
        If Not DataObj Is Nothing Then
            If Me.m_Curr_Page > 0 Then
                Me.m_Curr_Page -= 1

                If Me.m_Item_SelectedIDX >= 0 Then
                    Me.m_Item_SelectedIDX = Set_Row_item_Idx((Me.m_Curr_Page + 1) * Me.m_Rows - 1, Me.m_Curr_Page, Me.m_Row_SelectedIDX)
                End If

                ' Reset for the same reason as in int_Page_next, before m_RowItems is reallocated.
                Me.m_Row_SelectedIDX_Last = -1
                Me.m_Item_SelectedIDX_Last = -1
                int_Grd_Rows_Initialize(True)
                InitData(DataObj)
                Me.m_Item_SelectedIDX_Last = Me.m_Item_SelectedIDX
            End If
        End If

    End Sub


    ''' <summary>
    ''' Asks SelectItem for the item after the current one; with nothing selected (-1) this is item
    ''' 0.
    ''' </summary>
    Protected Overrides Sub int_SelectNextItem(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement))
        Me.SelectItem(id, source, DataObj, Me.m_Item_SelectedIDX + 1)
    End Sub
    ''' <summary>
    ''' Asks SelectItem for the item before the current one; from item 0 this requests -1.
    ''' </summary>
    Protected Overrides Sub int_SelectPrevItem(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement))
        Me.SelectItem(id, source, DataObj, Me.m_Item_SelectedIDX - 1)
    End Sub
    ''' <summary>
    ''' curr_index_page starts at -1, and Set_Row_item_Idx leaves it there for a deselect. An index
    ''' of -1 therefore fails the &gt;= 0 test below, and no rows are rebuilt or swapped.
    ''' </summary>
    Protected Overrides Sub int_SelectItem(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement), ByVal p_selectedIdx As Integer)
        Dim curr_index_page As Integer = -1
        Me.m_Item_SelectedIDX = Set_Row_item_Idx(p_selectedIdx, curr_index_page, Me.m_Row_SelectedIDX)
        ' A selection on another page jumps to that page and rebuilds it completely. For example,
        ' with 10 rows on page 0, selecting item 34 shows page 3 with row 4 as the detail row.
        If curr_index_page <> Me.m_Curr_Page Then
            If curr_index_page >= 0 Then

                Me.m_Curr_Page = curr_index_page
                Me.m_Item_SelectedIDX_Last = -1
                Me.m_Row_SelectedIDX_Last = -1

                int_Grd_Rows_Initialize(True)
                InitData(DataObj)

            End If
        Else

            ' On the same page only the two affected rows are rebuilt, and only if the selection
            ' actually changed.
            If Me.m_Item_SelectedIDX_Last <> Me.m_Item_SelectedIDX Then
                SwapRows(Me.m_Item_SelectedIDX_Last, Me.m_Item_SelectedIDX, DataObj, Me.m_Row_SelectedIDX)
            End If


        End If
        ' Records the new selection as the previous one, writing its row into
        ' m_Row_SelectedIDX_Last for the next SwapRows or rebuild.
        Me.m_Item_SelectedIDX_Last = Set_Row_item_Idx(Me.m_Item_SelectedIDX, curr_index_page, Me.m_Row_SelectedIDX_Last)
    End Sub
    ''' <summary>
    ''' Turns the old selected row, when there is one, back into a regular row and the new one into
    ''' a detail row. Each is cloned in place at its current position and refilled with a Left
    ''' entrance effect. It holds olock and sets m_isInitializing so PaintRows does not draw while a
    ''' row is replaced. p_old_Idx is a data item index converted to a row here; p_selected_grdrow
    ''' is already a row on the page.
    ''' </summary>
    Protected Overridable Sub SwapRows(ByVal p_old_Idx As Integer, ByVal p_idx As Integer, ByVal p_dataObj As Dictionary(Of String, commonObj.SubstDataElement), ByVal p_selected_grdrow As Integer)
        Me.m_isInitializing = True
        SyncLock olock
            Dim curr_index_page As Integer = -1


            Try
                If p_old_Idx >= 0 Then
                    Me.m_Item_SelectedIDX_Last = Me.Set_Row_item_Idx(p_old_Idx, curr_index_page, Me.m_Row_SelectedIDX_Last)

                    Me.int_initialize_GrdrowPos(Me.m_Row_SelectedIDX_Last, Me.m_RowItems(Me.m_Row_SelectedIDX_Last).RelativePosition, Me.m_RowTemplate)
                    Me.set_row_data(Me.m_Row_SelectedIDX_Last, p_dataObj, True, True)
                End If
                Me.int_initialize_GrdrowPos(p_selected_grdrow, Me.m_RowItems(p_selected_grdrow).RelativePosition, Me.m_Row_Detail_Template)

                Me.set_row_data(p_selected_grdrow, p_dataObj, True, True)
            Catch e As Exception

            End Try
        End SyncLock
        Me.m_isInitializing = False

    End Sub
    ''' <summary>
    ''' Refills every row of the current page that maps to a data item, e.g. with 23 items and 10
    ''' rows, page 2 refills rows 0 to 2 only; rows past the end are left untouched.
    ''' </summary>
    Protected Overridable Sub initRowData(ByVal datadictionary As System.Collections.Generic.Dictionary(Of String, commonObj.SubstDataElement))
        For rowcounter As Integer = 0 To Me.m_Rows - 1
            If (Me.m_Curr_Page * Me.m_Rows + rowcounter) < Me.m_DataRows Then
                Me.set_row_data(rowcounter, datadictionary, True, True)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Base data first, then the grid-specific work in int_InitData.
    ''' </summary>
    Public Overrides Sub InitData(ByVal datadictionary As System.Collections.Generic.Dictionary(Of String, commonObj.SubstDataElement))
        MyBase.InitData(datadictionary)


        int_InitData(datadictionary)

    End Sub

    Protected Overridable Sub int_InitData(ByVal datadictionary As System.Collections.Generic.Dictionary(Of String, commonObj.SubstDataElement))
        Dim max_line As New commonObj.SubstDataElement
        Dim n_max_line As Integer = 0
        For Each item_x As Grf_Obj_Item In Me.m_Grf_Items
            item_x.item.InitData(datadictionary)
        Next

        'full valorization all row items
        If datadictionary.TryGetValue("@@GRD_MAXROWS.", max_line) Then

            If Integer.TryParse(max_line.Text, n_max_line) = True Then

                Me.m_DataRows = n_max_line

            Else
                Me.m_DataRows = Me.m_Rows
            End If
        Else
            Me.m_DataRows = Me.m_Rows
        End If
        ' Rounds up: 20 items at 10 rows gives 2 pages, and 0 items gives (-1 \ 10) + 1 = 1 page,
        ' because \ truncates toward zero.
        Me.m_Pages = (Me.m_DataRows - 1) \ Me.m_Rows + 1
        For rowcounter As Integer = 0 To Me.m_Rows - 1

            If (Me.m_Curr_Page * Me.m_Rows + rowcounter) < Me.m_DataRows Then
                ' Each row is tagged with its 1-based item number before it reads the dictionary,
                ' e.g. page 1, 10 rows, row 2 gets 13.
                Me.m_RowItems(rowcounter).do_Add_Ordinal_to_Subst_Id(Me.m_Curr_Page * Me.m_Rows + rowcounter + 1)
                Me.m_RowItems(rowcounter).InitData(datadictionary)
            End If
        Next
        ' The hide effect is prepared again with this grid after the data changed.
        If Me.m_FX_HIde IsNot Nothing Then
            Me.m_FX_HIde.InitFX(Me)
        End If
        If Me.m_Row_Trailer_Template IsNot Nothing Then
            ' Placed for the current page without its own offset; paintRelative recomputes the
            ' position with the offset before drawing.
            Me.m_Row_Trailer_Template.m_RelativePosition.Y = Me.Get_Trailer_position(-1)
        End If
    End Sub

    ''' <summary>
    ''' Ignores indices outside the page. A visible row is shown and given a Left entrance effect
    ''' when isInitFx is True, or stripped of effects otherwise, then refreshed together with its
    ''' direct children. With isVisible False the row is only hidden. The effect is Left regardless
    ''' of m_RowFx.
    ''' </summary>
    Public Overridable Sub set_row_data(ByVal idx_0n As Integer, ByVal datadictionary As System.Collections.Generic.Dictionary(Of String, commonObj.SubstDataElement), ByVal isInitFx As Boolean, ByVal isVisible As Boolean)
        If idx_0n >= 0 And idx_0n <= Me.m_Rows - 1 Then
            If isVisible Then
                Me.m_RowItems(idx_0n).setVisibleState(True)
                If isInitFx Then
                    Me.int_initialize_rowFX(idx_0n, CInt(Grf_GridRows_Base.RowFx_Enum.Left))
                Else
                    Me.int_initialize_rowFX(idx_0n, CInt(Grf_GridRows_Base.RowFx_Enum.none))
                End If
                Me.m_RowItems(idx_0n).UpdData(datadictionary)
                Me.set_row_data_Child(idx_0n, datadictionary, isInitFx)
            Else
                Me.m_RowItems(idx_0n).setVisibleState(False)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Refreshes the direct sub-items of one row; out-of-range indices are ignored.
    ''' </summary>
    Public Overridable Sub set_row_data_Child(ByVal idx_0n As Integer, ByVal datadictionary As System.Collections.Generic.Dictionary(Of String, commonObj.SubstDataElement), ByVal isInitFx As Boolean)
        If idx_0n >= 0 And idx_0n <= Me.m_Rows - 1 Then
            For Each sub_item As Grf_Obj_Item In Me.m_RowItems(idx_0n).m_Grf_Items
                sub_item.item.UpdData(datadictionary)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Calls int_SetInitialState on the row template, background and trailer. When recursive, it
    ''' also does so for the grid's own items and every built row, skipping rows that are Nothing.
    ''' </summary>
    Public Overrides Sub setChildInitialState(ByVal IsRecursive As Boolean)
        If Me.m_RowTemplate IsNot Nothing Then
            Me.m_RowTemplate.int_SetInitialState()
        End If
        If Me.m_BackGroundObj IsNot Nothing Then
            Me.m_BackGroundObj.int_SetInitialState()
        End If
        If Me.m_Row_Trailer_Template IsNot Nothing Then
            Me.m_Row_Trailer_Template.int_SetInitialState()
        End If


        If IsRecursive Then

            For Each itm As Grf_Obj_Item In Me.m_Grf_Items

                itm.item.int_SetInitialState()
            Next

            For rowcounter As Integer = 0 To Me.m_Rows - 1
                If Not Me.m_RowItems(rowcounter) Is Nothing Then
                    Me.m_RowItems(rowcounter).int_SetInitialState()
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' The painting order gives the layering: background first, then trailer, then the rows on top.
    ''' </summary>
    Protected Overrides Sub paintRelative(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal Dst_rect As System.Drawing.Rectangle)

        If m_BackGroundObj IsNot Nothing Then
            m_BackGroundObj.Paint(sender, e, Dst_rect)
        End If
        If Me.m_Row_Trailer_Template IsNot Nothing Then

            ' Recomputed on every paint so the trailer follows the current page's row count and
            ' selection, e.g. 3 rows of 30 with a 2-pixel gap and offset 4 put it at 100.
            Me.m_Row_Trailer_Template.m_RelativePosition.Y = Me.Get_Trailer_position(-1) + Me.m_Row_Trailer_RelativePosition_y

            ' The trailer's rectangle is relative to the grid, so it is shifted by the
            ' destination's location.
            Dim screenTrailer_Rect As New Rectangle(Dst_rect.Location.X + Me.m_Row_Trailer_Template.Rect.X, _
                                                  Dst_rect.Location.Y + Me.m_Row_Trailer_Template.Rect.Y, _
                                                   Me.m_Row_Trailer_Template.width, _
                                                   Me.m_Row_Trailer_Template.height)
            Me.m_Row_Trailer_Template.Paint(sender, e, screenTrailer_Rect)
        End If

        PaintRows(sender, e, Dst_rect)
    End Sub
    ''' <summary>
    ''' Draws nothing while m_isInitializing is set. Rows are clipped to Dst_rect and painted under
    ''' olock, the same lock SwapRows holds while replacing rows; the caller's clip region is
    ''' restored afterwards.
    ''' </summary>
    Protected Sub PaintRows(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal Dst_rect As System.Drawing.Rectangle)
        If Not Me.m_isInitializing Then
            If Me.m_RowTemplate IsNot Nothing Then

                If Me.m_Row_Detail_Template Is Nothing Then
                    Me.m_Row_Detail_Template = Me.m_RowTemplate
                End If
                ' Saved so the caller's clipping can be restored once the rows are drawn.
                Dim ogr As Region = e.Graphics.Clip


                Dim gr As New Region(Dst_rect)

                e.Graphics.Clip = gr
                ' Its ClipRectangle equals Dst_rect, so the size checks below clamp rows to the
                ' destination's width and height.
                Dim Clippedeventargs_here As New PaintEventArgs(e.Graphics, Dst_rect)
                SyncLock olock
                    For rowcounter As Integer = 0 To Me.m_Rows - 1
                        ' Rows past the last data item are skipped on the final page, while a
                        ' count of 0 or less draws every row.
                        If (Me.m_Curr_Page * Me.m_Rows + rowcounter) < Me.m_DataRows Or Me.m_DataRows <= 0 Then
                            Dim screenRow_Rect As Rectangle

                            ' Example of the shift: row height 30, gap 2, detail height 60 and row
                            ' 1 selected put row 3 at 32 * 3 + 30 = 126 below the top, plus the
                            ' template's own Y.
                            If Not (rowcounter = Me.m_Row_SelectedIDX) Then
                                ' The vertical stride is the regular row height plus
                                ' m_RowIncrement_Pixel for every row. Rows below a selected row
                                ' are shifted down by the extra height of the detail row.
                                screenRow_Rect = New Rectangle(Dst_rect.Location.X + Me.m_RowTemplate.Rect.X, _
                                                 Dst_rect.Location.Y + (Me.m_RowIncrement_Pixel + Me.m_RowSize.Height) * rowcounter + If(Me.m_Row_SelectedIDX >= 0 AndAlso rowcounter > Me.m_Row_SelectedIDX, Me.m_RowDetSize.Height - Me.m_RowSize.Height, 0) + Me.m_RowTemplate.Rect.Y, _
                                                  Me.m_RowTemplate.width, _
                                                  Me.m_RowTemplate.height)
                                ' A row wider than the destination is cut back, e.g. destination
                                ' width 300, template X 5 and width 310 give 295.
                                If screenRow_Rect.Width + Me.m_RowTemplate.Rect.X > Clippedeventargs_here.ClipRectangle.Width Then
                                    screenRow_Rect.Width = Clippedeventargs_here.ClipRectangle.Width - Me.m_RowTemplate.Rect.X
                                End If
                                If screenRow_Rect.Height + Me.m_RowTemplate.Rect.Y > Clippedeventargs_here.ClipRectangle.Height Then
                                    screenRow_Rect.Height = Clippedeventargs_here.ClipRectangle.Height - Me.m_RowTemplate.Rect.Y
                                End If
                            Else
                                ' The detail row starts where a regular row in its place would
                                ' start; its larger height supplies the space that pushes later
                                ' rows down.
                                screenRow_Rect = New Rectangle(Dst_rect.Location.X + Me.m_Row_Detail_Template.Rect.X, _
                                                  Dst_rect.Location.Y + (Me.m_RowIncrement_Pixel + Me.m_RowSize.Height) * rowcounter + Me.m_Row_Detail_Template.Rect.Y, _
                                                   Me.m_Row_Detail_Template.width, _
                                                   Me.m_Row_Detail_Template.height)
                                If screenRow_Rect.Width + Me.m_Row_Detail_Template.Rect.X > Clippedeventargs_here.ClipRectangle.Width Then
                                    screenRow_Rect.Width = Clippedeventargs_here.ClipRectangle.Width - Me.m_Row_Detail_Template.Rect.X
                                End If
                                If screenRow_Rect.Height + Me.m_Row_Detail_Template.Rect.Y > Clippedeventargs_here.ClipRectangle.Height Then
                                    screenRow_Rect.Height = Clippedeventargs_here.ClipRectangle.Height - Me.m_Row_Detail_Template.Rect.Y
                                End If
                            End If
                            ' Slots never built are skipped.
                            If Not Me.m_RowItems(rowcounter) Is Nothing Then
                                Me.m_RowItems(rowcounter).Paint(sender, e, screenRow_Rect)
                            End If
                        End If
                    Next
                End SyncLock
                ' Restores the caller's clip, then disposes both regions, including the one saved
                ' before drawing.
                e.Graphics.Clip = ogr
                gr.Dispose()
                ogr.Dispose()


            End If
        End If
    End Sub
    ''' <summary>
    ''' Gives the start point of a row's slide-in. Left kinds start one row width to the left of the
    ''' row and Right kinds one row width to the right, both staggered by i * width \ 20; e.g. width
    ''' 200 and row 3 move the start 30 pixels back toward the row. Up variants use the grid's Y
    ''' plus the row's Y, Down variants Y 0, UpDown the origin, and DownUp m_rowArea_Height.
    ''' </summary>
    Protected Function getFXStartPoint(ByVal fxType As RowFx_Enum, ByVal i As Integer) As Point
        Dim res As Point

        Select Case fxType
            Case RowFx_Enum.LeftDown
                res = New Point(Me.m_RelativePosition.X + Me.m_RowItems(i).Rect.X - Me.m_RowItems(i).Size.Width + i * Me.m_RowItems(i).Size.Width \ 20, 0)
            Case RowFx_Enum.LeftUp
                res = New Point(Me.m_RelativePosition.X + Me.m_RowItems(i).Rect.X - Me.m_RowItems(i).Size.Width + i * Me.m_RowItems(i).Size.Width \ 20, Me.m_RelativePosition.Y + Me.m_RowItems(i).Rect.Y)
            Case RowFx_Enum.Left
                res = New Point(Me.m_RelativePosition.X + Me.m_RowItems(i).Rect.X - Me.m_RowItems(i).Size.Width + i * Me.m_RowItems(i).Size.Width \ 20, Me.m_RowItems(i).Rect.Y)
            Case RowFx_Enum.Right
                res = New Point(Me.m_RelativePosition.X + Me.m_RowItems(i).Rect.X + Me.m_RowItems(i).Size.Width - i * Me.m_RowItems(i).Size.Width \ 20, Me.m_RowItems(i).Rect.Y)
            Case RowFx_Enum.RightUp
                res = New Point(Me.m_RelativePosition.X + Me.m_RowItems(i).Rect.X + Me.m_RowItems(i).Size.Width - i * Me.m_RowItems(i).Size.Width \ 20, Me.m_RelativePosition.Y + Me.m_RowItems(i).Rect.Y)
            Case RowFx_Enum.RightDown
                res = New Point(Me.m_RelativePosition.X + Me.m_RowItems(i).Rect.X + Me.m_RowItems(i).Size.Width - i * Me.m_RowItems(i).Size.Width \ 20, 0)
            Case RowFx_Enum.LeftRight
                ' LeftRight alternates: even rows come from the left, odd rows from the right.
                If i Mod 2 = 0 Then
                    res = New Point(Me.m_RelativePosition.X + Me.m_RowItems(i).Rect.X - Me.m_RowItems(i).Size.Width + i * Me.m_RowItems(i).Size.Width \ 20, Me.m_RowItems(i).Rect.Y)
                Else
                    res = New Point(Me.m_RelativePosition.X + Me.m_RowItems(i).Rect.X + Me.m_RowItems(i).Size.Width - i * Me.m_RowItems(i).Size.Width \ 20, Me.m_RowItems(i).Rect.Y)
                End If
            Case RowFx_Enum.UpDown
                res = New Point(0, 0)
            Case RowFx_Enum.DownUp
                res = New Point(0, Me.m_rowArea_Height)
            ' Other values, including none and Veneziana, start one row width left of the row,
            ' without the grid's X offset.
            Case Else
                res = New Point(Me.m_RowItems(i).Rect.X - Me.m_RowItems(i).Size.Width, Me.m_RowItems(i).Rect.Y)
        End Select

        Return res
    End Function
    ''' <summary>
    ''' A value of 0 removes the row's effect. Movement kinds install an FX_Move from
    ''' getFXStartPoint, and Veneziana installs an FX_Size with the template's width and zero
    ''' height, using the detail template for the selected row. When a new effect is built, the
    ''' row's previous effect is linked as its NextInChain.
    ''' </summary>
    Public Sub int_initialize_rowFX(ByVal rowidx As Integer, ByVal rfx As Integer)

        If rfx <> 0 Then
            Dim oldFx As FX_Base = Me.m_RowItems(rowidx).m_FX
            Select Case CType(rfx, RowFx_Enum)
                Case RowFx_Enum.Left, RowFx_Enum.Right, _
                    RowFx_Enum.LeftUp, _
                    RowFx_Enum.DownUp, _
                    RowFx_Enum.LeftDown, _
                    RowFx_Enum.LeftRight, _
                    RowFx_Enum.RightDown, _
                    RowFx_Enum.RightUp, _
                    RowFx_Enum.UpDown
                    ' Duration is m_RowFx_FramesDuration plus fx_delayFrames, and the effect
                    ' covers the row and its children.
                    Me.m_RowItems(rowidx).m_FX = New FX_Move(Me.m_RowFx_FramesDuration + fx_delayFrames, _
                                                                    0, _
                                                                    Me.getFXStartPoint(CType(rfx, RowFx_Enum), rowidx), _
                                                                    FX_Base.FX_RaiseEventTypeEnum.OnShowAndPaging, _
                                                                    FX_Base.FX_ApplyTypeEnum.ThisAndChild)

                Case RowFx_Enum.Veneziana
                    If Not (rowidx = Me.m_Row_SelectedIDX) Then
                        Me.m_RowItems(rowidx).m_FX = New FX_Size(Me.m_RowFx_FramesDuration + fx_delayFrames, _
                                                              0, _
                                                              New System.Drawing.Size(Me.m_RowTemplate.m_size.Width, 0),
                                                              FX_Base.FX_RaiseEventTypeEnum.OnShowAndPaging, _
                                                              FX_Base.FX_ApplyTypeEnum.ThisAndChild)
                    Else
                        Me.m_RowItems(rowidx).m_FX = New FX_Size(Me.m_RowFx_FramesDuration + fx_delayFrames, _
                                                            0, _
                                                            New System.Drawing.Size(Me.m_Row_Detail_Template.m_size.Width, 0),
                                                            FX_Base.FX_RaiseEventTypeEnum.OnShowAndPaging, _
                                                            FX_Base.FX_ApplyTypeEnum.ThisAndChild)
                    End If
                Case Else
            End Select
            If oldFx IsNot Nothing Then
                Me.m_RowItems(rowidx).m_FX.NextInChain = oldFx
            End If


        Else
            Me.m_RowItems(rowidx).m_FX = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Clones the template into row rowidx at the grid's position plus Curr_y plus the template's
    ''' own offset, and returns the Y where the next row begins; e.g. Curr_y 64, template height 30
    ''' and gap 2 return 96. With no template nothing is built and Curr_y comes back unchanged.
    ''' </summary>
    Public Function int_initialize_Grdrow(ByVal rowidx As Integer, ByVal Curr_y As Integer, ByVal template As Grf_Obj) As Integer
        Dim endY As Integer = Curr_y
        If Not template Is Nothing Then
            Dim start_d As New Point(Me.Rect.X + template.Rect.X, _
                                     Me.Rect.Y + Curr_y + template.Rect.Y)
            start_d = int_initialize_GrdrowPos(rowidx, start_d, template)
            endY += template.height + Me.m_RowIncrement_Pixel
        End If
        Return endY
    End Function

    ''' <summary>
    ''' Replaces the row with a fresh clone of the template, initializes it, tags it with its
    ''' 1-based item number and places it at p_pos. With no template the existing row stays as it
    ''' is.
    ''' </summary>
    Public Function int_initialize_GrdrowPos(ByVal rowidx As Integer, ByVal p_pos As Point, ByVal template As Grf_Obj) As Point
        If Not template Is Nothing Then

            Me.m_RowItems(rowidx) = CType(template.Clone(template), Grf_Obj)
            Me.m_RowItems(rowidx).initialize()
            Me.m_RowItems(rowidx).do_Add_Ordinal_to_Subst_Id(Me.m_Curr_Page * Me.m_Rows + rowidx + 1)
            Me.m_RowItems(rowidx).m_RelativePosition = p_pos
        End If
        Return p_pos
    End Function
    ''' <summary>
    ''' Builds a regular row from m_RowTemplate; int_initialize_rowDetail below does the same with
    ''' the detail template.
    ''' </summary>
    Public Function int_initialize_row(ByVal rowidx As Integer, ByVal curr_y As Integer) As Integer
        Return Me.int_initialize_Grdrow(rowidx, curr_y, Me.m_RowTemplate)
    End Function
    Public Function int_initialize_rowDetail(ByVal rowidx As Integer, ByVal curr_y As Integer) As Integer
        Return int_initialize_Grdrow(rowidx, curr_y, Me.m_Row_Detail_Template)
    End Function
    ''' <summary>
    ''' Height of a full page of rows including gaps; with a selection, one row uses the detail
    ''' height. For example, 5 rows of 30 with gap 2 and detail 60 give 160 without a selection and
    ''' 4 * 32 + 62 = 190 with one.
    ''' </summary>
    Public Overridable Function Get_RowAreaheight() As Integer
        Dim retheight As Integer = 0
        If Me.m_Row_SelectedIDX < 0 Then
            retheight = Me.m_Rows * (Me.m_RowSize.Height + Me.m_RowIncrement_Pixel)
        Else
            retheight = (Me.m_Rows - 1) * (Me.m_RowSize.Height + Me.m_RowIncrement_Pixel) _
            + Me.m_RowDetSize.Height + Me.m_RowIncrement_Pixel
        End If
        Return retheight
    End Function
    ''' <summary>
    ''' With p_Rows at 0 or more, returns that many regular rows plus gaps. With a negative value,
    ''' it counts the rows actually filled on the current page, capped at m_Rows; e.g. 23 items, 10
    ''' rows, page 2 gives 3 rows, or 96 for height 30 and gap 2. A page past the last item gives 0.
    ''' This path also sets a negative m_DataRows to m_Rows.
    ''' </summary>
    Public Overridable Function Get_Trailer_position(ByVal p_Rows As Integer) As Integer
        Dim retheight As Integer = 0
        If p_Rows >= 0 Then
            retheight = p_Rows * (Me.m_RowSize.Height + Me.m_RowIncrement_Pixel)
        Else
            If Me.m_DataRows < 0 Then
                Me.m_DataRows = Me.m_Rows
            End If
            Dim Rows_in_last_page As Integer = Me.m_DataRows - Me.m_Rows * Me.m_Curr_Page

            If Rows_in_last_page >= 0 Then
                Dim actualRows As Integer = If((Rows_in_last_page > Me.m_Rows), Me.m_Rows, Rows_in_last_page)
                If Me.m_Row_SelectedIDX < 0 Then
                    retheight = actualRows * (Me.m_RowSize.Height + Me.m_RowIncrement_Pixel)
                Else
                    retheight = (actualRows - 1) * (Me.m_RowSize.Height + Me.m_RowIncrement_Pixel) _
                    + Me.m_RowDetSize.Height + Me.m_RowIncrement_Pixel
                End If
            End If
        End If

        Return retheight
    End Function
    ''' <summary>
    ''' Initializes the background, row, detail and trailer templates, then resets visibility to the
    ''' initial state. The detail template is skipped when it is the same object as the row
    ''' template, so a shared template is initialized once.
    ''' </summary>
    Private Sub int_GRDinitialize(ByVal Is_NO_FX As Boolean)

        Me.m_isInitializing = True
        If Not Me.m_BackGroundObj Is Nothing Then
            Me.m_BackGroundObj.initialize()
        End If
        If Not Me.m_RowTemplate Is Nothing Then
            Me.m_RowTemplate.initialize()
        End If
        If Not Me.m_Row_Detail_Template Is Nothing Then
            If Not Object.ReferenceEquals(Me.m_Row_Detail_Template, Me.m_RowTemplate) Then
                Me.m_Row_Detail_Template.initialize()

            End If
        End If
        If Not Me.m_Row_Trailer_Template Is Nothing Then

            Me.m_Row_Trailer_Template.initialize()
        End If
        Me.m_isInitializing = False
        Me.setVisibleState(Me.m_IsinitialState_Visible)
    End Sub

    ''' <summary>
    ''' Rebuilds every row of the current page from top to bottom, accumulating cur_y so each row
    ''' starts below the previous one, with the selected row built from the detail template.
    ''' Reallocating m_RowItems discards all earlier rows. The branch that only repositions the
    ''' previously selected row therefore relies on m_Row_SelectedIDX_Last being -1 or equal to the
    ''' selected row; paging and page-changing selection set it to -1 before calling.
    ''' </summary>
    Public Sub int_Grd_Rows_Initialize(ByVal Is_NO_FX As Boolean)
        Me.m_isInitializing = True
        Dim row_selectedFX As Integer = Me.m_RowFx
        Dim cur_y As Integer = 0
        ReDim Me.m_RowItems(Me.m_Rows)
        Me.m_rowArea_Height = Me.Get_RowAreaheight
        If Me.m_RowFx = RowFx_Enum.Random Then
            ' One effect is drawn per rebuild and used for every row.
            row_selectedFX = m_rnd.Next(Grf_GridRows_Base.minRnd, Grf_GridRows_Base.maxRnd)
        End If
        For rowcounter As Integer = 0 To Me.m_Rows - 1

            If Not (rowcounter = Me.m_Row_SelectedIDX) Then
                If Not (rowcounter = Me.m_Row_SelectedIDX_Last) Then
                    cur_y = Me.int_initialize_row(rowcounter, cur_y)
                    Me.m_RowItems(rowcounter).int_SetInitialState()
                Else
                    Me.m_RowItems(rowcounter).m_RelativePosition = New Point(Me.Rect.X + Me.m_RowTemplate.Rect.X, _
                                                                   Me.Rect.Y + cur_y + Me.m_RowTemplate.Rect.Y)
                    cur_y += Me.m_RowItems(rowcounter).height + Me.m_RowIncrement_Pixel
                End If
            Else
                cur_y = Me.int_initialize_rowDetail(rowcounter, cur_y)
                Me.m_RowItems(rowcounter).int_SetInitialState()
            End If
            ' Paging and page-changing selection pass True, so their rebuilt rows get no row
            ' effect assigned here.
            If Not Is_NO_FX Then
                Me.int_initialize_rowFX(rowcounter, row_selectedFX)
            End If
        Next
        ' Marks the row just built from the detail template as the previous selection for the next
        ' change.
        Me.m_Row_SelectedIDX_Last = Me.m_Row_SelectedIDX
        Me.m_isInitializing = False
    End Sub
    ''' <summary>
    ''' Order matters: the base initializes first, then the templates are initialized before
    ''' int_Grd_Rows_Initialize clones them into rows.
    ''' </summary>
    Public Overrides Sub int_initialize()
        MyBase.int_initialize()
        int_GRDinitialize(False)
        int_Grd_Rows_Initialize(False)

    End Sub

End Class
