' Provides helpers for video capture devices: a class that redirects Trace output to a file, and
' CaptureObj, a Graph_Base subclass that stores a capture device name, position, size and window
' handle. Shared methods pick a device through the DeviceSelector dialog, bind a device filter by
' friendly name, and open a filter's property pages. With no device name, the constructor asks the
' user through DeviceSelector and FindCaptureDevice falls back to the first video input device.
Imports System.Runtime.InteropServices
Imports DirectShowLib


Public Class tracetofile
    Sub New()

        Dim l As TextWriterTraceListener
        Dim myFile As System.IO.Stream =
            System.IO.File.Create("TraceOutput.txt")
        l = New TextWriterTraceListener(myFile)
        ' Clearing first removes the default listener too, so Trace output goes only to the file.
        Trace.Listeners.Clear()
        Trace.Listeners.Add(l)

    End Sub

End Class

Public Class CaptureObj
    Inherits Graph_Base
    Public Window_handle As IntPtr
    Public top As Integer = 0
    Public left As Integer = 0
    Public height As Integer = 576
    Public width As Integer = 720

    Private m_videoCaptureDeviceName As [String] = ""
    Public ReadOnly Property videoCaptureDeviceName() As [String]
        Get
            Return m_videoCaptureDeviceName
        End Get
    End Property

    <DllImport("oleaut32.dll",
                    EntryPoint:="OleCreatePropertyFrame",
                    CharSet:=CharSet.Unicode,
                    ExactSpelling:=True)>
    Public Shared Function OleCreatePropertyFrame(
                    hwndOwner As IntPtr,
                    x As Integer,
                    y As Integer,
                    <MarshalAs(UnmanagedType.LPWStr)>
                    lpszCaption As String,
                    cObjects As Integer,
                    <MarshalAs(UnmanagedType.Interface)>
                    ByRef ppUnk As Object,
                    cPages As Integer,
                    lpPageClsID As IntPtr,
                    lcid As Integer,
                    dwReserved As Integer,
                    lpvReserved As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' ''Costruttore non utilizzare
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
        ' Arguments follow the order devicename, x, y, h, width, so 576 is the height and 720 the
        ' width.
        Me.New("", 0, 0, 576, 720, IntPtr.Zero)
    End Sub

    Sub New(devicename As String, x As Integer, y As Integer, h As Integer, width As Integer, hdl As IntPtr)
        ' The width parameter hides the field of the same name, so Me is needed to assign the
        ' field.
        top = y : left = x : height = h : Me.width = width
        Window_handle = hdl


        If devicename = "" Then
            Dim d As New DeviceSelector
            ' The selected name is taken whatever the dialog result, unlike selectCaptureDevice,
            ' which returns an empty string unless OK or Yes was chosen.
            d.ShowDialog()
            devicename = d.selectedDevName
        End If
        m_videoCaptureDeviceName = devicename

    End Sub

    Public Shared Function Create_Filter(category As Guid, friendlyname As String) As IBaseFilter


        Dim source As Object = Nothing
        Dim iid As Guid = GetType(IBaseFilter).GUID
        For Each device As DsDevice In DsDevice.GetDevicesOfCat(category)
            ' The first device in the category whose friendly name compares equal is bound to
            ' IBaseFilter; Nothing when none matches.
            If device.Name.CompareTo(friendlyname) = 0 Then
                device.Mon.BindToObject(Nothing, Nothing, iid, source)
                Exit For
            End If
        Next
        Return source
    End Function
    Public Shared Function selectCaptureDevice() As String

        Dim d As New DeviceSelector
        d.ShowDialog()
        If d.DialogResult = DialogResult.OK Or d.DialogResult = DialogResult.Yes Then
            Return d.selectedDevName
        Else
            Return ""
        End If
    End Function
    Public Shared Sub displayPropertyPage(hdl As IntPtr, dev As IBaseFilter)
        Try

            If Not (dev Is Nothing) Then
                'Get the Specify Property Pages interface
                'from the capture device object

                Dim specProp As ISpecifyPropertyPages =
                    TryCast(dev, ISpecifyPropertyPages)
                'Define variable to hold return HResult
                Dim hr As Integer = 0
                ' Filters without property pages fall back to the VfW compression configuration
                ' dialog when offered; otherwise nothing is shown.
                If specProp Is Nothing Then


                    'Get the properties interface
                    'from the Video coming through picture in object
                    Dim vCompDlg As IAMVfwCompressDialogs =
                        TryCast(dev, IAMVfwCompressDialogs)
                    If Not (vCompDlg Is Nothing) Then
                        hr = vCompDlg.ShowDialog(
                            VfwCompressDialogs.Config,
                            IntPtr.Zero)
                        DsError.ThrowExceptionForHR(hr)
                    End If
                    Exit Sub
                End If

                'Get the name of the filter from the Filter Info
                'of the capture device
                Dim devFilterInfo As New FilterInfo
                ' The filter name becomes the frame caption; QueryFilterInfo also hands back a
                ' referenced pGraph, which is released below.
                hr = dev.QueryFilterInfo(devFilterInfo)
                DsError.ThrowExceptionForHR(hr)

                'Get the propery pages from the property bag
                Dim caGuid As DsCAUUID
                hr = specProp.GetPages(caGuid)
                DsError.ThrowExceptionForHR(hr)

                'Create and display the OlePropertyFrame
                Dim objs As Object = dev
                ' Shows a modal frame for the one filter object with every page CLSID returned by
                ' GetPages.
                hr = OleCreatePropertyFrame(hdl, 0, 0,
                    devFilterInfo.achName, 1, objs, caGuid.cElems,
                    caGuid.pElems, 0, 0, IntPtr.Zero)

                If hr < 0 Then
                    ' Cleanup happens here because the throw below would skip the normal release
                    ' path.
                    Marshal.FreeCoTaskMem(caGuid.pElems)
                    If Marshal.IsComObject(specProp) Then Marshal.ReleaseComObject(specProp)
                    If Not (devFilterInfo.pGraph Is Nothing) AndAlso Marshal.IsComObject(devFilterInfo.pGraph) Then Marshal.ReleaseComObject(devFilterInfo.pGraph)
                End If
                DsError.ThrowExceptionForHR(hr)

                'Release COM objects
                Marshal.FreeCoTaskMem(caGuid.pElems)
                If Marshal.IsComObject(specProp) Then Marshal.ReleaseComObject(specProp)
                If Not (devFilterInfo.pGraph Is Nothing) Then
                    If Marshal.IsComObject(devFilterInfo.pGraph) Then Marshal.ReleaseComObject(devFilterInfo.pGraph)
                Else
                    ' A filter that is not in a graph reports pGraph as Nothing, which is what
                    ' leads to this message.
                    MsgBox("No Active Device selected! ")


                End If
            End If


        Catch ex As Exception
            ' Every failure ends in a message box, so callers never receive an exception from this
            ' method.
            MsgBox(ex.Message)


        End Try
    End Sub
    Public Shared Function FindCaptureDevice(devname As String) As IBaseFilter
        Dim capFilter As IBaseFilter = Nothing

        ' devname must not be Nothing, since Trim is called on it; a blank name takes the first
        ' video input device found.
        If devname.Trim() = "" Then
            For Each d As DsDevice In _
                DsDevice.GetDevicesOfCat(FilterCategory.VideoInputDevice)
                devname = d.Name
                Exit For
            Next
        End If
        If devname.Trim() <> "" Then
            If (Not capFilter Is Nothing) Then
                If Marshal.IsComObject(capFilter) Then Marshal.ReleaseComObject(capFilter)
                capFilter = Nothing
            End If

            Dim devfriendlyName As [String] = devname
            capFilter = Create_Filter(FilterCategory.VideoInputDevice, devfriendlyName)
        Else
            ' Reached when the name is blank and no video input device exists.
            Throw New ApplicationException(
                "No video capture device was detected." & vbCrLf &
                "a video capture device, such as a USB WebCam," & vbCrLf &
                "is to be installed and working properly.")
        End If
        ' Nothing when a name was given but no device matches it.
        Return capFilter
    End Function
End Class
