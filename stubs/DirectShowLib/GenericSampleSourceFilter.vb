' Stands in for the generic sample source filter (a native DirectShow push-source .ax filter) and
' its interop declarations: IGenericSampleCB (SampleCallback, plus the GetImage that 002_zenriTor
' implements), IGenericSampleConfig, GenericSampleSourceFilter, and the ImageHandler base class that
' 005_SigmaG4's KeyFillClass inherits. Plain managed code, no COM: while its graph runs and its "Out"
' pin is connected, the filter calls the callback once per frame duration with a sample of the
' bitmap's image size.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports DirectShowLib

Namespace GenericSampleSourceFilterClasses

    <Guid("33B9EE57-1067-45fa-B12D-C37517F09FC0")>
    Public Interface IGenericSampleCB
        Function SampleCallback(pSample As IMediaSample) As Integer
        Function GetImage(iFrameNumber As Integer, ip As IntPtr, iSize As Integer, ByRef iRead As Integer) As Integer
    End Interface

    ''' <summary>Implemented by the filter's output pin.</summary>
    <Guid("CE50FFF9-1BA8-4788-8131-BDE7D4FFC27F")>
    Public Interface IGenericSampleConfig
        Function SetMediaTypeFromBitmap(bmi As BitmapInfoHeader, lFPS As Long) As Integer
        Function SetBitmapCB(pfn As IGenericSampleCB) As Integer
    End Interface

    Friend Class SampleSourcePin
        Inherits Pin
        Implements IGenericSampleConfig
        Friend Bmi As BitmapInfoHeader
        Friend FrameDuration As Long
        Friend Callback As IGenericSampleCB
        Friend Sub New(owner As IBaseFilter)
            MyBase.New(owner, "Out", PinDirection.Output)
        End Sub
        Public Function SetMediaTypeFromBitmap(bmi As BitmapInfoHeader, lFPS As Long) As Integer Implements IGenericSampleConfig.SetMediaTypeFromBitmap
            Me.Bmi = bmi
            FrameDuration = lFPS
            Return 0
        End Function
        Public Function SetBitmapCB(pfn As IGenericSampleCB) As Integer Implements IGenericSampleConfig.SetBitmapCB
            Callback = pfn
            Return 0
        End Function
    End Class

    <Guid("6F7BCF72-D0C2-4449-BE0E-B12F580D056D")>
    Public Class GenericSampleSourceFilter
        Inherits DsFilter
        Private ReadOnly m_Out As SampleSourcePin
        Private m_Timer As Timer
        Private m_Busy As Integer

        Public Sub New()
            m_Out = New SampleSourcePin(Me)
            Pins.Add(m_Out)
        End Sub

        Friend Sub StartStreaming()
            If m_Out.ConnectedTo Is Nothing OrElse m_Out.Bmi Is Nothing OrElse m_Out.Callback Is Nothing Then Return
            Dim ms As Integer = CInt(Math.Max(1, m_Out.FrameDuration \ 10000))
            m_Timer = New Timer(AddressOf Deliver, Nothing, 0, ms)
        End Sub

        Friend Sub StopStreaming()
            If m_Timer IsNot Nothing Then m_Timer.Dispose() : m_Timer = Nothing
        End Sub

        Private Sub Deliver(state As Object)
            If Interlocked.Exchange(m_Busy, 1) = 1 Then Return
            Dim s As New MediaSample(Math.Abs(m_Out.Bmi.ImageSize))
            Try
                m_Out.Callback.SampleCallback(s)
            Catch ex As Exception
            Finally
                s.Free()
                m_Busy = 0
            End Try
        End Sub
    End Class

    ''' <summary>Base of a sample provider: SampleCallback time-stamps the sample, fills it through
    ''' GetImage and counts the frame.</summary>
    Public MustInherit Class ImageHandler
        Implements IGenericSampleCB
        Protected m_iFrameNumber As Integer = 0

        Public MustOverride Sub SetMediaType(psc As IGenericSampleConfig)
        Public MustOverride Function GetImage(iFrameNumber As Integer, ip As IntPtr, iSize As Integer, ByRef iRead As Integer) As Integer Implements IGenericSampleCB.GetImage

        Public Overridable Function SetTimeStamps(pSample As IMediaSample) As Integer
            Return 0
        End Function

        Public Overridable Sub Dispose()
        End Sub

        Public Function SampleCallback(pSample As IMediaSample) As Integer Implements IGenericSampleCB.SampleCallback
            Dim ip As IntPtr
            Dim iRead As Integer
            Dim hr As Integer = pSample.GetPointer(ip)
            If hr >= 0 Then hr = SetTimeStamps(pSample)
            If hr >= 0 Then hr = GetImage(m_iFrameNumber, ip, pSample.GetSize(), iRead)
            If hr >= 0 Then
                pSample.SetActualDataLength(iRead)
                m_iFrameNumber += 1
            End If
            Return hr
        End Function
    End Class

End Namespace
