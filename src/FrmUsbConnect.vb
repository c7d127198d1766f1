''' <summary>
''' On load, asks UsbModule how many USB devices are connected and fills txtUsb with either an error
''' message or one numbered description line per device. The OK button only closes the form.
''' </summary>
Public Class FrmUsbConnect

    Private Sub FrmUsbConnect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.txtUsb.Text = ""

        Dim i As Integer

        Dim DeviceCount As Integer

        DeviceCount = CInt(UsbModule.Usb_GetDeviceCount())

        If DeviceCount = 0 Then
            Me.txtUsb.Text = "ｴﾗｰ! (ｺｰﾄﾞ=2)" & vbCrLf & """DEVICE NOT FOUND"""

        Else
            For i = 0 To DeviceCount - 1
                ' Display numbers start at 1, while Usb_GetDeviceDescription takes the 0-based
                ' index. For example, two devices produce the lines "1：…" and "2：…", each ending
                ' in vbCrLf.
                Me.txtUsb.Text = Me.txtUsb.Text & CStr(i + 1) & "：" & UsbModule.Usb_GetDeviceDescription(i) & vbCrLf
            Next
        End If

    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
