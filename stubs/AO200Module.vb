' Stand-in for the AO200 analog output module, a device these machines lack. It is not the
' module's firmware: it keeps a 1 KiB register file for each module, answers the module's text
' protocol on a pseudo-terminal linked as the port's name in the working directory, and registers
' the port where AO200.frmMain.ReadPort looks for it (Mono's registry, MONO_REGISTRY_PATH).
' Usage: AO200Module.exe COM3 [COM4 ...]; it runs until its standard input ends or a line is read.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Microsoft.Win32

Module AO200Module

    Sub Main(ByVal args() As String)
        Dim modules As New List(Of StandInModule)
        For n As Integer = 1 To args.Length
            modules.Add(New StandInModule(args(n - 1), n))
        Next
        Console.WriteLine("ready")
        Console.In.ReadLine()
        For Each m As StandInModule In modules
            m.Remove()
        Next
    End Sub
End Module

Public Class StandInModule

    <DllImport("libc", SetLastError:=True)> Private Shared Function posix_openpt(ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function grantpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function unlockpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function ptsname(ByVal fd As Integer) As IntPtr
    End Function
    <DllImport("libc")> Private Shared Function read(ByVal fd As Integer, ByVal buf() As Byte, ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Private Shared Function write(ByVal fd As Integer, ByVal buf() As Byte, ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Private Shared Function close(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function symlink(ByVal target As String, ByVal linkpath As String) As Integer
    End Function

    Private Const O_RDWR_NOCTTY As Integer = &H102
    ''' <summary>
    ''' How long the port stays away after RSTSYS.
    ''' </summary>
    Private Const REBOOTMS As Integer = 2000

    Private ReadOnly portName As String
    Private ReadOnly instanceKey As String
    Private ReadOnly serialCommName As String
    Private regs(1023) As Byte
    Private saved(1023) As Byte
    Private master As Integer

    Public Sub New(ByVal port As String, ByVal n As Integer)
        portName = port
        instanceKey = "ao200_000" & n
        serialCommName = "\Device\USBSER00" & n

        ' Identity block at 0x0000, at the character offsets frmMain reads (two a byte).
        PutText(AO200.frmMain.MODELNAMEST \ 2, "AO200")
        PutText(AO200.frmMain.FIRMWAREST \ 2, "1.02")
        PutText(AO200.frmMain.HARDWAREST \ 2, "A1")
        PutText(AO200.frmMain.SERIALNUMST \ 2, "AO2" & (10000 + n).ToString)
        ' Serial block at 0x0040: 9600 baud, 8 data bits, no parity, 1 stop bit, station 1.
        regs(&H40 + AO200.frmMain.BAUDRATEST \ 2) = 1
        regs(&H40 + AO200.frmMain.DATABITST \ 2) = 1
        regs(&H40 + AO200.frmMain.DEVICEADDRST \ 2) = 1
        ' Channel blocks of 0x40 bytes from 0x0180: Volt, scale 0 to 10.
        For ch As Integer = 0 To 3
            BitConverter.GetBytes(10.0F).CopyTo(regs, &H180 + ch * &H40 + 8)
        Next
        regs.CopyTo(saved, 0)

        Dim usb As RegistryKey = Registry.LocalMachine.CreateSubKey(New AO200.PortConfig().UsbCfg.key1 & "\" & instanceKey & "\Device Parameters")
        usb.SetValue("PortName", portName)
        usb.Close()
        Dim serialComm As RegistryKey = Registry.LocalMachine.CreateSubKey("HARDWARE\DEVICEMAP\SERIALCOMM")
        serialComm.SetValue(serialCommName, portName)
        serialComm.Close()

        OpenPort()
        Dim t As New Thread(AddressOf Serve)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub PutText(ByVal offset As Integer, ByVal text As String)
        System.Text.Encoding.ASCII.GetBytes(text).CopyTo(regs, offset)
    End Sub

    ''' <summary>
    ''' A new pseudo-terminal, linked as the port's name.
    ''' </summary>
    Private Sub OpenPort()
        master = posix_openpt(O_RDWR_NOCTTY)
        grantpt(master)
        unlockpt(master)
        IO.File.Delete(portName)
        symlink(Marshal.PtrToStringAnsi(ptsname(master)), portName)
    End Sub

    Private Sub ClosePort()
        IO.File.Delete(portName)
        close(master)
    End Sub

    Public Sub Remove()
        ClosePort()
        Registry.LocalMachine.OpenSubKey(New AO200.PortConfig().UsbCfg.key1, True).DeleteSubKeyTree(instanceKey, False)
        Dim serialComm As RegistryKey = Registry.LocalMachine.OpenSubKey("HARDWARE\DEVICEMAP\SERIALCOMM", True)
        serialComm.DeleteValue(serialCommName)
        serialComm.Close()
    End Sub

    ''' <summary>
    ''' Reads requests ("#FF" + command + CR) and answers each (">" + payload + CR).
    ''' </summary>
    Private Sub Serve()
        Dim buf(255) As Byte
        Dim line As New System.Text.StringBuilder
        Do
            Dim n As Integer = read(master, buf, New IntPtr(buf.Length)).ToInt32
            If n <= 0 Then
                ' No program holds the port open.
                Thread.Sleep(50)
                Continue Do
            End If
            For i As Integer = 0 To n - 1
                If buf(i) <> 13 Then
                    line.Append(Chr(buf(i)))
                    Continue For
                End If
                Dim request As String = line.ToString
                line.Clear()
                Dim reply As String = Answer(request)
                Console.WriteLine(portName & " <- " & request & "  -> " & reply)
                Dim bytes() As Byte = System.Text.Encoding.ASCII.GetBytes(reply & vbCr)
                write(master, bytes, New IntPtr(bytes.Length))
                If request = "#FFRSTSYS" Then Reboot()
            Next
        Loop
    End Sub

    Private Function Answer(ByVal request As String) As String
        Try
            If Not request.StartsWith("#FF") Then Return "?"
            Dim cmd As String = request.Substring(3)
            If cmd = "SVCR" Then
                regs.CopyTo(saved, 0)
                Return ">OK"
            ElseIf cmd = "RSTSYS" Then
                Return ">OK"
            ElseIf cmd.StartsWith("RREG") Or cmd.StartsWith("WREG") Then
                Dim addr As Integer = Convert.ToInt32(cmd.Substring(4, 4), 16)
                Dim length As Integer = Convert.ToInt32(cmd.Substring(8, 4), 16)
                If addr + length > regs.Length Then Return "?"
                If cmd.StartsWith("RREG") Then
                    Return ">" & BitConverter.ToString(regs, addr, length).Replace("-", "")
                End If
                ' Stores the bytes given, length at most.
                Dim data As String = cmd.Substring(12)
                For i As Integer = 0 To Math.Min(length, data.Length \ 2) - 1
                    regs(addr + i) = Convert.ToByte(data.Substring(i * 2, 2), 16)
                Next
                Return ">OK"
            End If
        Catch ex As Exception
        End Try
        Return "?"
    End Function

    ''' <summary>
    ''' The port goes away, then comes back under the same name with the saved registers.
    ''' </summary>
    Private Sub Reboot()
        Thread.Sleep(200)
        ClosePort()
        Thread.Sleep(REBOOTMS)
        saved.CopyTo(regs, 0)
        OpenPort()
    End Sub
End Class
