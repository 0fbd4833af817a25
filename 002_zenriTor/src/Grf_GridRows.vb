Imports System.Drawing
Imports commonObj

''' <summary>
''' A serializable row-grid graphic object made only of constructors that fill in defaults and hand
''' off to Grf_GridRows_Base. One chain starts from a position, size and colours and always ends in
''' a single base constructor. A second chain starts from a Grf_Obj box and a row template Grf_Obj
''' and ends in another base constructor. Along both chains the shorter overloads supply the same
''' defaults: visible at start, row effect none, and an effect length of 5.
''' </summary>
<Serializable()>
Public Class Grf_GridRows
    Inherits Grf_GridRows_Base

    ''' <summary>
    ''' Parameterless form; the row array is sized here because no row count is given.
    ''' </summary>
    Public Sub New()
        ' The base runs first, so the ReDim that follows replaces whatever array m_RowItems holds
        ' after it; no other constructor here sizes the array itself.
        MyBase.new()
        ' Leaves m_RowItems with a single slot at index 0.
        ReDim m_RowItems(0)

    End Sub

    ''' <summary>
    ''' Rows are 10 pixels narrower than the box. The other values are fixed: Def_Backcolor, alpha
    ''' 255, Def_Fillcolor, a 1 pixel increment and id "GridRows". The "/" is floating division and
    ''' CInt rounds halves to even, so a 310 high box with 4 rows gives 77.5 - 4 = 73.5, which
    ''' becomes 74.
    ''' </summary>
    Public Sub New(p_pos As Point, p_size As Size, p_zorder As Integer, p_Rows As Integer)
        ' Row height is the box height divided by rows, minus one pixel per row. For 300 high and
        ' 5 rows that is 300 / 5 - 5 = 55. p_Rows must be positive, or CInt throws on the infinite
        ' quotient.
        Me.New(p_pos, p_size, p_zorder, Def_Backcolor, 255,
               p_Rows,
               New Size(p_size.Width - 10, CInt((p_size.Height / p_Rows) - p_Rows)),
               Def_Fillcolor, 1, "GridRows")
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_zorder As Integer, p_backColor As Color, p_AlphaLevel As Integer, p_Rows As Integer,
                   p_Row_Size As Size, p_Row_backcolor As Color, p_RowIncrement_Pixel As Integer, p_id As String)
        ' Defaults the initial visibility to True.
        Me.New(p_pos, p_size, p_zorder, p_backColor, p_AlphaLevel,
               p_Rows, p_Row_Size, p_Row_backcolor, p_RowIncrement_Pixel, p_id, True)
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_zorder As Integer, p_backColor As Color, p_AlphaLevel As Integer, p_Rows As Integer,
                   p_Row_Size As Size, p_Row_backcolor As Color, p_RowIncrement_Pixel As Integer, p_id As String, p_IsInitialstate_Visible As Boolean)
        ' Defaults the row effect to none.
        Me.New(p_pos, p_size, p_zorder, p_backColor, p_AlphaLevel,
               p_Rows, p_Row_Size, p_Row_backcolor, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, Grf_GridRows_Base.RowFx_Enum.none)
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_zorder As Integer, p_backColor As Color, p_AlphaLevel As Integer, p_Rows As Integer,
                   p_Row_Size As Size, p_Row_backcolor As Color, p_RowIncrement_Pixel As Integer, p_id As String, p_IsInitialstate_Visible As Boolean, p_Row_FX As Grf_GridRows_Base.RowFx_Enum)
        ' Defaults the effect duration to 5.
        Me.New(p_pos, p_size, p_zorder, p_backColor, p_AlphaLevel,
               p_Rows, p_Row_Size, p_Row_backcolor, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, p_Row_FX, 5)
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_zorder As Integer, p_backColor As Color, p_AlphaLevel As Integer, p_Rows As Integer,
                p_Row_Size As Size, p_Row_backcolor As Color, p_RowIncrement_Pixel As Integer, p_id As String, p_IsInitialstate_Visible As Boolean, p_Row_FX As Grf_GridRows_Base.RowFx_Enum, p_RowsFX_FramesDuration As Integer)

        ' Every positional overload ends here, and each argument goes to the base unchanged.
        MyBase.New(p_pos, p_size, p_zorder, p_backColor, p_AlphaLevel, p_Rows, p_Row_Size, p_Row_backcolor, p_RowIncrement_Pixel,
                      p_id, p_IsInitialstate_Visible, p_Row_FX, p_RowsFX_FramesDuration)

    End Sub

    Public Sub New(p_b As Grf_Obj, p_Rows As Integer, p_RowTemplate As Grf_Obj, p_zorder As Integer, p_RowIncrement_Pixel As Integer, p_id As String)
        ' Defaults the initial visibility to True, as the positional chain does.
        Me.New(p_b, p_Rows, p_RowTemplate, p_zorder, p_RowIncrement_Pixel, p_id, True)
    End Sub

    Public Sub New(p_b As Grf_Obj, p_Rows As Integer, p_RowTemplate As Grf_Obj, p_zorder As Integer, p_RowIncrement_Pixel As Integer, p_id As String, p_IsInitialstate_Visible As Boolean)
        ' Defaults the row effect to none.
        Me.New(p_b, p_Rows, p_RowTemplate, p_zorder, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, Grf_GridRows_Base.RowFx_Enum.none)
    End Sub

    Public Sub New(p_b As Grf_Obj, p_Rows As Integer, p_RowTemplate As Grf_Obj, p_zorder As Integer, p_RowIncrement_Pixel As Integer, p_id As String, p_IsInitialstate_Visible As Boolean, p_Row_FX As Grf_GridRows_Base.RowFx_Enum)
        ' Defaults the effect duration to 5, the same value the positional chain uses.
        Me.New(p_b, p_Rows, p_RowTemplate, p_zorder, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, p_Row_FX, 5)
    End Sub

    Public Sub New(p_b As Grf_Obj, p_Rows As Integer, p_RowTemplate As Grf_Obj, p_zorder As Integer, p_RowIncrement_Pixel As Integer, p_id As String, p_IsInitialstate_Visible As Boolean, p_Row_FX As Grf_GridRows_Base.RowFx_Enum, p_RowFX_FramesDuration As Integer)
        ' Every shorter template overload ends here; it supplies no details template, selected
        ' index or trailer.
        MyBase.New(p_b, p_Rows, p_RowTemplate, p_zorder, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, p_Row_FX, p_RowFX_FramesDuration)
    End Sub

    ''' <summary>
    ''' Only overload that passes a details template, a selected row index and a trailer template
    ''' through to the base.
    ''' </summary>
    Public Sub New(p_b As Grf_Obj, p_Rows As Integer, p_RowTemplate As Grf_Obj, p_zorder As Integer, p_RowIncrement_Pixel As Integer, p_id As String, p_IsInitialstate_Visible As Boolean, p_Row_FX As Grf_GridRows_Base.RowFx_Enum, p_RowFX_FramesDuration As Integer,
                   p_Row_Details_Template As Grf_Obj, p_Row_selectedIDX As Integer, p_Row_trailer_template As Grf_Obj)
        ' Calls the base directly rather than the overload above, so no defaults are filled in and
        ' the caller gives every value.
        MyBase.New(p_b, p_Rows, p_RowTemplate, p_zorder, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, p_Row_FX, p_RowFX_FramesDuration,
                   p_Row_Details_Template, p_Row_selectedIDX, p_Row_trailer_template)
    End Sub

End Class
