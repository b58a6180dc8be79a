''' <summary>
''' The rules and error paths that the jobs rest on.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub SendCommand_reports_a_closed_port_a_bad_reply_and_a_time_out()
        Using modules As New StandIn("COM3")
            UI.Run(Sub(ui)
                       ' Before Connect no port is open, so SendCommand returns an empty string
                       ' and reports the closed port in the status text.
                       Assert.Equal("", ui.frm.SendCommand("RREG" & frmMain.AOTYPE1))
                       Assert.Contains("Device port not open", ui.Status)

                       ui.Connect()
                       Assert.Equal("", ui.frm.SendCommand("NOSUCH"))
                       Assert.Contains("SendCommand : Data Incorrect (?" & vbCr & ")", ui.Status)

                       modules.Pause(True)
                       Try
                           Assert.Equal("", ui.frm.SendCommand("RREG" & frmMain.AOTYPE1))
                       Finally
                           modules.Pause(False)
                       End Try
                       Assert.Contains("SendCommand : TimeOut", ui.Status)
                       ' The late reply is dropped before the next exchange.
                       ui.Pump(300)
                       ' After the late reply is drained, a normal exchange works again and the
                       ' type register reads back as "00".
                       Assert.Equal("00", ui.frm.SendCommand("RREG" & frmMain.AOTYPE1))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Read_and_get_functions_share_their_code_tables()
        UI.Run(Sub(ui)
                   Dim f As frmMain = ui.frm
                   ' Codes in the order of the control's items, then the text of an unknown code
                   ' and the code of an unknown text.
                   CheckTable(ui, "ReadAOType", "GetAOType", 0, f.cmbType1, {"00", "01"}, "mA", "01")
                   ' The fallbacks differ per table: here an unknown code shows "9600" and an
                   ' unknown text maps to "01", while the protocol table below falls back to "00".
                   CheckTable(ui, "readBaudrate", "getBaudrate", frmMain.BAUDRATEST, f.CmbBaudrate, {"00", "01", "02", "03", "04", "05"}, "9600", "01")
                   CheckTable(ui, "readDataBits", "getDataBit", frmMain.DATABITST, f.CmbDataBit, {"00", "01"}, "8", "01")
                   CheckTable(ui, "readParityBits", "getParityBit", frmMain.PARITYBITST, f.CmbParity, {"00", "01", "02"}, "None", "01")
                   CheckTable(ui, "readStopBits", "getStopBit", frmMain.STOPBITST, f.CmbStopBit, {"00", "01"}, "1", "01")
                   CheckTable(ui, "readProtocol", "getProtocol", frmMain.PROTOCOLST, f.CmbProtocol, {"00", "01", "02"}, "ZALDEDOR ASCII", "00")

                   ' The station goes and shows as hex.
                   ui.Invoke("readDeviceAddr", Block(frmMain.DEVICEADDRST, "1F"), f.TxtStation)
                   ' The station code is copied into the text box as it stands, and the get
                   ' function returns the same two digits.
                   Assert.Equal("1F", f.TxtStation.Text)
                   Assert.Equal("1F", ui.Invoke("getDeviceAddr", f.TxtStation))
               End Sub)
    End Sub

    ''' <summary>
    ''' Builds 64 zero digits with the two digits at offset replaced by code; for example, offset 4
    ''' and "1F" give "00001F" followed by 58 zeros. An offset above 62 makes Remove throw.
    ''' </summary>
    Private Shared Function Block(ByVal offset As Integer, ByVal code As String) As String
        Return New String("0"c, 64).Remove(offset, 2).Insert(offset, code)
    End Function

    Private Shared Sub CheckTable(ByVal ui As UI, ByVal readName As String, ByVal getName As String, ByVal offset As Integer,
                                  ByVal cmb As ComboBox, ByVal codes() As String, ByVal unknownText As String, ByVal unknownCode As String)
        ' Code i must select item i, so the codes array has to follow the order of the combo box's
        ' items.
        For i As Integer = 0 To codes.Length - 1
            ui.Invoke(readName, Block(offset, codes(i)), cmb)
            Assert.Equal(cmb.Items(i).ToString, cmb.Text)
            Assert.Equal(codes(i), ui.Invoke(getName, cmb))
        Next
        ' "7F" is outside every table checked here, so it tests the read function's fallback text.
        ui.Invoke(readName, Block(offset, "7F"), cmb)
        Assert.Equal(unknownText, cmb.Text)
        ' "?" matches no item, so it tests the get function's fallback code.
        cmb.Text = "?"
        Assert.Equal(unknownCode, ui.Invoke(getName, cmb))
    End Sub

    <Fact>
    Public Sub WriteModule_sends_the_form_then_saves()
        Using modules As New StandIn("COM3")
            UI.Run(Sub(ui)
                       Dim f As frmMain = ui.frm
                       ui.Connect()
                       f.cmbType2.Text = "mA"
                       f.CmbBaudrate.Text = "115200"
                       f.CmbDataBit.Text = "7"
                       f.CmbParity.Text = "Even"
                       f.CmbStopBit.Text = "2"
                       f.CmbProtocol.Text = "MODBUS RTU"
                       ' The station is typed as hex without padding; it must reach the block as
                       ' "0C".
                       f.TxtStation.Text = "C"
                       ' Only log lines written after this count belong to WriteModule.
                       Dim before As Integer = modules.Log.Count
                       Assert.True(CBool(ui.Invoke("WriteModule")))

                       ' Each log line carries the sent command between "#FF" and "  -> ", so this
                       ' extracts the commands in the order they were sent.
                       Dim sent As List(Of String) = modules.Log.Skip(before).Select(Function(l) l.Substring(l.IndexOf("#FF") + 3, l.IndexOf("  -> ") - l.IndexOf("#FF") - 3)).ToList
                       ' The four type writes come first; only output 2 was set to mA, so it alone
                       ' carries "01".
                       Assert.Equal({"WREG" & frmMain.AOTYPE1 & "00", "WREG" & frmMain.AOTYPE2 & "01", "WREG" & frmMain.AOTYPE3 & "00", "WREG" & frmMain.AOTYPE4 & "00"}, sent.Take(4))
                       Dim block As String = sent(4).Substring(("WREG" & frmMain.SERIALINFOREG).Length)
                       Assert.StartsWith("WREG" & frmMain.SERIALINFOREG, sent(4))
                       ' The codes replace their own digits: the block keeps its 0x40 bytes and
                       ' the module's other bytes.
                       Assert.Equal(128, block.Length)
                       ' Digits that no control maps to keep the module's own values.
                       Assert.Equal("0000", block.Substring(8, 4))
                       ' Each code is the index of the chosen text in its combo box: "115200" is
                       ' the sixth baud item, so its code is "05".
                       Assert.Equal("05", block.Substring(frmMain.BAUDRATEST, 2))
                       Assert.Equal("00", block.Substring(frmMain.DATABITST, 2))
                       Assert.Equal("02", block.Substring(frmMain.PARITYBITST, 2))
                       Assert.Equal("01", block.Substring(frmMain.STOPBITST, 2))
                       Assert.Equal("02", block.Substring(frmMain.PROTOCOLST, 2))
                       Assert.Equal("0C", block.Substring(frmMain.DEVICEADDRST, 2))
                       Assert.Equal("00", block.Substring(frmMain.DEVICEMODEST, 2))
                       ' The four burnout-enable writes follow the block, and SVCR comes last, so
                       ' the save only happens after every register has been written.
                       Assert.Equal({"WREG" & frmMain.AOINFOBURNOUTEN1 & "00", "WREG" & frmMain.AOINFOBURNOUTEN2 & "00", "WREG" & frmMain.AOINFOBURNOUTEN3 & "00", "WREG" & frmMain.AOINFOBURNOUTEN4 & "00", "SVCR"}, sent.Skip(5))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Reboot_reports_a_module_that_does_not_come_back()
        Dim modules As New StandIn("COM3")
        UI.Run(Sub(ui)
                   ui.Connect()
                   AddHandler ui.frm.ToolStripStatusLabel3.TextChanged, Sub()
                                                                          If ui.frm.ToolStripStatusLabel3.Text = "Wait for Reboot......" Then modules.Dispose()
                                                                      End Sub
                   ' The queued OK closes the "Reboot Status" box, so the click does not block the
                   ' test.
                   ui.Answer("Reboot Status", DialogResult.OK)
                   ui.frm.tsbReboot.PerformClick()
                   Assert.Contains("Reboot Status", ui.Answered)
                   ' The button text returning to "Connect" shows that the form dropped the
                   ' connection.
                   Assert.Equal("Connect", ui.frm.tsbCon.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub wisfuncs_convert_the_protocols_hex_text()
        Dim w As New functions.wisfuncs
        ' The hex pairs are read as ASCII, and the trailing zero bytes are dropped.
        Assert.Equal("AO200", w.zaldedorAsciiTostr("414F323030000000"))
        Assert.Equal("", w.zaldedorAsciiTostr("00000000"))
        ' strAlignment reverses the byte order: 00 00 A0 40 becomes 40 A0 00 00.
        Assert.Equal("40A00000", w.strAlignment("0000A040", 8))
        ' 40A00000 as a single-precision float has exponent 129, giving 2^2, and mantissa 1.25, so
        ' the value is 5; BE800000 below sets the sign bit and has exponent 125, giving -0.25.
        Assert.Equal("5", w.hexStrtoFloatStr("40A00000"))
        Assert.Equal("-0.25", w.hexStrtoFloatStr("BE800000"))
        ' The value is rounded to three decimals: 1.23456 becomes 1.235.
        Assert.Equal("1.235", w.fixpointFloatStr("1.23456", 3))
        ' FloatToHexStr emits the bytes low first, so strAlignment must reverse them before
        ' hexStrtoFloatStr can read them.
        Assert.Equal("0000A040", w.FloatToHexStr("5"))
        ' Each value here is exact in single precision, so the round trip gives back the same
        ' text.
        For Each x As String In {"0", "-12.5", "1000.125"}
            Assert.Equal(x, w.hexStrtoFloatStr(w.strAlignment(w.FloatToHexStr(x), 8)))
        Next
    End Sub
End Class
