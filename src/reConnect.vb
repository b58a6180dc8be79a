Imports System.IO.Ports
''' <summary>
''' Waits for the module's port to come back after a reboot (RSTSYS), trying about once a second
''' to open it. status: 0 the port is back, 1 it didn't come back in time, 2 the attempt failed
''' otherwise. The callback runs once, when the wait ends.
''' </summary>
Public Class reConnect

    ''' <summary>
    ''' As long as frmMain shows "Wait for Reboot......" (20 s).
    ''' </summary>
    Private Const MAXTRY As Integer = 20

    Private WithEvents tmrRecon As New System.Windows.Forms.Timer
    Private portName As String
    Private tryCnt As Integer
    Private callback As Action
    Public status As Integer = -1

    Public Sub New(ByVal strPort As String)
        portName = strPort
        tmrRecon.Interval = 1000
    End Sub

    Public Sub reconnect(ByVal reconCallback As Action)
        callback = reconCallback
        tryCnt = 0
        tmrRecon.Enabled = True
    End Sub

    Private Sub tmrRecon_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRecon.Tick
        tryCnt = tryCnt + 1
        Try
            Using sp As New SerialPort(portName)
                sp.Open()
                sp.Close()
            End Using
            status = 0
        Catch ex As System.IO.IOException
            ' The port isn't back yet.
            If tryCnt < MAXTRY Then Return
            status = 1
        Catch ex As Exception
            status = 2
        End Try
        tmrRecon.Enabled = False
        tmrRecon.Dispose()
        callback()
    End Sub
End Class
