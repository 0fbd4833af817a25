' Lists the machine's DirectShow video input devices when the form is built and lets the user pick
' one. Each list item carries its DsDevice in Tag. Confirming with OK or a double-click copies
' that device and its name into the public members and closes with an OK result; otherwise the
' dialog returns Cancel, so callers should read SelectedDevice only after OK.
Imports DirectShowLib

Public Class DeviceSelector

    Private _SelectedDevice As DsDevice
    ''' <summary>
    ''' Stays empty unless OK is confirmed with exactly one item selected.
    ''' </summary>
    Public selectedDevName As String = "" ' ritorna il nome del device selezionato nel form
    Public ReadOnly Property SelectedDevice As DsDevice
        Get
            Return _SelectedDevice
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        Dim InputDevices() As DsDevice
        Dim Device As DsDevice
        Dim LItem As ListViewItem

        InputDevices = DsDevice.GetDevicesOfCat(FilterCategory.VideoInputDevice) ' lista dei device video input

        ListDevices.Items.Clear()

        For Each Device In InputDevices
            LItem = New ListViewItem(Device.Name)
            ' Keeping the device object in Tag lets the OK handler recover it directly rather than
            ' matching by name, which two devices could share.
            LItem.Tag = Device
            ListDevices.Items.Add(LItem)
        Next

    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Fill the SelectedDevice field if one position is selected
        If (ListDevices.SelectedItems.Count = 1) Then
            _SelectedDevice = CType(ListDevices.SelectedItems(0).Tag, DsDevice)
            selectedDevName = _SelectedDevice.Name ' the name of the selected device
            DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If

        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        DialogResult = System.Windows.Forms.DialogResult.Cancel ' user interrupted the selection
        Me.Close()
    End Sub

    Private Sub ListDevices_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListDevices.MouseDoubleClick

        ' Reuses the OK logic, so a double-click confirms the current selection exactly as the OK
        ' button does.
        OK_Button_Click(sender, e)
    End Sub
End Class
