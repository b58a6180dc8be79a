''' <summary>
''' One test a job of AO200 Utility, through frmMain as the program joins it, against the module
''' stand-in.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub Starts_disconnected()
        UI.Run(Sub(ui)
                   Assert.Equal("AO200 Utility", ui.frm.Text)
                   Assert.False(ui.frm.commuGrp.Enabled)
                   Assert.False(ui.frm.aoGrp.Enabled)
                   Assert.Equal("Connect", ui.frm.tsbCon.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Connect_fills_the_form_from_the_module()
        Using modules As New StandIn("COM3")
            UI.Run(Sub(ui)
                       ui.Connect()
                       Assert.Contains("Connect Module Successful.", ui.Status)
                       Assert.True(ui.frm.commuGrp.Enabled)
                       Assert.True(ui.frm.tsmiAOScaling.Enabled)
                       Assert.Equal("9600", ui.frm.CmbBaudrate.Text)
                       Assert.Equal("8", ui.frm.CmbDataBit.Text)
                       Assert.Equal("1", ui.frm.TxtStation.Text)
                       Assert.Equal("Volt", ui.frm.cmbType4.Text)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Connect_without_a_module_stays_disconnected()
        UI.Run(Sub(ui)
                   ui.frm.tsbCon.PerformClick()
                   ' No instance keys stand in the registry, so the connection attempt ends with
                   ' this status and the port is never opened.
                   Assert.Contains("Can't Open Port  (Module can't available", ui.Status)
                   Assert.Equal("Connect", ui.frm.tsbCon.Text)
                   Assert.False(ui.frm.commuGrp.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub Two_modules_connect_to_the_one_chosen_or_abort()
        Using modules As New StandIn("COM3", "COM4")
            UI.Run(Sub(ui)
                       ' A handler is used once and then dropped, so Cancel applies only to this
                       ' first Connect.
                       ui.Answer("Select Module", Sub(f) CType(f, frmSelectUSB).btnCancel.PerformClick())
                       ui.frm.tsbCon.PerformClick()
                       Assert.Contains("Can't Open Port  (Abort by User)", ui.Status)
                       Assert.Equal("Connect", ui.frm.tsbCon.Text)

                       ui.Answer("Select Module", Sub(f)
                                                      Dim sel As frmSelectUSB = CType(f, frmSelectUSB)
                                                      sel.lstUsb.SelectedIndex = sel.lstUsb.FindString("ao200_0002 (COM4)")
                                                      sel.btnOK.PerformClick()
                                                  End Sub)
                       ui.Connect()
                       Assert.Equal("COM4", ui.frm.SerialPort1.PortName)
                       Assert.Contains(modules.Log, Function(l) l.StartsWith("COM4 <- #FFRREG00000040"))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Read_shows_what_the_module_holds()
        Using modules As New StandIn("COM3")
            UI.Run(Sub(ui)
                       ui.Connect()
                       ' The type register is written straight through SendCommand, not through
                       ' the form, so the later Read must fetch it from the module.
                       ui.frm.SendCommand("WREG" & frmMain.AOTYPE2 & "01")
                       ui.frm.tsbRead.PerformClick()
                       Assert.Equal("mA", ui.frm.cmbType2.Text)
                       Assert.Contains("Successfully. Load Config Module.", ui.Status)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Write_keeps_the_settings_through_the_reboot()
        Using modules As New StandIn("COM3")
            UI.Run(Sub(ui)
                       ui.Connect()
                       ui.frm.CmbBaudrate.Text = "19200"
                       ui.frm.cmbType3.Text = "mA"
                       ui.frm.TxtStation.Text = "1A"

                       ' Cancel on the question must stop Write before any register is written.
                       ui.Answer("Write Module", DialogResult.Cancel)
                       ui.frm.tsbWrite.PerformClick()
                       Assert.False(modules.Received("WREG"))

                       ' Both dialogs need answers: first the question, then the message captioned
                       ' with the program's name.
                       ui.Answer("Write Module", DialogResult.OK)
                       ui.Answer("Write Module - AO200 Utility", DialogResult.OK)
                       ui.frm.tsbWrite.PerformClick()
                       Assert.Contains("Write Module - AO200 Utility", ui.Answered)
                       Assert.True(modules.Received("RSTSYS"))
                       Assert.Equal("Disconnect", ui.frm.tsbCon.Text)

                       ui.frm.CmbBaudrate.Text = "4800"
                       ui.frm.tsbRead.PerformClick()
                       Assert.Equal("19200", ui.frm.CmbBaudrate.Text)
                       Assert.Equal("mA", ui.frm.cmbType3.Text)
                       Assert.Equal("1A", ui.frm.TxtStation.Text)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Reboot_reconnects_to_the_module()
        Using modules As New StandIn("COM3")
            UI.Run(Sub(ui)
                       ui.Connect()
                       ui.Answer("Information", DialogResult.OK)
                       ui.frm.tsbReboot.PerformClick()
                       Assert.Contains("Information", ui.Answered)
                       Assert.Equal("Disconnect", ui.frm.tsbCon.Text)
                       Assert.True(ui.frm.commuGrp.Enabled)
                       ' SendCommand returns the reply without its ">"; channel 1's type byte is
                       ' still zero, so "00" shows the reopened port answers.
                       Assert.Equal("00", ui.frm.SendCommand("RREG" & frmMain.AOTYPE1))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Disconnect_closes_the_port()
        Using modules As New StandIn("COM3")
            UI.Run(Sub(ui)
                       ui.Connect()
                       ui.frm.tsbCon.PerformClick()
                       Assert.Equal("Connect", ui.frm.tsbCon.Text)
                       Assert.False(ui.frm.SerialPort1.IsOpen)
                       Assert.False(ui.frm.tsmiRead.Enabled)
                       Assert.False(ui.frm.tsmiAOMonitoring.Enabled)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub About_shows_the_connected_module()
        Using modules As New StandIn("COM3")
            UI.Run(Sub(ui)
                       Dim shown As String = ""
                       ui.Connect()
                       ui.Answer("About AO200 Utility", Sub(f)
                                                            Dim about As frmAbout = CType(f, frmAbout)
                                                            shown = about.lblModel.Text & "|" & about.lblFirmware.Text & "|" & about.lblSerial.Text
                                                            about.btnOK.PerformClick()
                                                        End Sub)
                       ui.frm.tsmiAbout.PerformClick()
                       Assert.Equal("Model : AO200|Firmware Version : 1.02|Serial Number : AO210001", shown)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Closing_while_connected_saves_on_Yes()
        Using modules As New StandIn("COM3")
            UI.Run(Sub(ui)
                       ui.Connect()
                       ' Finish would answer No; this test answers Yes first, and SVCR must reach
                       ' the module.
                       ui.Answer("Question", DialogResult.Yes)
                       ui.frm.Close()
                       Assert.Contains("Question", ui.Answered)
                       Assert.True(modules.Received("SVCR"))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Station_box_takes_hex_digit_keys()
        UI.Run(Sub(ui)
                   Dim box As TextBox = ui.frm.TxtStation
                   ' The private KeyDown handler is called by reflection with a made-up
                   ' KeyEventArgs, so no real keystrokes are needed.
                   Dim press = Sub(k As Keys) ui.Invoke("TxtStation_KeyDown", box, New KeyEventArgs(k))
                   box.Text = ""
                   press(Keys.NumPad1)
                   press(Keys.B)
                   Assert.Equal("1B", box.Text)
                   ' Past MaxLength (2) keys are ignored.
                   press(Keys.D5)
                   Assert.Equal("1B", box.Text)
                   ' With the caret after "1", Back deletes that "1" and leaves "B".
                   box.SelectionStart = 1
                   press(Keys.Back)
                   Assert.Equal("B", box.Text)
                   ' A selection is replaced.
                   box.SelectAll()
                   press(Keys.D9)
                   Assert.Equal("9", box.Text)
                   ' Any other key clears the field.
                   press(Keys.G)
                   Assert.Equal("", box.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub AO_Scaling_keeps_the_scales_written()
        Using modules As New StandIn("COM3")
            UI.Run(Sub(ui)
                       ui.Connect()
                       ui.frm.tsmiAOScaling.PerformClick()
                       Dim scale As frmAOScale = ui.OpenForm(Of frmAOScale)()
                       Assert.Equal(10D, scale.nudHigh1.Value)
                       ' One tool window at a time.
                       ui.frm.tsmiAOTest.PerformClick()
                       Assert.Null(ui.OpenForm(Of frmAOTest)())

                       ' -1.5 and 25.125 are exact in a single, so the hex round trip gives back
                       ' the same decimals.
                       scale.nudLow2.Value = -1.5D
                       scale.nudHigh2.Value = 25.125D
                       scale.btnWrite.PerformClick()
                       Assert.True(modules.Received("SVCR"))
                       scale.Close()
                       ' Closing the tool window must give back the menu and bring its counter
                       ' back to zero.
                       Assert.True(ui.frm.toolMenuEnable)
                       Assert.Equal(0, ui.frm.aoScalingCnt)

                       ui.frm.tsmiAOScaling.PerformClick()
                       ' frmAOScale reads on Load, so these values come from the module again, not
                       ' from the closed form.
                       scale = ui.OpenForm(Of frmAOScale)()
                       Assert.Equal(-1.5D, scale.nudLow2.Value)
                       Assert.Equal(25.125D, scale.nudHigh2.Value)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AO_Testing_output_shows_in_AO_Monitoring()
        Using modules As New StandIn("COM3")
            UI.Run(Sub(ui)
                       ui.Connect()
                       ui.frm.tsmiAOTest.PerformClick()
                       Dim test As frmAOTest = ui.OpenForm(Of frmAOTest)()
                       test.nudValue3.Value = 4.25D
                       test.btnOutput.PerformClick()
                       ' 4.25 is the single 0x40880000, and FloatToHexStr sends it least
                       ' significant byte first as "00008840".
                       Assert.True(modules.Received("WREG" & frmMain.AOVALUE3 & New functions.wisfuncs().FloatToHexStr("4.25")))
                       test.Close()
                       Assert.Equal(0, ui.frm.aoTestCnt)

                       ui.frm.tsmiAOMonitoring.PerformClick()
                       Dim monitor As frmAIOMonitor = ui.OpenForm(Of frmAIOMonitor)()
                       ' The monitor's timer ticks about once a second on this thread, so pumping
                       ' 2.5 s lets at least one full read of the four channels run.
                       ui.Pump(2500)
                       Assert.Equal(4.25D, monitor.nudValue3.Value)
                       monitor.Close()
                       Assert.True(ui.frm.toolMenuEnable)
                       Assert.Equal(0, ui.frm.aoMonitorCnt)
                   End Sub)
        End Using
    End Sub
End Class
