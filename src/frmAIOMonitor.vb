Imports System.IO.Ports
''' <summary>
''' AO Monitoring: shows each channel's output value (AOVALUE), read about once a second while the
''' window is open.
''' </summary>
Public Class frmAIOMonitor

    Private regValue() As String = {frmMain.AOVALUE1, frmMain.AOVALUE2, frmMain.AOVALUE3, frmMain.AOVALUE4}
    Private nudValue() As NumericUpDown
    Private comPort As SerialPort
    Private bolReading As Boolean = False

    ''' <summary>
    ''' comPort is frmMain's SerialPort1; the exchange runs through frmMain.SendCommand on it.
    ''' </summary>
    Public Sub New(ByVal comPort As SerialPort)
        ' This call is required by the designer.
        InitializeComponent()

        Me.comPort = comPort
        nudValue = {nudValue1, nudValue2, nudValue3, nudValue4}
    End Sub

    Private Sub tmrMonitor_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMonitor.Tick
        ' Skips while the port is closed (reboot, disconnect) and while frmMain runs an exchange of
        ' its own (it disables PnlBase then): WaitPort would wait on it forever from inside it.
        If bolReading OrElse Not comPort.IsOpen OrElse Not frmMain.PnlBase.Enabled Then Return
        bolReading = True
        Dim str As String
        For ch As Integer = 0 To 3
            str = frmMain.SendCommand("RREG" & regValue(ch))
            frmMain.WaitPort()
            If str.Length >= 8 AndAlso Not IsDisposed Then frmMain.GetAoBurnoutVal(str, nudValue(ch))
        Next
        bolReading = False
    End Sub

    ''' <summary>
    ''' Gives the Tool menu back to frmMain.
    ''' </summary>
    Private Sub frmAIOMonitor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        tmrMonitor.Enabled = False
        frmMain.toolMenuEnable = True
        frmMain.aoMonitorCnt = frmMain.aoMonitorCnt - 1
    End Sub
End Class
