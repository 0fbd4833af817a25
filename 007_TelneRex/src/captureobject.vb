Imports DirectShowLib
Imports zenriTor

''' <summary>
''' Live picture of a video capture device in a window: a DirectShow graph from the device to a
''' renderer shown as a child of that window. A device name that no device has leaves the name
''' empty and the graph unbuilt.
''' </summary>
Public Class captureobject
    Inherits DX_Graph_Base

    Private m_videoCaptureDeviceName As String = ""
    Private m_hwnd As IntPtr
    Private m_CapFilter As IBaseFilter = Nothing

    Public ReadOnly Property videoCaptureDeviceName As String
        Get
            Return m_videoCaptureDeviceName
        End Get
    End Property

    Public Sub New(ByVal p_DeviceName As String, ByVal p_w As Integer, ByVal p_h As Integer, ByVal p_hwnd As IntPtr)
        MyBase.New()
        m_w = p_w
        m_h = p_h
        m_hwnd = p_hwnd
        m_CapFilter = CreateFilter(FilterCategory.VideoInputDevice, p_DeviceName)
        If m_CapFilter IsNot Nothing Then
            m_videoCaptureDeviceName = p_DeviceName
            Graph_Start()
        End If
    End Sub

    Protected Overrides Sub CreateGraph(ByVal Graph As IFilterGraph2, ByVal Builder As ICaptureGraphBuilder2)
        checkHR(Graph.AddFilter(m_CapFilter, "Video Capture"), "Can't add the capture device")
        checkHR(Builder.RenderStream(PinCategory.Capture, MediaType.Video, m_CapFilter, Nothing, Nothing), "Can't render the capture stream")
        checkHR(videowindow.put_Owner(m_hwnd), "Can't set the video window owner")
        checkHR(videowindow.put_WindowStyle(WindowStyle.Child Or WindowStyle.ClipChildren Or WindowStyle.ClipSiblings), "Can't set the video window style")
        checkHR(videowindow.SetWindowPosition(0, 0, m_w, m_h), "Can't place the video window")
        checkHR(videowindow.put_Visible(OABool.True), "Can't show the video window")
    End Sub

    ''' <summary>
    ''' The device's own settings dialog, where it has one.
    ''' </summary>
    Public Sub displayPropertyPage()
        Dim dlg As IAMVfwCompressDialogs = TryCast(m_CapFilter, IAMVfwCompressDialogs)
        If dlg IsNot Nothing Then
            checkHR(dlg.ShowDialog(VfwCompressDialogs.Config, m_hwnd), "Can't show the device settings")
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick one of the video capture devices; "" when there is none or the choice
    ''' is cancelled.
    ''' </summary>
    Public Shared Function selectCaptureDevice() As String
        Dim devices As DsDevice() = DsDevice.GetDevicesOfCat(FilterCategory.VideoInputDevice)
        If devices.Length = 0 Then Return ""
        Using frm As New Form, lst As New ListBox, ok As New Button
            frm.Text = "Video capture device"
            frm.FormBorderStyle = FormBorderStyle.FixedDialog
            frm.ClientSize = New Size(300, 200)
            lst.SetBounds(10, 10, 280, 145)
            ok.SetBounds(215, 165, 75, 25)
            ok.Text = "OK"
            ok.DialogResult = DialogResult.OK
            For Each d As DsDevice In devices
                lst.Items.Add(d.Name)
            Next
            lst.SelectedIndex = 0
            frm.Controls.Add(lst)
            frm.Controls.Add(ok)
            frm.AcceptButton = ok
            If frm.ShowDialog() = DialogResult.OK Then Return CStr(lst.SelectedItem)
        End Using
        Return ""
    End Function
End Class
