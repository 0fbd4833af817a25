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
        Implements IBaseFilter, IADecklinkKeyer

        Private Shared s_AlphaBlendModeOn As Integer
        Private Shared s_AlphaLevel As Integer = 255
        Private ReadOnly m_In As InPin

        Public Sub New()
            m_In = New InPin(Me)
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

        Public Function EnumPins(ByRef ppEnum As IEnumPins) As Integer Implements IBaseFilter.EnumPins
            ppEnum = New OnePin(m_In)
            Return 0
        End Function

        Public Function QueryFilterInfo(ByRef pInfo As FilterInfo) As Integer Implements IBaseFilter.QueryFilterInfo
            Return &H80004001 ' E_NOTIMPL
        End Function

        Private Class InPin
            Implements IPin
            Private ReadOnly m_Owner As IBaseFilter
            Sub New(owner As IBaseFilter)
                m_Owner = owner
            End Sub
            Public Function QueryPinInfo(ByRef pInfo As PinInfo) As Integer Implements IPin.QueryPinInfo
                pInfo.filter = m_Owner : pInfo.dir = PinDirection.Input : pInfo.name = "In"
                Return 0
            End Function
        End Class

        Private Class OnePin
            Implements IEnumPins
            Private m_Pin As IPin
            Sub New(p As IPin)
                m_Pin = p
            End Sub
            Public Function [Next](cPins As Integer, ppPins() As IPin, pcFetched As IntPtr) As Integer Implements IEnumPins.Next
                Dim n As Integer = 0
                If m_Pin IsNot Nothing AndAlso cPins > 0 Then ppPins(0) = m_Pin : m_Pin = Nothing : n = 1
                If pcFetched <> IntPtr.Zero Then Marshal.WriteInt32(pcFetched, n)
                Return If(n = cPins, 0, 1)
            End Function
        End Class
    End Class

    ''' <summary>The creatable class of the interop library; 005_SigmaG4 creates this name.</summary>
    Public Class DecklinkVideoRenderFilterClass
        Inherits DecklinkVideoRenderFilter
    End Class

End Namespace
