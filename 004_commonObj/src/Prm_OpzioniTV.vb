''' <summary>
''' Holds TV output settings: preview position, frame size, alpha and two frame-rate values. It also
''' holds per-layer and stopwatch transparency, emulation, Decklink and keying flags, a Decklink
''' video mode and a capture source name. Fields are public and the class is marked Serializable.
''' The parameterless constructor passes fixed defaults to the full constructor, which copies each
''' argument into the field of the same name.
''' </summary>
<System.Serializable()> _
Public Class Prm_OpzioniTV

    Public TV_Preview_X As Integer
    Public TV_Preview_Y As Integer
    ''' <summary>
    ''' Both constructors overwrite these initializers; the parameterless one passes the same 720 by
    ''' 576.
    ''' </summary>
    Public TV_Width As Integer = 720
    Public TV_Height As Integer = 576

    Public TV_AlphaValue As Integer
    Public TV_FPS As Integer
    Public TV_L2TrasparencyValue As Integer
    Public TV_L3TrasparencyValue As Integer
    Public TV_FrameOut_Trasparency As Integer
    Public TV_IsEmulated As Boolean
    Public IsAviDecklinkEnabled As Boolean
    Public TV_CronTrasparencyValue As Integer
    Public TV_IsInternalKeying As Boolean


    Public IsDeckLink As Boolean
    Public TV_Preview_Enabled As Boolean
    Public TV_DecklinkVideoMode As Integer
    Public TV_intFPS As Integer
    Public CurrentVideoCapturesource As String

    Public Sub New()
        ' Defaults in order: preview at 0, 0; 720 by 576; alpha 100; TV_FPS 10; L2, L3 and
        ' frame-out transparency 70; emulated and AviDecklink True; stopwatch transparency 100;
        ' internal keying, DeckLink and preview False; video mode 0; TV_intFPS 10; empty capture
        ' source.
        Me.New(0, 0, 720, 576, 100, 10, 70, 70, 70, True, True, 100, False, False, False, 0, 10, "")
    End Sub

    ''' <summary>
    ''' Parameters follow the field declaration order. Many neighbouring parameters are Integer or
    ''' Boolean, so a swapped positional argument still compiles and lands in the wrong field.
    ''' </summary>
    Public Sub New(p_TV_Preview_X As Integer,
                   P_TV_Preview_Y As Integer,
                   P_TV_Width As Integer,
                   P_TV_Height As Integer,
                   P_TV_AlphaValue As Integer,
                   P_TV_FPS As Integer,
                   P_TV_L2TrasparencyValue As Integer,
                   P_TV_L3TrasparencyValue As Integer,
                   P_TV_FrameOut_Trasparency As Integer,
                   P_TV_IsEmulated As Boolean,
                   P_IsAviDecklinkEnabled As Boolean,
                   P_TV_CronTrasparencyValue As Integer,
                   P_TV_IsInternalKeying As Boolean,
                   P_IsDeckLink As Boolean,
                   P_TV_Preview_Enabled As Boolean,
                   P_TV_DecklinkVideoMode As Integer,
                   P_TV_intFPS As Integer,
                   p_CurrentVideoCapturesource As String)

        TV_Preview_X = p_TV_Preview_X
        TV_Preview_Y = P_TV_Preview_Y
        TV_Width = P_TV_Width

        TV_Height = P_TV_Height


        TV_AlphaValue = P_TV_AlphaValue
        TV_FPS = P_TV_FPS
        TV_L2TrasparencyValue = P_TV_L2TrasparencyValue
        TV_L3TrasparencyValue = P_TV_L3TrasparencyValue
        TV_FrameOut_Trasparency = P_TV_FrameOut_Trasparency
        TV_IsEmulated = P_TV_IsEmulated
        IsAviDecklinkEnabled = P_IsAviDecklinkEnabled
        TV_CronTrasparencyValue = P_TV_CronTrasparencyValue
        TV_IsInternalKeying = P_TV_IsInternalKeying


        IsDeckLink = P_IsDeckLink
        TV_Preview_Enabled = P_TV_Preview_Enabled
        TV_DecklinkVideoMode = P_TV_DecklinkVideoMode
        TV_intFPS = P_TV_intFPS

        CurrentVideoCapturesource = p_CurrentVideoCapturesource

    End Sub


End Class
