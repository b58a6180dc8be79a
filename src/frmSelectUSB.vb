Imports Microsoft.Win32
''' <summary>
''' Lets the user pick one of several plugged-in modules. ReadPort fills colUsbAvailable with the
''' modules' USB instance key names; OK leaves the chosen module's COM port in portName.
''' </summary>
Public Class frmSelectUSB

    Public colUsbAvailable As New Microsoft.VisualBasic.Collection
    Public portName As String = ""
    Private colPortName As New List(Of String)

    Private Sub frmSelectUSB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim key1 As RegistryKey = Registry.LocalMachine.OpenSubKey(frmMain.port.UsbCfg.key1)
        For Each usbName As String In colUsbAvailable
            Dim strPort As String = key1.OpenSubKey(usbName).OpenSubKey("Device Parameters").GetValue("PortName").ToString
            colPortName.Add(strPort)
            lstUsb.Items.Add(usbName & " (" & strPort & ")")
        Next
        lstUsb.SelectedIndex = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        portName = colPortName(lstUsb.SelectedIndex)
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
