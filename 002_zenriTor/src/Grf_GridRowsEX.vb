' Builds a paged grid of row templates and fills only the rows that fall on the current page with
' numbered data from a substitution dictionary. The constructors chain down to the base grid
' constructor; the one taking only a row count derives each row's size from the overall size.
' InitData first runs the shared base and child initialisation. It then reads the total data row
' count and works out how many pages there are. Finally it passes each visible row its 1-based
' data ordinal before that row reads the dictionary.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports commonObj

<Serializable()>
Public Class Grf_GridRowsEX
    Inherits Grf_GridRows_Base

    Public Sub New()
        ' Leaves a one-element row array (index 0 only), so the other members work on a non-empty
        ' array until real rows are built.
        MyBase.new()
        ReDim m_RowItems(0)

    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_zorder As Integer, p_Rows As Integer)
        ' Each row is 10 px narrower than the grid and shrinks by the row count. For example, a
        ' 300x200 grid with 4 rows gives rows of 290 x (200/4 - 4) = 46 px.
        Me.New(p_pos, p_size, p_zorder, Def_Backcolor, 255,
               p_Rows,
               New Size(p_size.Width - 10, CInt((p_size.Height / p_Rows) - p_Rows)),
               Def_Fillcolor, 1, "GridRows")
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_zorder As Integer, p_backColor As Color, p_AlphaLevel As Integer, p_Rows As Integer,
                   p_Row_Size As Size, p_Row_backcolor As Color, p_RowIncrement_Pixel As Integer, p_id As String)
        Me.New(p_pos, p_size, p_zorder, p_backColor, p_AlphaLevel,
               p_Rows, p_Row_Size, p_Row_backcolor, p_RowIncrement_Pixel, p_id, True)
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_zorder As Integer, p_backColor As Color, p_AlphaLevel As Integer, p_Rows As Integer,
                   p_Row_Size As Size, p_Row_backcolor As Color, p_RowIncrement_Pixel As Integer, p_id As String, p_IsInitialstate_Visible As Boolean)
        Me.New(p_pos, p_size, p_zorder, p_backColor, p_AlphaLevel,
               p_Rows, p_Row_Size, p_Row_backcolor, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, Grf_GridRows_Base.RowFx_Enum.none)
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_zorder As Integer, p_backColor As Color, p_AlphaLevel As Integer, p_Rows As Integer,
                   p_Row_Size As Size, p_Row_backcolor As Color, p_RowIncrement_Pixel As Integer, p_id As String, p_IsInitialstate_Visible As Boolean, p_Row_FX As Grf_GridRows_Base.RowFx_Enum)
        Me.New(p_pos, p_size, p_zorder, p_backColor, p_AlphaLevel,
               p_Rows, p_Row_Size, p_Row_backcolor, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, p_Row_FX, 5)
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_zorder As Integer, p_backColor As Color, p_AlphaLevel As Integer, p_Rows As Integer,
                p_Row_Size As Size, p_Row_backcolor As Color, p_RowIncrement_Pixel As Integer, p_id As String, p_IsInitialstate_Visible As Boolean, p_Row_FX As Grf_GridRows_Base.RowFx_Enum, p_RowsFX_FramesDuration As Integer)

        MyBase.New(p_pos, p_size, p_zorder, p_backColor, p_AlphaLevel, p_Rows, p_Row_Size, p_Row_backcolor, p_RowIncrement_Pixel,
                      p_id, p_IsInitialstate_Visible, p_Row_FX, p_RowsFX_FramesDuration)

    End Sub

    Public Sub New(p_b As Grf_Obj, p_Rows As Integer, p_RowTemplate As Grf_Obj, p_zorder As Integer, p_RowIncrement_Pixel As Integer, p_id As String)
        Me.New(p_b, p_Rows, p_RowTemplate, p_zorder, p_RowIncrement_Pixel, p_id, True)
    End Sub

    Public Sub New(p_b As Grf_Obj, p_Rows As Integer, p_RowTemplate As Grf_Obj, p_zorder As Integer, p_RowIncrement_Pixel As Integer, p_id As String, p_IsInitialstate_Visible As Boolean)
        Me.New(p_b, p_Rows, p_RowTemplate, p_zorder, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, Grf_GridRows_Base.RowFx_Enum.none)
    End Sub

    Public Sub New(p_b As Grf_Obj, p_Rows As Integer, p_RowTemplate As Grf_Obj, p_zorder As Integer, p_RowIncrement_Pixel As Integer, p_id As String, p_IsInitialstate_Visible As Boolean, p_Row_FX As Grf_GridRows_Base.RowFx_Enum)
        Me.New(p_b, p_Rows, p_RowTemplate, p_zorder, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, p_Row_FX, 5)
    End Sub

    Public Sub New(p_b As Grf_Obj, p_Rows As Integer, p_RowTemplate As Grf_Obj, p_zorder As Integer, p_RowIncrement_Pixel As Integer, p_id As String, p_IsInitialstate_Visible As Boolean, p_Row_FX As Grf_GridRows_Base.RowFx_Enum, p_RowFX_FramesDuration As Integer)
        MyBase.New(p_b, p_Rows, p_RowTemplate, p_zorder, p_RowIncrement_Pixel, p_id, p_IsInitialstate_Visible, p_Row_FX, p_RowFX_FramesDuration)
    End Sub

    'DICIONARIO.

    Public Overrides Sub InitData(datadictionary As Dictionary(Of String, SubstDataElement))
        Dim tmp As SubstDataElement = New SubstDataElement()
        Dim currId As Integer = 0

        ' The base and child initialisation runs first, so the grid's own items hold their data
        ' before any row is filled.
        MyBase.InitData(datadictionary)

        For Each item As Grf_Obj_Item In m_Grf_Items
            item.item.InitData(datadictionary)
        Next

        'FINE BLOCCO COMUNE.

        If datadictionary.TryGetValue("@@GRD_MAXROWS.", tmp) Then
            Dim maxrows As Integer = 0
            If Integer.TryParse(tmp.Text, maxrows) Then
                m_DataRows = maxrows
            Else
                m_DataRows = m_Rows
            End If
        Else
            m_DataRows = m_Rows
        End If


        ' This is a ceiling division. With 10 data rows and 4 rows per page, (10-1)\4+1 = 3 pages.
        ' With m_DataRows at or below m_Rows it gives 1.
        m_Pages = (m_DataRows - 1) \ m_Rows + 1

        For currId = 0 To m_Rows - 1
            ' A row is filled only if its absolute index is below the data count. On page 2 with 4
            ' rows and 10 data rows, rows 0 and 1 get ordinals 9 and 10, and rows 2 and 3 are left
            ' untouched.
            If m_Curr_Page * m_Rows + currId < m_DataRows Then 'riempi riga!
                ' The ordinal is 1-based, so page 0 numbers its rows 1..m_Rows. It is attached
                ' before InitData so the row reads the keys for that ordinal.
                m_RowItems(currId).do_Add_Ordinal_to_Subst_Id(m_Curr_Page * m_Rows + currId + 1)
                m_RowItems(currId).InitData(datadictionary)
            End If
        Next

        ' The hide effect is initialised last, once the rows hold their page data.
        If Not m_FX_HIde Is Nothing Then
            m_FX_HIde.InitFX(Me)
        End If

    End Sub

End Class
