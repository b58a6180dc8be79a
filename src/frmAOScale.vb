Imports System.IO.Ports
''' <summary>
''' AO Scaling: each channel's scale, low and high, read from and written to the module's AOSCALE
''' registers through frmMain's own exchange.
''' </summary>
Public Class frmAOScale

    Private regScale() As String = {frmMain.AOSCALE1, frmMain.AOSCALE2, frmMain.AOSCALE3, frmMain.AOSCALE4}
    Private nudLow() As NumericUpDown
    Private nudHigh() As NumericUpDown

    ''' <summary>
    ''' comPort is frmMain's SerialPort1; the exchange runs through frmMain.SendCommand on it.
    ''' </summary>
    Public Sub New(ByVal comPort As SerialPort)
        ' This call is required by the designer.
        InitializeComponent()

        nudLow = {nudLow1, nudLow2, nudLow3, nudLow4}
        nudHigh = {nudHigh1, nudHigh2, nudHigh3, nudHigh4}
    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load, btnRead.Click
        Dim str As String
        Dim bolOk As Boolean = True
        For ch As Integer = 0 To 3
            ' Low then high, one single each.
            str = frmMain.SendCommand("RREG" & regScale(ch))
            frmMain.WaitPort()
            If str.Length >= 16 Then
                frmMain.GetAoBurnoutVal(str, nudLow(ch))
                frmMain.GetAoBurnoutVal(str.Substring(8), nudHigh(ch))
            Else
                bolOk = False
            End If
        Next
        frmMain.ShowTssl(If(bolOk, "Successfully. Read AO Scaling.", "Not Successfully. Read AO Scaling."))
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim bolOk As Boolean = True
        For ch As Integer = 0 To 3
            bolOk = bolOk And frmMain.SendCommand("WREG" & regScale(ch) & frmMain.GetBurnOutValue(nudLow(ch)) & frmMain.GetBurnOutValue(nudHigh(ch))) = "OK"
            frmMain.WaitPort()
        Next
        ' SVCR makes the module keep the new scales.
        bolOk = bolOk And frmMain.SendCommand("SVCR") = "OK"
        frmMain.WaitPort()
        frmMain.ShowTssl(If(bolOk, "Successfully. Write AO Scaling.", "Not Successfully. Write AO Scaling."))
    End Sub

    ''' <summary>
    ''' Gives the Tool menu back to frmMain.
    ''' </summary>
    Private Sub frmAOScale_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmMain.toolMenuEnable = True
        frmMain.aoScalingCnt = frmMain.aoScalingCnt - 1
    End Sub
End Class
