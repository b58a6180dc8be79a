' Main window of a Windows Forms utility that finds a USB serial module, exchanges text commands
' with it over SerialPort1, and reads, edits and writes its analog-output and serial-link
' settings. Connecting runs ReadPort (a registry scan for a matching port), then OpenUSBPort (open
' the port and read identity), then ReadModuleConfig (fill the controls). Writing runs
' WriteModule, which ends with SVCR, and then reboot, which resets the module and waits until
' reConnect reopens the port. Every exchange goes through SendCommand, which clears portReady and
' pumps Application.DoEvents while it waits, so callers call WaitPort before the next command.
' Several handlers read the connection state back from tsbCon.Text ("Connect" or "Disconnect"), so
' that caption must stay in step with the port.
Imports Microsoft.Win32
Imports System.IO.Ports
Imports System.ComponentModel
Public Class frmMain

    'Objects
    Public port As New PortConfig
    ''' <summary>
    ''' ReadPort compares data.Model with the part of each registry device name before the first
    ''' underscore, so it must hold that exact prefix.
    ''' </summary>
    Public data As New DataConfig


    'Application Property And Info
#Region "Properties and Info"
    Public Shared ProgramName As String = "AO200 Utility"
    ''' <summary>
    ''' Identity texts passed to frmAbout; each field is reset to "unknown" in New, on disconnect
    ''' and after a reboot, and is filled only by a successful OpenUSBPort.
    ''' </summary>
    Public Structure _MODULEINFO
        Public model As String
        Public firmwareVer As String
        Public serial As String

    End Structure
    'Help File
    Dim InitialFileHelp As String = ProgramName & ".pdf"
    'Module info
    Dim moduleInfo As _MODULEINFO
#End Region

    ''' <summary>
    ''' Raised by Timer1_Tick; SendCommand's read loop polls it, which works only because the loop
    ''' pumps DoEvents so the tick can run.
    ''' </summary>
    Private timeOutFlag As Boolean = False
    ''' <summary>
    ''' Handshake between comReconnectCallback, which sets it, and waitForRecon, which spins until
    ''' it is set and then clears it for the next reboot.
    ''' </summary>
    Private comRecon As Boolean = False
    Private EventClr As EventButton
    ''' <summary>
    ''' False only while SendCommand is inside an exchange; WaitPort spins on it so no second
    ''' command starts from an event handler that runs during SendCommand's DoEvents.
    ''' </summary>
    Private portReady As Boolean = True

    ''' <summary>
    ''' Set True by btnWrite_Click just before reboot so comReconnectCallback skips its own
    ''' completion box; the write handler shows its own success message instead.
    ''' </summary>
    Private rbFormWr As Boolean = False
    Private rbstatus As Boolean = False

    Private wfunc As New functions.wisfuncs

    ''' <summary>
    ''' Offsets and lengths are character positions in the hex reply text.
    ''' </summary>
    Public Const MODELNAMEST As Integer = 0
    ''' <summary>
    ''' Each field is Substring(start, length) of the reply text; two hex characters make one byte,
    ''' so the 24-character model name is 12 bytes and the serial number ends at character 52 + 16 =
    ''' 68.
    ''' </summary>
    Public Const MODELNAMELN As Integer = 24
    Public Const FIRMWAREST As Integer = 24
    Public Const FIRMWARELN As Integer = 16
    Public Const HARDWAREST As Integer = 40
    Public Const HARDWARELN As Integer = 12
    Public Const SERIALNUMST As Integer = 52
    Public Const SERIALNUMLN As Integer = 16
    Public Const AOINFOBURNOUTENLN As Integer = 2
    Public Const AOINFOBURNOUTLN As Integer = 8
    Public Const AOTYPEST As Integer = 0
    Public Const AOTYPELN As Integer = 2
    Public Const PWMTYPEST As Integer = 0
    Public Const PWMTYPELN As Integer = 2
    Public Const BAUDRATEST As Integer = 0
    Public Const BAUDRATELN As Integer = 2
    Public Const DATABITST As Integer = 2
    Public Const DATABITLN As Integer = 2
    Public Const PARITYBITST As Integer = 4
    Public Const PARITYBITLN As Integer = 2
    Public Const STOPBITST As Integer = 6
    Public Const STOPBITLN As Integer = 2
    Public Const PRIMARYST As Integer = 8
    Public Const PRIMARYLN As Integer = 2
    Public Const SECONDARYST As Integer = 10
    Public Const SECONDARYLN As Integer = 2
    Public Const PROTOCOLST As Integer = 12
    Public Const PROTOCOLLN As Integer = 2
    Public Const DEVICEADDRST As Integer = 14
    Public Const DEVICEADDRLN As Integer = 2
    Public Const DEVICEMODEST As Integer = 16
    Public Const DEVICEMODELN As Integer = 2
    ''' <summary>
    ''' Register strings are appended unchanged after "RREG" or "WREG" in the command text; a WREG
    ''' command also carries the new value straight after the register string.
    ''' </summary>
    Public Const SERIALINFOREG As String = "00400040"
    Public Const SERIALINFOLN As Integer = 64
    Public Const AOINFOBURNOUT1 As String = "01940004"
    Public Const AOINFOBURNOUT2 As String = "01D40004"
    Public Const AOINFOBURNOUT3 As String = "02140004"
    Public Const AOINFOBURNOUT4 As String = "02540004"
    Public Const AOINFOBURNOUTEN1 As String = "01B50001"
    Public Const AOINFOBURNOUTEN2 As String = "01F50001"
    Public Const AOINFOBURNOUTEN3 As String = "02350001"
    Public Const AOINFOBURNOUTEN4 As String = "02750001"
    Public Const AOTYPE1 As String = "01810001"
    Public Const AOTYPE2 As String = "01C10001"
    Public Const AOTYPE3 As String = "02010001"
    Public Const AOTYPE4 As String = "02410001"
    Public Const AOSCALE1 As String = "01840008"
    Public Const AOSCALE2 As String = "01C40008"
    Public Const AOSCALE3 As String = "02040008"
    Public Const AOSCALE4 As String = "02440008"
    Public Const AOVALUE1 As String = "018C0004"
    Public Const AOVALUE2 As String = "01CC0004"
    Public Const AOVALUE3 As String = "020C0004"
    Public Const AOVALUE4 As String = "024C0004"
    Public Const PWMTYPE1 As String = "02800001"
    Public Const PWMTYPE2 As String = "02C00001"
    Public Const PWMTYPE3 As String = "03000001"
    Public Const PWMTYPE4 As String = "03400001"

    ''' <summary>
    ''' Keeps the raw serial-setting block from ReadModuleConfig so WriteModule can write it back
    ''' with only the edited fields replaced; it stays "" until the first read.
    ''' </summary>
    Private serialInformation As String = ""
    ''' <summary>
    ''' ShowTssl compares its text against this exact string to keep the status text for 20 seconds
    ''' instead of the usual interval.
    ''' </summary>
    Private waitforreboot As String = "Wait for Reboot......"

    ''' <summary>
    ''' A "/u=value" argument (key compared case-insensitively) starts the system msiexec.exe with
    ''' "/x value" and then ends the process with End, before any form component is created.
    ''' </summary>
    Public Sub New()
    Dim arg As String
     Dim args() As String = System.Environment.GetCommandLineArgs
     For Each arg In args
     ' Split("="c)(1) needs the "=" to be present; a bare "/u" argument throws
     ' IndexOutOfRangeException here.
     If arg.Split("="c)(0).ToLower() = "/u" Then
     Dim msiGuid As String = arg.Split("="c)(1)
     Dim targetExe As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\msiexec.exe"
     Dim registrationProcess As New ProcessStartInfo(targetExe, "/x " & msiGuid)
     Process.Start(registrationProcess)
     Me.Close()
       Application.Exit()
     End
     End If
     Next
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        moduleInfo.model = "unknown"
        moduleInfo.firmwareVer = "unknown"
        moduleInfo.serial = "unknown"

    End Sub

    ''' <summary>
    ''' These properties expose the tool-menu flag and the open-window counters to code outside this
    ''' class; the click handlers below only ever set the flag False and increment the counters.
    ''' </summary>
    Public Property toolMenuEnable() As Boolean
        Get
            Return mEnTool
        End Get
        Set(ByVal value As Boolean)
            mEnTool = value
        End Set
    End Property
    Public Property aoMonitorCnt() As Integer
        Get
            Return m_frmAOMonitorCnt
        End Get
        Set(ByVal Value As Integer)
            m_frmAOMonitorCnt = Value
        End Set
    End Property
    Public Property aoTestCnt() As Integer
        Get
            Return m_frmAOTestCnt
        End Get
        Set(ByVal Value As Integer)
            m_frmAOTestCnt = Value
        End Set
    End Property
    Public Property aoScalingCnt() As Integer
        Get
            Return m_frmAOScaleCnt
        End Get
        Set(ByVal Value As Integer)
            m_frmAOScaleCnt = Value
        End Set
    End Property

    ''' <summary>
    ''' Folder of the executing assembly; tsmiViewHelp_Click builds the Help path from it.
    ''' </summary>
    Public Shared Function GetAppPath() As String
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
    End Function

    ''' <summary>
    ''' Returns either a COM port name or one of three sentinel strings ("Module can't available",
    ''' "Abort by User", "Can't Open Port") that OpenUSBPort tests for by exact text, so any change
    ''' to them must be made in both places.
    ''' </summary>
    Public Function ReadPort() As String
        Try
            Dim frmSelect As New frmSelectUSB
            Dim colAllUsbFriendlyName As New Microsoft.VisualBasic.Collection
            Dim colAllUsbName As New Microsoft.VisualBasic.Collection

            Dim key1 As RegistryKey
            key1 = Registry.LocalMachine.OpenSubKey(port.UsbCfg.key1)
            Dim SubkeyNames As String() = key1.GetSubKeyNames
            For Each usbName As String In SubkeyNames
                ' Names without an underscore are skipped; for a name such as "X_Y" only "X" is
                ' compared with data.Model.
                If usbName.IndexOf("_") <> -1 Then
                    Dim vid_pid As String = usbName.Substring(0, usbName.IndexOf("_"))
                    If vid_pid = data.Model Then
                        'Add USB Name to Collection Available
                        colAllUsbFriendlyName.Add(usbName)
                    End If
                End If
            Next

            key1 = Registry.LocalMachine.OpenSubKey(port.UsbCfg.key1)
            Dim dField, keyPort As String
            Dim keyTmp As RegistryKey
            Dim valOfNames As String
            Dim keyOpenKey As RegistryKey

            Try
                ' SERIALCOMM maps a device name to a port name; only entries whose name contains
                ' "\Device\USBSER" count as candidates.
                keyTmp = Registry.LocalMachine.OpenSubKey("HARDWARE\DEVICEMAP\SERIALCOMM")
                For Each dField In keyTmp.GetValueNames()
                    If dField.Contains("\Device\USBSER") Then
                        'Add USB Name to Collection Available
                        colAllUsbName.Add(dField)
                    End If
                Next

                ' A registry device joins the list only when its Device Parameters\PortName equals
                ' the port name of one of the USBSER entries, which leaves out devices that are
                ' not present.
                For Each valOfNames In colAllUsbFriendlyName
                    keyOpenKey = key1.OpenSubKey(valOfNames)
                    keyOpenKey = keyOpenKey.OpenSubKey("Device Parameters")
                    keyPort = keyOpenKey.GetValue("PortName").ToString
                    For Each valOfNames2 As String In colAllUsbName
                        If keyPort = keyTmp.GetValue(valOfNames2).ToString Then
                            'Add to available usb name
                            frmSelect.colUsbAvailable.Add(valOfNames)
                        End If
                    Next
                Next

            Catch ex As Exception
                MessageBox.Show("Device not found", "!Error", MessageBoxButtons.OK)

            End Try


            Dim strPort As String
            ' Zero matches gives the sentinel, one match is used without asking, and two or more
            ' open frmSelectUSB so the user can pick.
            If frmSelect.colUsbAvailable.Count = 0 Then
                strPort = "Module can't available"

            ElseIf frmSelect.colUsbAvailable.Count = 1 Then
                ' Microsoft.VisualBasic.Collection is 1-based, so index 1 is the single entry.
                keyOpenKey = key1.OpenSubKey(CType(frmSelect.colUsbAvailable(1), String))
                keyOpenKey = keyOpenKey.OpenSubKey("Device Parameters")
                keyPort = keyOpenKey.GetValue("PortName").ToString
                strPort = keyPort


            Else
                ' Any result other than OK, such as closing the dialog, becomes the "Abort by
                ' User" sentinel.
                Dim result As DialogResult = frmSelect.ShowDialog()
                If result = DialogResult.OK Then
                    strPort = frmSelect.portName
                Else
                    strPort = "Abort by User"
                End If

                frmSelect.Close()
            End If

            frmSelect = Nothing

            colAllUsbName = Nothing
            colAllUsbFriendlyName = Nothing

            Return strPort

        Catch ex As Exception
            ShowTssl("Error can't scan CommPort : " & ex.Message)
            Return ("Can't Open Port")
        End Try
    End Function

    ''' <summary>
    ''' The True branch leaves msp1 and tspTool as they are; only the False branch re-enables them.
    ''' </summary>
    Public Sub DisplayConON(ByVal bolStatus As Boolean)

        If bolStatus = True Then
            tsbCon.Text = "Disconnect"
            tsmiRead.Enabled = True
            tsmiWrite.Enabled = True
            tsbReboot.Enabled = True
            tsmiReboot.Enabled = True
            tsbCon.Image = My.Resources.PngCon
            tsbWrite.Enabled = True
            tsbRead.Enabled = True
            tsmiAOScaling.Enabled = True
            tsmiAOTest.Enabled = True
            tsmiAOMonitoring.Enabled = True

        ElseIf bolStatus = False Then
            tsbCon.Text = "Connect"
            tsmiRead.Enabled = False
            tsmiWrite.Enabled = False
            tsbReboot.Enabled = False
            tsmiReboot.Enabled = False
            tsbCon.Image = My.Resources.PngDiscon
            msp1.Enabled = True
            tspTool.Enabled = True
            tsbWrite.Enabled = False
            tsbRead.Enabled = False
            tsmiAOScaling.Enabled = False
            tsmiAOTest.Enabled = False
            tsmiAOMonitoring.Enabled = False
        End If
    End Sub
  
    ''' <summary>
    ''' Reads the model name from the identity reply; an empty reply is first padded to 24 zeros,
    ''' which is MODELNAMEST + MODELNAMELN, so the Substring stays in range.
    ''' </summary>
    Private Function GetModel(ByVal sInfo As String) As String
        Dim str As String = sInfo
        If str = "" Then
            While str.Length < 24
                str = str.Insert(str.Length, "0")
            End While
        End If
        ' A non-empty reply shorter than 24 characters makes Substring throw; in OpenUSBPort that
        ' lands in its outer Catch and the connection fails.
        str = str.Substring(MODELNAMEST, MODELNAMELN)

        str = wfunc.zaldedorAsciiTostr(str)
        Return str
    End Function

    ''' <summary>
    ''' Same scheme as GetModel; padding to 40 covers FIRMWAREST 24 plus FIRMWARELN 16.
    ''' </summary>
    Private Function GetFirmwareVer(ByVal sInfo As String) As String
        Dim str As String = sInfo
        If str = "" Then
            While str.Length < 40
                str = str.Insert(str.Length, "0")
            End While
        End If
        str = str.Substring(FIRMWAREST, FIRMWARELN)
        str = wfunc.zaldedorAsciiTostr(str)
        Return str

    End Function

    ''' <summary>
    ''' Same scheme again; padding to 68 covers SERIALNUMST 52 plus SERIALNUMLN 16.
    ''' </summary>
    Private Function GetserialNumber(ByVal sInfo As String) As String
        Dim str As String = sInfo
        If str = "" Then
            While str.Length < 68
                str = str.Insert(str.Length, "0")
            End While
        End If
        str = str.Substring(SERIALNUMST, SERIALNUMLN)
        str = wfunc.zaldedorAsciiTostr(str)
        Return str

    End Function

    ''' <summary>
    ''' Returns True only when the port opened and the identity read returned text; on any failure
    ''' the port is left closed and the reason goes to the status bar.
    ''' </summary>
    Private Function OpenUSBPort() As Boolean
        Try
            strReadPort = ReadPort()
           

            If strReadPort = "Module can't available" Or strReadPort = "Can't Open Port" Or strReadPort = "Abort by User" Then
                ShowTssl("Can't Open Port  (" & strReadPort & ")")
                Return False
            End If

          
            port.BaudRate = PortConfig.enmBaudRate._9600
            port.DataBit = PortConfig.enmDataLength._8_Bits
            port.Parity = PortConfig.enmParity.None
            port.StopBit = PortConfig.enmStopBit._1_Bits
            ' The port number is taken from the fourth character on, so "COM5" gives 5 and "COM12"
            ' gives 12; a value that is not a number from 0 to 255 throws and is caught by the
            ' outer Catch.
            port.Comm = Byte.Parse(strReadPort.Substring(3))
            port.TypCon = PortConfig.enmTypCon.USB

          
            ' SerialPort1 is set to the same 9600 8N1 values as port, and RTS is raised before
            ' opening.
            SerialPort1.PortName = strReadPort
            SerialPort1.BaudRate = 9600
            SerialPort1.DataBits = 8
            SerialPort1.Parity = Parity.None
            SerialPort1.StopBits = StopBits.One
            SerialPort1.RtsEnable = True
            Try
                ' Runs before Open so the port settings are not changed under a command that is
                ' still in progress.
                WaitPort()
                SerialPort1.Open()
            Catch ex As Exception
                ShowTssl("Can't Open Port.")
                Return False
            End Try

            Dim str As String

            ' One identity read with a 200 ms silence timeout supplies the model, firmware and
            ' serial fields, which are cut from the same reply.
            str = SendCommand("RREG" & "00000040", -1, 200)
            If str <> "" Then
                moduleInfo.model = GetModel(str)
                WaitPort()
                moduleInfo.firmwareVer = GetFirmwareVer(str)
                WaitPort()
                moduleInfo.serial = GetserialNumber(str)
                WaitPort()

                ShowTssl("Connect Module Successful.")

                Return True
            Else
                ' An empty reply means no answer or a bad answer, so the port is closed again and
                ' the caller keeps the "Connect" state.
                Try
                    If SerialPort1.IsOpen = True Then
                        SerialPort1.Close()
                    End If
                Catch ex As Exception
                    If SerialPort1.IsOpen = True Then
                        SerialPort1.Close()
                    End If
                End Try
                ShowTssl("Can't Connect Module.")
                Return False
            End If

        Catch EX As Exception
            MessageBox.Show("Error! Func OpenUSBPort : " & EX.Message, "Error! - " & ProgramName, MessageBoxButtons.OK)
            If SerialPort1.IsOpen = True Then SerialPort1.Close()
            ShowTssl("Error! Function OpenPort." & EX.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Status-bar writer: text is cut to 40 characters, and every non-empty message restarts
    ''' tmrClr, so the newest message controls when the label clears; an empty string clears at once
    ''' and leaves the timer as it is.
    ''' </summary>
    Public Sub ShowTssl(ByVal strDisplay As String)
        Dim tmpStr As String = ""

        If strDisplay <> "" Then
            If strDisplay.Length > 40 Then
                tmpStr = strDisplay.Substring(0, 40)
            Else
                tmpStr = strDisplay
            End If

            ' Disabling before re-enabling restarts the countdown; the 20000 ms interval set for
            ' the reboot message is put back to 2000 by the next tick.
            tmrClr.Enabled = False
            If tmpStr = waitforreboot Then
                tmrClr.Interval = 20000
            End If
            ToolStripStatusLabel3.Text = tmpStr
            tmrClr.Enabled = True
        Else
            ToolStripStatusLabel3.Text = tmpStr
        End If
    End Sub
    ''' <summary>
    ''' Runs once per message: it clears the label, stops itself and restores the normal 2000 ms
    ''' interval.
    ''' </summary>
    Private Sub tmrClr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClr.Tick
        ToolStripStatusLabel3.Text = ""
        tmrClr.Enabled = False
        tmrClr.Interval = 2000

    End Sub
    ''' <summary>
    ''' Also called directly from tsmiExit_Click with Nothing arguments; neither argument is used
    ''' here, so that call works.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If tsbCon.Text = "Disconnect" Then

            Dim result As DialogResult
            ' The question is asked only when tsbCon shows "Disconnect", that is while the form
            ' believes it is connected.
            result = MessageBox.Show("Do you want to save this current configuration to module?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                ' Reopens the port if it was already closed, as in the exit menu path, so SVCR can
                ' still be sent.
                If Not SerialPort1.IsOpen Then SerialPort1.Open()
                SendCommand("SVCR")
                WaitPort()
                
            End If

        End If

        ' The port is closed even if saving failed; on Err.Number 57 a second close is tried, and
        ' any error there only reaches the status bar.
        Try
            If SerialPort1.IsOpen = True Then
                SerialPort1.Close()
            End If

        Catch EX As Exception When Err.Number = 57

            Try
                If SerialPort1.IsOpen = True Then
                    SerialPort1.Close()
                End If

            Catch ex2 As Exception
                ShowTssl("Error! Sub frmMain_FormClosing : " & ex2.Message)
            End Try

        Catch ex As Exception
            ShowTssl("Error! Sub frmMain_FormClosing : " & ex.Message)

        End Try
        wfunc = Nothing

        port = Nothing
        data = Nothing

    End Sub

    ''' <summary>
    ''' The groups stay disabled until a connection succeeds, because tsbCon_Click calls
    ''' EnableControl only then.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tsbCon.Select()
        Me.Text = ProgramName
        ToolStripStatusLabel3.Text = ""
        tsmiAbout.Text = "About " & ProgramName
        DisableControl()
        RefreshControl()

    End Sub
    '...........................................................................................................
    Private Delegate Sub EventButton(ByVal sender As Object, ByVal e As System.EventArgs)


#Region "SendCommand"
    ''' <summary>
    ''' Sends one command and returns the reply text between the first "&gt;" and the final
    ''' character, or "" on any failure. intTmOut -1 uses port.TMOut seconds, 0 skips the wait, and
    ''' any other value is a timeout in milliseconds. intStation is accepted but not read in this
    ''' method.
    ''' </summary>
    Public Function SendCommand(ByVal strOut As String, Optional ByVal intStation As Integer = -1, Optional ByVal intTmOut As Integer = -1) As String

        Dim strInput As String = ""
        Dim strTemp As String = ""
        Dim strTerminator As String = ""

        If SerialPort1.IsOpen = True Then

            strTerminator = vbCr
            ' Every path below sets portReady back to True before returning, so WaitPort after a
            ' finished call does not block.
            portReady = False

            ' Every command goes out as "#FF" + command + CR; for example "RREG00400040" is sent
            ' as "#FFRREG00400040" and a carriage return.
            strOut = "#FF" + strOut

            Try

                ' Drains stale input so the reply collected below belongs to this command.
                strTemp = SerialPort1.ReadExisting()

                SerialPort1.Write(strOut + strTerminator)
                '////////////////////////////////////////////////

                If strOut.Length > 100 Then
                    ' Long commands show 100 characters starting after the "#" in the status bar.
                    strTemp = strOut.Substring(1, 100)
                Else
                    strTemp = strOut
                End If
                ToolStripStatusLabel3.Text = "Send(" & strTemp & ") => "

                If intTmOut = -1 Then
                    Timer1.Interval = CInt(port.TMOut * 1000)
                    timeOutFlag = False
                    Timer1.Enabled = True
                ElseIf intTmOut = 0 Then
                    ' With 0 the loop below never runs, strInput stays empty, no ">" is found, and
                    ' the 5001 branch returns "".
                    timeOutFlag = True
                    Timer1.Enabled = False
                Else
                    Timer1.Interval = intTmOut
                    timeOutFlag = False
                    Timer1.Enabled = True
                End If

                ' The timer is stopped while data keeps arriving and restarted on each empty read,
                ' so the timeout measures silence since the last chunk, not the total reply time.
                Do Until timeOutFlag = True
                    strTemp = SerialPort1.ReadExisting()

                    strInput = strInput & strTemp

                    If strTemp = "" Then
                        Timer1.Enabled = True
                    Else
                        Timer1.Enabled = False
                    End If

                    ' Only the latest chunk is tested for the trailing CR, so a reply ends when a
                    ' read happens to finish on it.
                    If strTemp.EndsWith(strTerminator) Then
                        Exit Do
                    Else
                        Application.DoEvents()
                    End If
                Loop

                Timer1.Enabled = False

                ' A timeout with a non-zero setting raises error 5000; a reply with no ">" raises
                ' 5001. The Catch below shows both without the "Error!" prefix.
                If timeOutFlag = True AndAlso intTmOut <> 0 Then

                    Err.Raise(5000, , "TimeOut")

                ElseIf strInput.IndexOf(">", 0) <> -1 Then
                    ' Example: a reply ">0123" followed by CR gives "0123"; Substring after ">"
                    ' keeps the CR and the next line drops that final character.
                    strTemp = strInput.Substring(strInput.IndexOf(">", 0) + 1)
                    strTemp = strTemp.Substring(0, strTemp.Length - 1)

                    If strInput.Length < 100 Then
                        ToolStripStatusLabel3.Text += "Recieve(" & strInput & ") "
                    Else
                        ToolStripStatusLabel3.Text += "Recieve(" & strInput.Substring(0, 100) & "...) "
                    End If
                Else
                    Err.Raise(5001, , "Data Incorrect (" & strInput & ")")
                End If

            Catch EX As Exception When Err.Number = 57
                ' Err.Number 57 gets its own message asking the user to reopen the port; the reply
                ' is "".
                ShowTssl("Status Connection : Fail. Please Close Port and Open Port Again. Then Try Again.")
                portReady = True
                Return ""
            Catch ex As Exception
                If Err.Number = 5000 Or Err.Number = 5001 Then
                    ShowTssl("SendCommand : " & ex.Message)
                Else
                    ShowTssl("Error! SendCommand : " & ex.Message)
                End If
                portReady = True
                Return ""

            End Try


        Else
            ShowTssl("Device port not open")
        End If

        ' When the port is closed, strTemp was never assigned, so the method returns "".
        portReady = True
        Return strTemp

    End Function
  
    ''' <summary>
    ''' Ends SendCommand's wait; it fires only while SendCommand pumps DoEvents.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        timeOutFlag = True

    End Sub
#End Region
    ''' <summary>
    ''' Its Try body only returns True, so btnWrite_Click always goes on to WriteModule.
    ''' </summary>
    Private Function SaveFrmControl() As Boolean
        Try

            Return True

        Catch ex As Exception
            ShowTssl("Error! func SaveFrmControl : " & ex.Message)
            Return False
        End Try

    End Function
  
    ''' <summary>
    ''' Shows whatever moduleInfo holds, which is "unknown" for each field until a connection
    ''' succeeds.
    ''' </summary>
    Private Sub tsmiAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAbout.Click
        Dim aboutForm As New frmAbout(moduleInfo.serial, moduleInfo.firmwareVer, moduleInfo.model)
        aboutForm.ShowDialog()
        ShowTssl("")
        aboutForm = Nothing
    End Sub

    ''' <summary>
    ''' The panel is disabled during the read so no other control can start commands while
    ''' SendCommand pumps events.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRead.Click, tsmiRead.Click
        Me.Cursor = Cursors.WaitCursor
        PnlBase.Enabled = False
        Try

            If ReadModuleConfig() Then
                ShowTssl("Successfully. Load Config Module.")
            Else
                ShowTssl("Not Successfully. Load Config Module")
            End If

        Catch EX As Exception
            ShowTssl("Error! Func ReadModuleToolStripMenuItem_Click : " & EX.Message)

        Finally
            RefreshControl()
            PnlBase.Enabled = True
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' An empty reply is padded to 8 zeros; the first 8 characters pass through three wfunc helpers
    ''' in turn, and the result must parse with Convert.ToDecimal and lie within the NumericUpDown's
    ''' Minimum and Maximum, otherwise this throws.
    ''' </summary>
    Friend Sub GetAoBurnoutVal(ByVal str As String, ByRef numer As NumericUpDown)

        Dim strResult As String = str
        If strResult = "" Then
            While strResult.Length < 8
                strResult = strResult.Insert(strResult.Length, "0")
            End While
        End If
        strResult = strResult.Substring(0, AOINFOBURNOUTLN)
        strResult = wfunc.strAlignment(strResult, strResult.Length)
        strResult = wfunc.hexStrtoFloatStr(strResult)
        strResult = wfunc.fixpointFloatStr(strResult, 3)
        numer.Value = Convert.ToDecimal(strResult)
    End Sub

    ''' <summary>
    ''' An empty reply becomes "00" and shows "Volt"; any code other than "00" shows "mA".
    ''' </summary>
    Private Sub ReadAOType(ByVal str As String, ByRef cmb As ComboBox)
        Dim strResult As String = str
        If strResult = "" Then
            While strResult.Length < 2
                strResult = strResult.Insert(strResult.Length, "0")
            End While
        End If
        strResult = strResult.Substring(AOTYPEST, AOTYPELN)

        Select Case strResult
            Case "00"
                strResult = "Volt"

            Case "01"
                strResult = "mA"
            Case Else
                strResult = "mA"
        End Select

        cmb.Text = strResult
    End Sub

    ''' <summary>
    ''' Inverse of ReadAOType; any text other than "Volt" is sent as "01" (mA).
    ''' </summary>
    Private Function GetAOType(ByRef cmb As ComboBox) As String
        Dim strResult As String = cmb.Text

        Select Case strResult
            Case "mA"
                strResult = "01"
            Case "Volt"
                strResult = "00"
            Case Else
                strResult = "01"
        End Select
        Return strResult
    End Function

    ''' <summary>
    ''' Only "00" clears the box; any other two-character code checks it.
    ''' </summary>
    Private Sub GetAoBurnoutEn(ByVal str As String, ByRef chk As CheckBox)
        Dim strResult As String = str
        If strResult = "" Then
            While strResult.Length < 2
                strResult = strResult.Insert(strResult.Length, "0")
            End While
        End If
        strResult = strResult.Substring(0, AOINFOBURNOUTENLN)

        If strResult = "00" Then
            chk.Checked = False
        Else
            chk.Checked = True
        End If

    End Sub

  
    ''' <summary>
    ''' Busy wait that pumps messages; it returns at once unless a SendCommand is still running
    ''' further up the call stack.
    ''' </summary>
    Public Sub WaitPort()
        While portReady = False
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' This and the four readers below share one scheme: pad an empty block to 64 zeros, cut their
    ''' two-character code, map it to the combo text and return it. So a failed read shows the "00"
    ''' entry, here "4800".
    ''' </summary>
    Private Function readBaudrate(ByVal str As String, ByRef cmb As ComboBox) As String
        Dim strResult As String = str
        If strResult = "" Then
            While strResult.Length < 64
                strResult = strResult.Insert(strResult.Length, "0")
            End While
        End If
        ' Unknown codes fall back to "9600", matching the fixed speed OpenUSBPort uses.
        strResult = strResult.Substring(BAUDRATEST, BAUDRATELN)

        Select Case strResult
            Case "00"
                strResult = "4800"

            Case "01"
                strResult = "9600"
            Case "02"
                strResult = "19200"
            Case "03"
                strResult = "38400"
            Case "04"
                strResult = "57600"
            Case "05"
                strResult = "115200"
            Case Else
                strResult = "9600"
        End Select

        cmb.Text = strResult
        Return strResult
    End Function

    ''' <summary>
    ''' "00" shows 7 data bits; "01" and any unknown code show 8.
    ''' </summary>
    Private Function readDataBits(ByVal str As String, ByRef cmb As ComboBox) As String

        Dim strResult As String = str
        If strResult = "" Then
            While strResult.Length < 64
                strResult = strResult.Insert(strResult.Length, "0")
            End While
        End If
        strResult = strResult.Substring(DATABITST, DATABITLN)

        Select Case strResult
            Case "00"
                strResult = "7"

            Case "01"
                strResult = "8"

            Case Else
                strResult = "8"
        End Select

        cmb.Text = strResult
        Return strResult
    End Function

    ''' <summary>
    ''' "00" and any unknown code show None; "01" shows Odd and "02" shows Even.
    ''' </summary>
    Private Function readParityBits(ByVal str As String, ByRef cmb As ComboBox) As String

        Dim strResult As String = str
        If strResult = "" Then
            While strResult.Length < 64
                strResult = strResult.Insert(strResult.Length, "0")
            End While
        End If
        strResult = strResult.Substring(PARITYBITST, PARITYBITLN)

        Select Case strResult
            Case "00"
                strResult = "None"

            Case "01"
                strResult = "Odd"

            Case "02"
                strResult = "Even"

            Case Else
                strResult = "None"

        End Select
        cmb.Text = strResult
        Return strResult
    End Function

    ''' <summary>
    ''' "00" and any unknown code show 1 stop bit; "01" shows 2.
    ''' </summary>
    Private Function readStopBits(ByVal str As String, ByRef cmb As ComboBox) As String

        Dim strResult As String = str
        If strResult = "" Then
            While strResult.Length < 64
                strResult = strResult.Insert(strResult.Length, "0")
            End While
        End If
        strResult = strResult.Substring(STOPBITST, STOPBITLN)

        Select Case strResult
            Case "00"
                strResult = "1"

            Case "01"
                strResult = "2"

            Case Else
                strResult = "1"
        End Select
        cmb.Text = strResult
        Return strResult
    End Function

    ''' <summary>
    ''' Codes "00" to "02" select one of three protocol names; unknown codes show the "00" name.
    ''' </summary>
    Private Function readProtocol(ByVal str As String, ByRef cmb As ComboBox) As String

        Dim strResult As String = str
        If strResult = "" Then
            While strResult.Length < 64
                strResult = strResult.Insert(strResult.Length, "0")
            End While
        End If
        strResult = strResult.Substring(PROTOCOLST, PROTOCOLLN)

        Select Case strResult
            Case "00"
                strResult = "ZALDEDOR ASCII"

            Case "01"
                strResult = "MODBUS ASCII"

            Case "02"
                strResult = "MODBUS RTU"

            Case Else
                strResult = "ZALDEDOR ASCII"
        End Select
        cmb.Text = strResult
        Return strResult
    End Function


    ''' <summary>
    ''' Shows the two hex characters as a hex number, the notation the station box takes, so "0A"
    ''' shows "A". getDeviceAddr reverses it.
    ''' </summary>
    Private Function readDeviceAddr(ByVal str As String, ByRef txtb As TextBox) As String
        Dim strResult As String = str
        If strResult = "" Then
            While strResult.Length < 64
                strResult = strResult.Insert(strResult.Length, "0")
            End While
        End If
        strResult = strResult.Substring(DEVICEADDRST, DEVICEADDRLN)

        ' Convert.ToUInt16 with base 16 throws on non-hex characters; a padded empty block gives
        ' "00" and shows "0".
        Dim valHex As UInt16 = Convert.ToUInt16(strResult, 16)
        strResult = Convert.ToString(valHex, 16).ToUpper
        txtb.Text = strResult
        Return strResult
    End Function
 
    ''' <summary>
    ''' Returns True even when replies were empty, because SendCommand reports its own failures and
    ''' returns "", and the readers then show their "00" defaults. It returns False only when a
    ''' parse throws.
    ''' </summary>
    Private Function ReadModuleConfig() As Boolean
        Dim str As String
        Try

           
            ' With -1 each read waits up to port.TMOut seconds of silence.
            str = SendCommand("RREG" & AOTYPE1, -1, -1)
            ReadAOType(str, cmbType1)
            WaitPort()

            str = SendCommand("RREG" & AOTYPE2, -1, -1)
            ReadAOType(str, cmbType2)
            WaitPort()

            str = SendCommand("RREG" & AOTYPE3, -1, -1)
            ReadAOType(str, cmbType3)
            WaitPort()

            str = SendCommand("RREG" & AOTYPE4, -1, -1)
            ReadAOType(str, cmbType4)
            WaitPort()


            '.........................................................................
            'Read Serial Information
            serialInformation = SendCommand("RREG" & SERIALINFOREG, -1, -1)


            ' The block holds two-character hex codes at 0 baud rate, 2 data bits, 4 parity, 6
            ' stop bits, 12 protocol and 14 device address, matching the *ST constants.
            readBaudrate(serialInformation, CmbBaudrate)
            readDataBits(serialInformation, CmbDataBit)
            readParityBits(serialInformation, CmbParity)
            readStopBits(serialInformation, CmbStopBit)
            readProtocol(serialInformation, CmbProtocol)
            readDeviceAddr(serialInformation, TxtStation)
            ' Nothing before this point leaves a command running, so this wait returns at once.
            WaitPort()            

            Return True
        Catch ex As Exception
            ShowTssl("Error! func ReadModuleConfig : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Converts the value to Single, then to text, and wfunc.FloatToHexStr turns that text into the
    ''' hex value for a WREG command.
    ''' </summary>
    Friend Function GetBurnOutValue(ByRef numer As NumericUpDown) As String
        Dim strResult As String = Convert.ToSingle(numer.Value).ToString
        strResult = wfunc.FloatToHexStr(strResult)
        Return strResult
    End Function

    ''' <summary>
    ''' Check box to code: checked gives "01", unchecked "00", the inverse of GetAoBurnoutEn.
    ''' </summary>
    Private Function GetBurnOutEn(ByRef chk As CheckBox) As String
        Dim strResult As String = ""
        If chk.Checked = False Then
            strResult = "00"
        Else
            strResult = "01"
        End If
        Return strResult
    End Function

    ''' <summary>
    ''' Inverse of readBaudrate; unknown text is sent as "01", the 9600 code.
    ''' </summary>
    Private Function getBaudrate(ByRef cmb As ComboBox) As String
        Dim strResult As String = cmb.Text

        Select Case strResult
            Case "4800"
                strResult = "00"
            Case "9600"
                strResult = "01"
            Case "19200"
                strResult = "02"
            Case "38400"
                strResult = "03"
            Case "57600"
                strResult = "04"
            Case "115200"
                strResult = "05"
            Case Else
                strResult = "01"
        End Select

        Return strResult
    End Function

    ''' <summary>
    ''' "7" is sent as "00"; "8" and any other text as "01".
    ''' </summary>
    Private Function getDataBit(ByRef cmb As ComboBox) As String
        Dim strResult As String = cmb.Text

        Select Case strResult
            Case "7"
                strResult = "00"
            Case "8"
                strResult = "01"
            Case Else
                strResult = "01"
        End Select

        

        Return strResult
    End Function

    ''' <summary>
    ''' Unknown text is sent as "01", the Odd code, while readParityBits shows an unknown code as
    ''' None.
    ''' </summary>
    Private Function getParityBit(ByRef cmb As ComboBox) As String
        Dim strResult As String = cmb.Text

        Select Case strResult
            Case "None"
                strResult = "00"
            Case "Odd"
                strResult = "01"
            Case "Even"
                strResult = "02"
            Case Else
                strResult = "01"

        End Select
        Return strResult
    End Function

    ''' <summary>
    ''' "1" is sent as "00"; "2" and any other text as "01".
    ''' </summary>
    Private Function getStopBit(ByRef cmb As ComboBox) As String
        Dim strResult As String = cmb.Text

        Select Case strResult
            Case "1"
                strResult = "00"
            Case "2"
                strResult = "01"
            Case Else
                strResult = "01"

        End Select

        Return strResult
    End Function

    ''' <summary>
    ''' Unknown text is sent as "00", the same code readProtocol uses as its fallback.
    ''' </summary>
    Private Function getProtocol(ByRef cmb As ComboBox) As String
        Dim strResult As String = cmb.Text

        Select Case strResult
            Case "ZALDEDOR ASCII"
                strResult = "00"
            Case "MODBUS ASCII"
                strResult = "01"
            Case "MODBUS RTU"
                strResult = "02"
            Case Else
                strResult = "00"

        End Select

        Return strResult
    End Function


    ''' <summary>
    ''' Parses the text as hex, the digits the station box takes, and writes it as upper-case hex
    ''' padded to two characters, so "A" becomes "0A". Empty text throws, which WriteModule catches.
    ''' </summary>
    Private Function getDeviceAddr(ByRef txtb As TextBox) As String
        Const strHex2bin As Integer = 16
        Dim valHex As UInt16

        Dim strResult As String = txtb.Text
        valHex = Convert.ToUInt16(strResult, strHex2bin)
        strResult = Convert.ToString(valHex, 16)

        ' Only one zero is prepended, so the result is two characters only for values up to FF;
        ' for example "7" becomes "07".
        If strResult.Length < 2 Then strResult = strResult.Insert(0, "0")
        strResult = strResult.ToUpper

        Return strResult
    End Function


    ''' <summary>
    ''' Always writes "00" into the device-mode field of the serial block.
    ''' </summary>
    Private Function getDeviceMode() As String
        Dim strResult As String = "00"  '00=>Analog Output Module
        Return strResult
    End Function
    ''' <summary>
    ''' Integer overload of GetBurnOutEn: 1 gives "01", while 0 and any other number give "00".
    ''' </summary>
    Private Function GetBurnOutEn(ByVal en As Integer) As String
        Dim strResult As String = ""
        Select Case en
            Case 0
                strResult = "00"
               
            Case 1
                strResult = "01"
            Case Else
                strResult = "00"
        End Select
        Return strResult

    End Function

    ''' <summary>
    ''' Writes the four AO types, then the whole serial block, then the four burnout-enable
    ''' registers. The first exception stops the sequence and returns False; SendCommand failures
    ''' only show in the status bar and the sequence goes on.
    ''' </summary>
    Private Function WriteModule() As Boolean
        Dim strmode As String
        Try

            ' Each WREG command is register string plus new value, so the value here is two hex
            ' characters from the combo box.
            SendCommand("WREG" & AOTYPE1 & GetAOType(cmbType1), -1, -1)
            WaitPort()

            SendCommand("WREG" & AOTYPE2 & GetAOType(cmbType2), -1, -1)
            WaitPort()

            SendCommand("WREG" & AOTYPE3 & GetAOType(cmbType3), -1, -1)
            WaitPort()

            SendCommand("WREG" & AOTYPE4 & GetAOType(cmbType4), -1, -1)
            WaitPort()
            '............................................................................................................................
            'Write Serial Information
            While serialInformation.Length < 128
                ' If no block was read, the padding gives 128 zeros, so every field not set below
                ' is written as "00".
                serialInformation = serialInformation.Insert(serialInformation.Length, "0")
            End While
            ' serialInformation still holds the block read by ReadModuleConfig (0x40 bytes, 128 hex
            ' digits). Each field replaces the two digits at its offset; the rest of the block stays.
            strmode = getBaudrate(CmbBaudrate)
            ' Remove and Insert of equal lengths keep the block 128 characters long; for example
            ' "19200" in the combo box puts "02" at offset 0.
            serialInformation = serialInformation.Remove(BAUDRATEST, BAUDRATELN).Insert(BAUDRATEST, strmode)

            strmode = getDataBit(CmbDataBit)
            serialInformation = serialInformation.Remove(DATABITST, DATABITLN).Insert(DATABITST, strmode)

            strmode = getParityBit(CmbParity)
            serialInformation = serialInformation.Remove(PARITYBITST, PARITYBITLN).Insert(PARITYBITST, strmode)

            strmode = getStopBit(CmbStopBit)
            serialInformation = serialInformation.Remove(STOPBITST, STOPBITLN).Insert(STOPBITST, strmode)


            strmode = getProtocol(CmbProtocol)
            serialInformation = serialInformation.Remove(PROTOCOLST, PROTOCOLLN).Insert(PROTOCOLST, strmode)

           ' Empty or non-hex station text throws here, which skips the block write and every
           ' later command, and WriteModule returns False.
           strmode = getDeviceAddr(TxtStation)
            serialInformation = serialInformation.Remove(DEVICEADDRST, DEVICEADDRLN).Insert(DEVICEADDRST, strmode)

            strmode = getDeviceMode()
            serialInformation = serialInformation.Remove(DEVICEMODEST, DEVICEMODELN).Insert(DEVICEMODEST, strmode)

            SendCommand("WREG" & SERIALINFOREG & serialInformation, -1, -1)
            WaitPort()

            ' GetBurnOutEn(0) gives "00", so each burnout-enable register is written "00" whatever
            ' GetBurnOutEn's check-box overload would give.
            SendCommand("WREG" & AOINFOBURNOUTEN1 & GetBurnOutEn(0), -1, -1)
            WaitPort()

            SendCommand("WREG" & AOINFOBURNOUTEN2 & GetBurnOutEn(0), -1, -1)
            WaitPort()

            SendCommand("WREG" & AOINFOBURNOUTEN3 & GetBurnOutEn(0), -1, -1)
            WaitPort()

            SendCommand("WREG" & AOINFOBURNOUTEN4 & GetBurnOutEn(0), -1, -1)
            WaitPort()
            '...................................................................................
            ' SVCR comes last so the module saves the values written above.
            SendCommand("SVCR", -1, -1)
            WaitPort()

            Return True

        Catch EX As Exception
            ShowTssl("Error! func WriteModule : " & EX.Message)
            Return False
        End Try

    End Function
  
    ''' <summary>
    ''' Confirms with frmQuestion first; only Cancel stops the write, and any other dialog result
    ''' goes ahead.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiWrite.Click, tsbWrite.Click
        Dim dr As DialogResult
        Dim frmQues As New frmQuestion


        dr = frmQues.ShowDialog()
        If dr = Windows.Forms.DialogResult.Cancel Then

            frmQues = Nothing

            Return
        End If

        Me.Cursor = Cursors.WaitCursor
        PnlBase.Enabled = False
        Try

            ' SaveFrmControl returns True, so the empty branch is not taken and control reaches
            ' WriteModule.
            If Not SaveFrmControl() Then

            ElseIf WriteModule() Then

                rbFormWr = True
                rbstatus = False
                ' Reboot runs before the success box, so the box appears only after reConnect has
                ' reported back through comReconnectCallback.
                reboot(True)


                MessageBox.Show("Successfully. Write Module.", "Write Module - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ShowTssl("Successfully. Write Module.")
                frmQues = Nothing
                Return
            End If

            ' Reached when WriteModule returns False, or when SaveFrmControl has returned False.
            MessageBox.Show("Not Successfully. Write Module. Please Try Again.", "Write Module - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ShowTssl("Not Successfully. Write Module. Please Try Again.")
            frmQues = Nothing

        Catch ex As Exception
            ShowTssl("Error! - Sub btnWrite_Click : " & Err.Description)

        Finally
            PnlBase.Enabled = True
            Me.Cursor = Cursors.Default

        End Try
        frmQues = Nothing

    End Sub

   ''' <summary>
   ''' The communication and AO groups are enabled only after a successful connect or reboot.
   ''' </summary>
   Private Sub DisableControl()
        commuGrp.Enabled = False
        aoGrp.Enabled = False
    End Sub
  Private Sub EnableControl()
        commuGrp.Enabled = True
        aoGrp.Enabled = True
    End Sub

    ''' <summary>
    ''' Public so other code can switch the three tool entries without going through DisplayConON.
    ''' </summary>
    Public Sub DisableToolMenu()
        tsmiAOMonitoring.Enabled = False
        tsmiAOTest.Enabled = False
        tsmiAOScaling.Enabled = False

    End Sub
    Public Sub EnableToolMenu()
        tsmiAOMonitoring.Enabled = True
        tsmiAOTest.Enabled = True
        tsmiAOScaling.Enabled = True
    End Sub
  ''' <summary>
  ''' Only moves focus to the connect button.
  ''' </summary>
  Private Sub RefreshControl()

        tsbCon.Select()
    End Sub

    ''' <summary>
    ''' Toggles on the button caption: "Connect" opens the port and reads the configuration, and
    ''' "Disconnect" closes the port. The panel is disabled meanwhile so no second command can start
    ''' from a click during the pumped waits.
    ''' </summary>
    Private Sub tsbCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCon.Click

       
        Try
            Me.Cursor = Cursors.WaitCursor
            PnlBase.Enabled = False
            If tsbCon.Text = "Connect" Then

                ' The ReadModuleConfig result is not checked, so the controls are enabled even if
                ' the configuration read failed.
                If OpenUSBPort() Then

                    ReadModuleConfig()

                    RefreshControl()
                    DisplayConON(True)
                    EnableControl()

                Else

                    ' The outer Finally still runs on Return and sets the cursor back to Default.
                    Me.Cursor = Cursors.WaitCursor
                    Return

                End If

            ElseIf tsbCon.Text = "Disconnect" Then
                ' WaitPort first, so a command still in progress finishes before the port closes.
                Try
                    If SerialPort1.IsOpen = True Then
                        WaitPort()
                        SerialPort1.Close()
                    End If

                Catch EX As Exception When Err.Number = 57

                    SerialPort1.Close()

                    If Not port Is Nothing Then port = Nothing
                    If Not data Is Nothing Then data = Nothing
                    If Not wfunc Is Nothing Then wfunc = Nothing

                    ' On Err.Number 57 the closing code ends the whole application instead of only
                    ' disconnecting.
                    Application.Exit()

                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error! Port Close - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)

                Finally
                    DisplayConON(False)

                End Try
                ' Identity is cleared so the About box shows "unknown" until the next connect.
                moduleInfo.firmwareVer = "unknown"
                moduleInfo.model = "unknown"
                moduleInfo.serial = "unknown"
                ShowTssl("")

            End If


        Catch ex As Exception
            ' Any error in the connect or disconnect path closes the port, shows the disconnected
            ' state and reports the error in both a message box and the status bar.
            Try
                If SerialPort1.IsOpen = True Then
                    WaitPort()
                    SerialPort1.Close()
                End If

            Catch ioEx As Exception When Err.Number = 57

                SerialPort1.Close()
            Catch ex2 As Exception
                MessageBox.Show(ex2.Message, "Error! Port Close - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Finally
                DisplayConON(False)
                MessageBox.Show(ex.Message, "Error! - " & ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ShowTssl("Error! Sub tsbCon_Click : " & ex.Message)
            End Try

        Finally
            PnlBase.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Closes the port, runs the closing logic by calling frmMain_FormClosing, then ends the
    ''' process with End.
    ''' </summary>
    Private Sub tsmiExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExit.Click

        If SerialPort1.IsOpen = True Then
            SerialPort1.Close()
        End If

        ' tsbCon.Text may still read "Disconnect", so the save question can appear, and answering
        ' Yes reopens the port to send SVCR.
        frmMain_FormClosing(Nothing, Nothing)
        End
    End Sub


    ''' <summary>
    ''' Opens Help\&lt;ProgramName&gt;.pdf under the application folder; any failure to start it
    ''' shows a single error box.
    ''' </summary>
    Private Sub tsmiViewHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiViewHelp.Click
        Try
            Dim HelpPro As New Process
            HelpPro.StartInfo.FileName = GetAppPath() & "\Help\" & InitialFileHelp
            HelpPro.Start()
            HelpPro = Nothing

        Catch ex As Exception
            MessageBox.Show("Can't open Help File.", ProgramName & " - Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Edits the station box by hand so it builds the hex address that getDeviceAddr parses. Digits
    ''' and A to F are appended at the end, and any other key clears the box; when text is selected,
    ''' the selection is removed first.
    ''' </summary>
    Private Sub TxtStation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtStation.KeyDown
        If TxtStation.SelectionLength = 0 Then
            If e.KeyCode = Keys.Back Then
                If TxtStation.SelectionLength = 0 Then
                    If TxtStation.Text.Length > 0 Then
                        If TxtStation.SelectionStart > 0 Then
                            ' Backspace deletes the character before the caret and keeps the caret
                            ' where that character was; at position 0 nothing happens.
                            Dim intRemoveCh As Integer = TxtStation.SelectionStart
                            TxtStation.Text = TxtStation.Text.Remove(intRemoveCh - 1, 1)
                            TxtStation.SelectionStart = intRemoveCh - 1
                        End If
                    End If
                Else
                    Dim intRemoveCh As Integer = TxtStation.SelectionStart
                    TxtStation.Text = TxtStation.Text.Remove(intRemoveCh, TxtStation.SelectionLength)
                    TxtStation.SelectionStart = intRemoveCh
                End If

            ElseIf e.KeyCode = Keys.Delete And TxtStation.SelectionStart < TxtStation.Text.Length Then
                ' Delete before the end of the text is left to the box's default key handling.
                Exit Sub
            Else
                ' Keys are added only while the text is shorter than MaxLength.
                If TxtStation.Text.Length < TxtStation.MaxLength Then

                    ' NumPad0 has key value 96; subtracting 48 gives 48, the character "0", so
                    ' keypad digits append the same characters as the top-row digits.
                    If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
                        TxtStation.Text &= (Convert.ToChar(e.KeyValue - 48)).ToString
                        TxtStation.SelectionStart = TxtStation.Text.Length
                    ElseIf e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
                        TxtStation.Text &= (Convert.ToChar(e.KeyValue)).ToString
                        TxtStation.SelectionStart = TxtStation.Text.Length
                    ElseIf e.KeyCode >= Keys.A And e.KeyCode <= Keys.F Then
                        ' Keys.A to Keys.F have values 65 to 70, the upper-case letters "A" to
                        ' "F".
                        TxtStation.Text &= (Convert.ToChar(e.KeyValue)).ToString
                        TxtStation.SelectionStart = TxtStation.Text.Length
                    Else
                        ' Any other key clears the box, so a stray key leaves empty text, and
                        ' getDeviceAddr throws on that when writing.
                        TxtStation.Text = ""
                    End If
                End If
            End If

        Else
            'Hilight some character in textbox
            If TxtStation.SelectionLength = TxtStation.Text.Length Then
                ' With the whole text selected the box is cleared before the typed key is
                ' appended.
                TxtStation.Text = ""
            Else
                Dim intRemoveCh As Integer = TxtStation.SelectionStart
                Dim intSelectionLength = TxtStation.SelectionLength
                TxtStation.Text = TxtStation.Text.Remove(intRemoveCh, intSelectionLength)
            End If

            ' Same key handling as above, applied after the selection has been removed.
            If TxtStation.Text.Length < TxtStation.MaxLength Then

                If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
                    TxtStation.Text &= (Convert.ToChar(e.KeyValue - 48)).ToString
                    TxtStation.SelectionStart = TxtStation.Text.Length
                ElseIf e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
                    TxtStation.Text &= (Convert.ToChar(e.KeyValue)).ToString
                    TxtStation.SelectionStart = TxtStation.Text.Length
                ElseIf e.KeyCode >= Keys.A And e.KeyCode <= Keys.F Then
                    TxtStation.Text &= (Convert.ToChar(e.KeyValue)).ToString
                    TxtStation.SelectionStart = TxtStation.Text.Length
                Else
                    TxtStation.Text = ""
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Sends RSTSYS and returns True only when the reply is exactly "OK" and the port was open; it
    ''' then closes the port so reConnect can reopen it.
    ''' </summary>
    Private Function rebootModule() As Boolean

        Try
            Dim strInput As String = SendCommand("RSTSYS", -1, -1)
            WaitPort()
            If strInput = "OK" Then
                If SerialPort1.IsOpen = True Then
                    SerialPort1.Close()
                    Return True
                End If
            End If
        Catch ex As Exception
            ShowTssl("!Error: Can't reset module")

        End Try
        Return False

       
    End Function
    ''' <summary>
    ''' Called by reConnect with its status: 0 reopens SerialPort1 and restores the connected state,
    ''' 1 and 2 report a failed reboot. It always sets comRecon at the end, so waitForRecon returns
    ''' whatever the outcome.
    ''' </summary>
    Private Sub comReconnectCallback()
        Select Case reComConnect.status
            Case 0
                ' After a user-started reboot the completion box shows here; after a write reboot
                ' btnWrite_Click shows its own message.
                If rbFormWr = False Then

                    MessageBox.Show("Reboot module was complete.", _
                                     "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ShowTssl("")

                End If

                rbFormWr = False

                Try
                    ' Reopens with the PortName already set on SerialPort1, which is the same port
                    ' reboot passed to reConnect.
                    SerialPort1.Open()
                    tsbCon.Text = "Disconnect"
                    tsbCon.Image = My.Resources.PngCon
                    DisplayConON(True)
                Catch ex As Exception
                    MessageBox.Show("Can't connect to module.", "Reconnect Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 1
                MessageBox.Show("Reboot is Error.", "Reboot Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 2
                MessageBox.Show("Reboot is Error.", "Reboot Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
        ' Releases waitForRecon; if this is never called, reboot keeps spinning on DoEvents.
        comRecon = True
    End Sub
   
    ''' <summary>
    ''' Pumps messages until the reconnect callback runs, then clears the flag so the next reboot
    ''' waits again.
    ''' </summary>
    Private Sub waitForRecon()
        While comRecon = False
            Application.DoEvents()
        End While
        comRecon = False
    End Sub
    ''' <summary>
    ''' Does nothing unless tsbCon shows "Disconnect" and the port is open. On a good reset it marks
    ''' the form disconnected, hands the old port name to reConnect and blocks in waitForRecon until
    ''' the callback has run. Every exception in here is swallowed.
    ''' </summary>
    Private Sub reboot(ByVal wr As Boolean)
        PnlBase.Enabled = False
        Try
            If tsbCon.Text = "Connect" Then
                Exit Try
            ElseIf tsbCon.Text = "Disconnect" Then
                If SerialPort1.IsOpen = True Then


                    Dim prevPort As String
                    ' The name is read before rebootModule closes the port, so reConnect gets the
                    ' port it must wait for.
                    prevPort = SerialPort1.PortName
                    Try

                        If rebootModule() Then
                            tsbCon.Text = "Connect"
                            tsbCon.Image = My.Resources.PngDiscon
                            DisplayConON(False)
                            moduleInfo.firmwareVer = "unknown"
                            moduleInfo.model = "unknown"
                            moduleInfo.serial = "unknown"
                            ' This exact text gives the status bar the 20-second display while the
                            ' module restarts.
                            ShowTssl(waitforreboot)
                            reComConnect = New reConnect(prevPort)
                            reComConnect.reconnect(AddressOf comReconnectCallback)
                            waitForRecon()
                            rbstatus = True
                            reComConnect = Nothing
                            ' The groups are enabled even if the callback reported a failed
                            ' reboot, because this line runs for every status.
                            EnableControl()
                            Exit Try
                        End If
                        ShowTssl("Can't reset module.")

                    Catch ex As Exception
                    End Try

                End If
            End If
        Catch ex As Exception
        End Try
        PnlBase.Enabled = True
    End Sub

    ''' <summary>
    ''' Both reboot entries clear rbFormWr, so comReconnectCallback shows the "Reboot module was
    ''' complete" box.
    ''' </summary>
    Private Sub tsbReboot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbReboot.Click
        rbFormWr = False
        Reboot(rbFormWr)
    End Sub

    Private Sub tsmiReboot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiReboot.Click
        rbFormWr = False
        Reboot(rbFormWr)
    End Sub

    ''' <summary>
    ''' Opens the AO test window on the shared SerialPort1 if the tool flag is set and fewer than
    ''' MAXAOTESTSTANCE windows were opened; the flag is cleared only when a window opens.
    ''' </summary>
    Private Sub tsmiAOTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAOTest.Click
        If toolMenuEnable = True Then
            If m_frmAOTestCnt < MAXAOTESTSTANCE Then
                toolMenuEnable = False 'disable tool menu
                m_frmAOTest = New frmAOTest(SerialPort1)
                m_frmAOTest.Show()
                m_frmAOTestCnt = m_frmAOTestCnt + 1
            End If
        End If
    End Sub

   
    ''' <summary>
    ''' Unlike the test entry, the flag is cleared before the count check, so with the count at its
    ''' limit the flag is still cleared and no window opens.
    ''' </summary>
    Private Sub tsmiAOScaling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAOScaling.Click
        If toolMenuEnable = True Then
            toolMenuEnable = False
            If m_frmAOScaleCnt < MAXAOSCALESTANCE Then
                m_frmAOScaling = New frmAOScale(SerialPort1)
                m_frmAOScaling.Show()
                m_frmAOScaleCnt = m_frmAOScaleCnt + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same order as the scaling entry: flag cleared first, then the window opens only while the
    ''' count is under MAXAOMONITORSTANCE.
    ''' </summary>
    Private Sub tsmiAOMonitoring_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAOMonitoring.Click
        If toolMenuEnable = True Then
            toolMenuEnable = False
            If m_frmAOMonitorCnt < MAXAOMONITORSTANCE Then
                m_frmAOMonitor = New frmAIOMonitor(SerialPort1)
                m_frmAOMonitor.Show()
                m_frmAOMonitorCnt = m_frmAOMonitorCnt + 1
            End If
        End If

    End Sub


    'property singleton
    Private m_frmAOTest As frmAOTest
    Private m_frmAOScaling As frmAOScale
    Private m_frmAOMonitor As frmAIOMonitor
    ''' <summary>
    ''' Window counters compared against the limits below; nothing in this class decrements them, so
    ''' any reset comes through the public properties.
    ''' </summary>
    Private m_frmAOTestCnt As Integer
    Private m_frmAOScaleCnt As Integer
    Private m_frmAOMonitorCnt As Integer

    ''' <summary>
    ''' Each limit of 1 allows one window per tool until its counter is reset.
    ''' </summary>
    Dim MAXAOSCALESTANCE As Integer = 1
    Dim MAXAOTESTSTANCE As Integer = 1
    Dim MAXAOMONITORSTANCE As Integer = 1
    ''' <summary>
    ''' Starts True so the first tool entry can open a window.
    ''' </summary>
    Private mEnTool As Boolean = True
    ''' <summary>
    ''' Last ReadPort result, either a port name such as "COM5" or one of its sentinel strings.
    ''' </summary>
    Dim strReadPort As String = ""
    ''' <summary>
    ''' Set only during reboot and cleared to Nothing after waitForRecon returns, so
    ''' comReconnectCallback reads its status while it is set.
    ''' </summary>
    Private reComConnect As reConnect

   

    ''' <summary>
    ''' This and the other SelectedIndexChanged handlers below move focus to the tool strip after
    ''' each pick, so the combo box loses focus.
    ''' </summary>
    Private Sub CmbBaudrate_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbBaudrate.SelectedIndexChanged
        tspTool.Focus()
    End Sub

    Private Sub CmbDataBit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbDataBit.SelectedIndexChanged
        tspTool.Focus()
    End Sub

    Private Sub CmbParity_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbParity.SelectedIndexChanged
        tspTool.Focus()
    End Sub

    Private Sub CmbStopBit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbStopBit.SelectedIndexChanged
        tspTool.Focus()
    End Sub

    Private Sub CmbProtocol_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbProtocol.SelectedIndexChanged
        tspTool.Focus()
    End Sub

    Private Sub cmbType1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbType1.SelectedIndexChanged
        tspTool.Focus()
    End Sub

    Private Sub cmbType2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbType2.SelectedIndexChanged
        tspTool.Focus()
    End Sub
    Private Sub cmbType3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbType3.SelectedIndexChanged
        tspTool.Focus()
    End Sub

    Private Sub cmbType4_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbType4.SelectedIndexChanged
        tspTool.Focus()
    End Sub


    Private Sub tsmiTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiTool.Click

    End Sub
End Class
