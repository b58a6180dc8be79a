Imports System.IO.Ports
''' <summary>
''' AO Testing: Output writes each channel's value to its AOVALUE register, so the module drives
''' its outputs to them.
''' </summary>
Public Class frmAOTest

    Private regValue() As String = {frmMain.AOVALUE1, frmMain.AOVALUE2, frmMain.AOVALUE3, frmMain.AOVALUE4}
    Private nudValue() As NumericUpDown

    ''' <summary>
    ''' comPort is frmMain's SerialPort1; the exchange runs through frmMain.SendCommand on it.
    ''' </summary>
    Public Sub New(ByVal comPort As SerialPort)
        ' This call is required by the designer.
        InitializeComponent()

        nudValue = {nudValue1, nudValue2, nudValue3, nudValue4}
    End Sub

    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        Dim bolOk As Boolean = True
        For ch As Integer = 0 To 3
            bolOk = bolOk And frmMain.SendCommand("WREG" & regValue(ch) & frmMain.GetBurnOutValue(nudValue(ch))) = "OK"
            frmMain.WaitPort()
        Next
        frmMain.ShowTssl(If(bolOk, "Successfully. Output AO Value.", "Not Successfully. Output AO Value."))
    End Sub

    ''' <summary>
    ''' Gives the Tool menu back to frmMain.
    ''' </summary>
    Private Sub frmAOTest_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmMain.toolMenuEnable = True
        frmMain.aoTestCnt = frmMain.aoTestCnt - 1
    End Sub
End Class
