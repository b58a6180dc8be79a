''' <summary>
''' Shows the program's name and version, and the connected module's model, firmware version and
''' serial number ("unknown" while not connected).
''' </summary>
Public Class frmAbout

    Public Sub New(ByVal serial As String, ByVal firmwareVer As String, ByVal model As String)
        ' This call is required by the designer.
        InitializeComponent()

        Me.Text = "About " & frmMain.ProgramName
        lblProgram.Text = frmMain.ProgramName & " Version " & My.Application.Info.Version.ToString
        lblModel.Text = "Model : " & model
        lblFirmware.Text = "Firmware Version : " & firmwareVer
        lblSerial.Text = "Serial Number : " & serial
    End Sub
End Class
