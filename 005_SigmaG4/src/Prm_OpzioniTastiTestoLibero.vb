''' <summary>
''' Stores the serializable settings for 41 free-text keys, indices 0 to 40, each a nested Tasto
''' holding a content type, its text or file path, font and colours, four margins, a scroll type
''' with marquee speed, and text alignment. The outer constructor fills every slot, and each Tasto
''' constructor ends in SetVars, the one method that writes all fields. Only the four-argument
''' constructor derives margins and scrolling from a mode number; the full constructor and the
''' shared Create_ helpers take default margins whatever the mode. getText renders a key as markup,
''' and PnlWidth and PnlHeight size its panel from the margins.
''' </summary>
<Serializable()> _
Public Class Prm_OpzioniTastiTestoLibero
    ''' <summary>
    ''' Upper bound 40 gives 41 slots; the constructor loop uses the same bound, so both must change
    ''' together.
    ''' </summary>
    Public tasti(40) As Tasto

    ''' <summary>
    ''' Tasto_Tipo values; a picture (1) is shown through the key's own template, Tasto_Filename.
    ''' </summary>
    Public Enum Tasto_tipo
        Testo = 0
        Template_HTML = 1
        Video = 2
        HTML = 3
    End Enum

    ''' <summary>
    ''' Each slot gets a blank type-0 text key through Tasto(i), so Tasto_Idx matches the array
    ''' position and no slot is left Nothing.
    ''' </summary>
    Public Sub New()
        For i As Integer = 0 To 40
            Me.tasti(i) = New Tasto(i)
        Next i
    End Sub


    <Serializable()> _
    Public Class Tasto

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to rebuild keys from a file;
        ''' it yields index 0 with the same defaults as Tasto(idx).
        ''' </summary>
        Public Sub New()
            ' CInt turns the DEF_SPEED text into a marquee speed of 10; margins come from DEF_L to
            ' DEF_D, not from the mode table, so the stored mode 1 comes with 5 on each side.
            Me.New(0, "", 0, 1, CInt(DEF_SPEED), DEF_FONT, DEF_SIZE, DEF_COLOR, "00FF00", _
                   DEF_L, DEF_R, DEF_U, DEF_D, "00FF00", DEF_FILENAME, "N", "C")
        End Sub
        Public Sub New(idx As Integer)
            Me.New(idx, "", 0, 1, CInt(DEF_SPEED), DEF_FONT, DEF_SIZE, DEF_COLOR, "00FF00", _
                   DEF_L, DEF_R, DEF_U, DEF_D, "00FF00", DEF_FILENAME, "N", "C")
        End Sub
        ''' <summary>
        ''' The only constructor that derives layout from pModo; font, size and text colour are
        ''' always the defaults.
        ''' </summary>
        Public Sub New(idx As Integer, pText As String, pTipo As Integer, pModo As Integer)
            Me.Tasto_bkColor = DEF_BKCOLOR

            Dim p_l As Integer
            Dim p_r As Integer
            Dim p_u As Integer
            Dim p_d As Integer
            Dim p_ScrollType As String
            Dim p_marqueespeed As Integer
            ' Modes 0 to 8 each set margins, scroll type and marquee speed: mode 4 scrolls "U" at
            ' speed 3, modes 5 and 7 scroll "L" at speed 10, and the rest stay "N" at 0. Modes 6
            ' and 8 share one layout, and any other number, negative included, falls to Case Else
            ' with the mode-1 values.
            Select Case pModo
                Case 0
                    p_l = 5
                    p_r = 5
                    p_u = 5
                    p_d = 5
                    p_ScrollType = "N"
                    p_marqueespeed = 0
                    Me.tasto_pnlColor = Me.Tasto_bkColor
                Case 1
                    p_l = 30
                    p_r = 0
                    p_u = 15
                    p_d = 15
                    p_ScrollType = "N"
                    p_marqueespeed = 0
                    Me.tasto_pnlColor = Me.Tasto_bkColor
                Case 2
                    p_l = 15
                    p_r = 15
                    p_u = 15
                    p_d = 15
                    p_ScrollType = "N"
                    p_marqueespeed = 0
                    Me.tasto_pnlColor = Me.Tasto_bkColor
                Case 3
                    p_l = 0
                    p_r = 30
                    p_u = 15
                    p_d = 15
                    p_ScrollType = "N"
                    p_marqueespeed = 0
                    Me.tasto_pnlColor = Me.Tasto_bkColor
                Case 4
                    p_l = 5
                    p_r = 5
                    p_u = 15
                    p_d = 15
                    p_ScrollType = "U"
                    p_marqueespeed = 3
                    Me.tasto_pnlColor = Me.Tasto_bkColor
                Case 5
                    p_l = 84
                    p_r = 1
                    p_u = 0
                    p_d = 0
                    p_ScrollType = "L"
                    p_marqueespeed = 10
                    Me.tasto_pnlColor = Me.Tasto_bkColor

                Case 6
                    p_l = 45
                    p_r = 25
                    p_u = 0
                    p_d = 0
                    p_ScrollType = "N"
                    p_marqueespeed = 0
                    Me.tasto_pnlColor = Me.Tasto_bkColor
                Case 7
                    p_l = 70
                    p_r = 0
                    p_u = 15
                    p_d = 15
                    p_ScrollType = "L"
                    p_marqueespeed = 10
                    Me.tasto_pnlColor = Me.Tasto_bkColor
                Case 8
                    p_l = 45
                    p_r = 25
                    p_u = 0
                    p_d = 0
                    p_ScrollType = "N"
                    p_marqueespeed = 0
                    Me.tasto_pnlColor = Me.Tasto_bkColor
                Case Else
                    p_l = 30
                    p_r = 0
                    p_u = 15
                    p_d = 15
                    p_ScrollType = "N"
                    p_marqueespeed = 0
                    Me.tasto_pnlColor = Me.Tasto_bkColor
            End Select
            Me.SetVars(idx, pText, pTipo, pModo, p_marqueespeed, DEF_FONT, DEF_SIZE, DEF_COLOR, "00FF00", p_u, p_d, p_l, p_r, "00FF00", DEF_FILENAME, p_ScrollType, "C")
        End Sub
        ''' <summary>
        ''' The single writer of every field, called by both full-form paths; being public, it can
        ''' also restyle an existing key in place. Values are stored as given, with no range or code
        ''' checks.
        ''' </summary>
        Public Sub SetVars(idx As Integer, pText As String, pTipo As Integer, pmodo As Integer, pMarqueeSpeed As Integer, _
                           pFont As String, pSize As String, pcolor As String, pbkcolor As String, _
                           p_l As Integer, p_r As Integer, p_u As Integer, p_d As Integer, p_pnlColor As String, _
                           p_Filename As String, pScrollType As String, _
                           pTextAlign As String)
            Me.Tasto_Idx = idx
            Me.Tasto_Text = pText
            Me.Tasto_Tipo = pTipo
            Me.Tasto_Font = pFont
            ' pSize is a String but Tasto_Size an Integer, so the assignment converts implicitly,
            ' which needs Option Strict Off; text that is not a number throws InvalidCastException
            ' here.
            Me.Tasto_Size = pSize
            Me.Tasto_Color = pcolor
            Me.Tasto_bkColor = pbkcolor
            Me.Tasto_MarqueeSpeed = pMarqueeSpeed
            Me.tasto_L = p_l
            Me.Tasto_R = p_r
            Me.Tasto_U = p_u
            Me.Tasto_D = p_d
            Me.Tasto_Filename = p_Filename
            Me.tasto_pnlColor = p_pnlColor
            Me.Tasto_ScrollType = pScrollType
            Me.Tasto_Modo = pmodo
            Me.tasto_TextAlign = pTextAlign
        End Sub
        ''' <summary>
        ''' Takes every value explicitly; the mode is only recorded, so margins and scroll settings
        ''' must be passed consistent with it.
        ''' </summary>
        Public Sub New(idx As Integer, pText As String, pTipo As Integer, pModo As Integer, _
                       pMarqueeSpeed As Integer, pFont As String, pSize As String, pcolor As String, pbkcolor As String, _
                       p_l As Integer, p_r As Integer, p_u As Integer, p_d As Integer, p_pnlColor As String, _
                       p_Filename As String, pScrollType As String, _
                       ptextalign As String)
            Me.SetVars(idx, pText, pTipo, pModo, pMarqueeSpeed, pFont, pSize, pcolor, pbkcolor, _
                       p_l, p_r, p_u, p_d, p_pnlColor, p_Filename, pScrollType, ptextalign)
        End Sub
        ''' <summary>
        ''' Type 1 key: the path goes into Tasto_Text, which getText wraps in an img tag, while
        ''' Tasto_Filename keeps DEF_FILENAME; margins stay at the defaults whatever pmodo is.
        ''' </summary>
        Public Shared Function Create_PictureParm(idx As Integer, _
                                            filepath As String, _
                                            pmodo As Integer) As Tasto
            Dim p As New Tasto(idx, filepath, 1, pmodo, _
                               CInt(DEF_SPEED), DEF_FONT, DEF_SIZE, DEF_COLOR, "00FF00", _
                               DEF_L, DEF_R, DEF_U, DEF_D, "00FF00", DEF_FILENAME, "N", "C")
            Return p
        End Function

        ''' <summary>
        ''' Type 2 key with the mode fixed at 1; the path is kept in Tasto_Text and getText returns
        ''' it unchanged.
        ''' </summary>
        Public Shared Function Create_VideoParm(idx As Integer, _
                                                filepath As String) As Tasto
            Dim p As New Tasto(idx, filepath, 2, 1, _
                               CInt(DEF_SPEED), DEF_FONT, DEF_SIZE, DEF_COLOR, "00FF00", _
                               DEF_L, DEF_R, DEF_U, DEF_D, "00FF00", DEF_FILENAME, "N", "C")
            Return p
        End Function

        ''' <summary>
        ''' Type 3 key, mode 1, path in Tasto_Text; unlike a picture it gets no markup from getText.
        ''' </summary>
        Public Shared Function Create_Html(idx As Integer, Filepath As String) As Tasto
            Dim p As New Tasto(idx, Filepath, 3, 1, _
                              CInt(DEF_SPEED), DEF_FONT, DEF_SIZE, DEF_COLOR, "00FF00", _
                              DEF_L, DEF_R, DEF_U, DEF_D, "00FF00", DEF_FILENAME, "N", "C")
            Return p
        End Function

        ''' <summary>
        ''' Type 0 key holding plain text; pmodo is stored, but the margins are the 5 defaults, not
        ''' the mode-table values of the four-argument constructor.
        ''' </summary>
        Public Shared Function CreateStdText(idx As Integer, ptext As String, pmodo As Integer) As Tasto
            Dim p As New Tasto(idx, ptext, 0, pmodo, _
                               CInt(DEF_SPEED), DEF_FONT, DEF_SIZE, DEF_COLOR, "00FF00", _
                               DEF_L, DEF_R, DEF_U, DEF_D, "00FF00", DEF_FILENAME, "N", "C")
            Return p
        End Function

        Public Const DEF_FONT = "Courier New"
        Public Const DEF_SIZE = 40
        Public Const DEF_COLOR = "FFFFFF"
        Public Const DEF_BKCOLOR = "00FF00"
        Public Const DEF_SPEED = "10"
        Public Const DEF_MODO = 1
        Public Const DEF_PNLCOLOR = "00FF00"
        Public Const DEF_L = 5
        Public Const DEF_R = 5
        Public Const DEF_U = 5
        Public Const DEF_D = 5
        Public Const DEF_FILENAME = "Free_text.htm"
        Public Const DEF_SCROLLTYPE = "N"
        Public Const DEF_TEXT_ALIGN = "C"


        Public Tasto_Idx As Integer
        Public Tasto_Tipo As Integer '0 Std Text | 1 Picture | 2 VIdeo | 3 HTML PAGE
        Public Tasto_ScrollType As String '' N | U | L | D | S
        Public Tasto_Text As String
        Public Tasto_Modo As Integer
        Public Tasto_Font As String
        Public Tasto_Size As Integer
        Public Tasto_Color As String
        Public Tasto_bkColor As String
        Public Tasto_MarqueeSpeed As Integer

        Public tasto_L As Integer
        Public Tasto_R As Integer
        Public Tasto_U As Integer
        Public Tasto_D As Integer

        Public tasto_pnlColor As String
        Public Tasto_Filename As String

        Public tasto_TextAlign As String

        ''' <summary>
        ''' Margins count from 100, so the default 5 and 5 give 100 - (5 + 5) = 90; nothing clamps
        ''' the result, and margins summing above 100 give a negative width.
        ''' </summary>
        Public ReadOnly Property PnlWidth As Integer
            Get
                Return 100 - (Me.tasto_L + Me.Tasto_R)
            End Get
        End Property
        ''' <summary>
        ''' The same rule applies vertically: Tasto_U and Tasto_D of 5 each give 90.
        ''' </summary>
        Public ReadOnly Property PnlHeight As Integer
            Get
                Return 100 - (Me.Tasto_U + Me.Tasto_D)
            End Get
        End Property

        ''' <summary>
        ''' Only type 1 changes: a Tasto_Text of pic.gif becomes &lt;img src='pic.gif' &gt;; text,
        ''' video, HTML and any other type value return Tasto_Text unchanged.
        ''' </summary>
        Public Function getText() As String
            'Se non è solamente testo, predispone il testo con gli eventuali tags
            Dim s As String

            s = Me.Tasto_Text
            Select Case Me.Tasto_Tipo

                Case 1
                    s = "<img src='" & Me.Tasto_Text & "' >"
                Case Else

            End Select
            Return s

        End Function

    End Class
End Class

''' <summary>
''' Button kinds, as Tasto_Tipo holds them: 0 Std Text | 1 Picture | 2 VIdeo | 3 HTML PAGE.
''' </summary>
Public Enum Tipo_Tasto
    ''' <summary>
    ''' Uses the same numbering as the nested Tasto_tipo enum; Tasto_Tipo itself is a plain Integer,
    ''' so neither enum is enforced on it.
    ''' </summary>
    Testo = 0
    Gif = 1
    AVI = 2
    HTML = 3
End Enum
