' Stands in for DecklinkPublicLib, the DeckLink SDK's interop library for its DirectShow video
' render filter (COM, CLSID CEB13CC8-3591-45A5-BA0F-20E9A1D72F76) and its IADecklinkKeyer interface.
' Plain managed code, no COM, no card: the filter has the "In" pin that the graphs connect to and
' discards what it receives; the keyer keeps the settings it is given, which belong to the card, so
' every filter object reads back the last ones set.
Imports System.Runtime.InteropServices
Imports DirectShowLib

Namespace DecklinkPublicLib

    Public Interface IADecklinkKeyer
        ''' <summary>0 = internal keying, otherwise external (alpha out on the key output).</summary>
        Property AlphaBlendModeOn As Integer
        ''' <summary>Key level, 0-255.</summary>
        Property AlphaLevel As Integer
    End Interface

    <Guid("CEB13CC8-3591-45A5-BA0F-20E9A1D72F76")>
    Public Class DecklinkVideoRenderFilter
        Inherits DsFilter
        Implements IADecklinkKeyer

        Private Shared s_AlphaBlendModeOn As Integer
        Private Shared s_AlphaLevel As Integer = 255

        Public Sub New()
            MyBase.New("In", PinDirection.Input)
        End Sub

        Public Property AlphaBlendModeOn As Integer Implements IADecklinkKeyer.AlphaBlendModeOn
            Get
                Return s_AlphaBlendModeOn
            End Get
            Set(value As Integer)
                s_AlphaBlendModeOn = value
            End Set
        End Property

        Public Property AlphaLevel As Integer Implements IADecklinkKeyer.AlphaLevel
            Get
                Return s_AlphaLevel
            End Get
            Set(value As Integer)
                s_AlphaLevel = value
            End Set
        End Property
    End Class

    ''' <summary>The creatable class of the interop library; 005_SigmaG4 creates this name.</summary>
    Public Class DecklinkVideoRenderFilterClass
        Inherits DecklinkVideoRenderFilter
    End Class

End Namespace
