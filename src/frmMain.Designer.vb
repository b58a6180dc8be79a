<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.tmrClr = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.PnlBase = New System.Windows.Forms.Panel()
        Me.commuGrp = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CmbParity = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CmbStopBit = New System.Windows.Forms.ComboBox()
        Me.CmbDataBit = New System.Windows.Forms.ComboBox()
        Me.CmbBaudrate = New System.Windows.Forms.ComboBox()
        Me.TxtStation = New System.Windows.Forms.TextBox()
        Me.CmbProtocol = New System.Windows.Forms.ComboBox()
        Me.aoGrp = New System.Windows.Forms.GroupBox()
        Me.cmbType4 = New System.Windows.Forms.ComboBox()
        Me.cmbType3 = New System.Windows.Forms.ComboBox()
        Me.cmbType2 = New System.Windows.Forms.ComboBox()
        Me.cmbType1 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tspTool = New System.Windows.Forms.ToolStrip()
        Me.tsbWrite = New System.Windows.Forms.ToolStripButton()
        Me.tsbRead = New System.Windows.Forms.ToolStripButton()
        Me.tsbReboot = New System.Windows.Forms.ToolStripButton()
        Me.tsbCon = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.msp1 = New System.Windows.Forms.MenuStrip()
        Me.tsmiFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModule = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWrite = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiReboot = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAOScaling = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAOTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAOMonitoring = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiViewHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.PnlBase.SuspendLayout()
        Me.commuGrp.SuspendLayout()
        Me.aoGrp.SuspendLayout()
        Me.tspTool.SuspendLayout()
        Me.ToolStripStatusLabel2.SuspendLayout()
        Me.msp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrClr
        '
        Me.tmrClr.Interval = 2000
        '
        'Timer1
        '
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 115200
        '
        'PnlBase
        '
        Me.PnlBase.Controls.Add(Me.commuGrp)
        Me.PnlBase.Controls.Add(Me.aoGrp)
        Me.PnlBase.Controls.Add(Me.tspTool)
        Me.PnlBase.Controls.Add(Me.ToolStripStatusLabel2)
        Me.PnlBase.Controls.Add(Me.msp1)
        Me.PnlBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlBase.Location = New System.Drawing.Point(0, 0)
        Me.PnlBase.Margin = New System.Windows.Forms.Padding(4)
        Me.PnlBase.Name = "PnlBase"
        Me.PnlBase.Size = New System.Drawing.Size(392, 301)
        Me.PnlBase.TabIndex = 0
        '
        'commuGrp
        '
        Me.commuGrp.Controls.Add(Me.Label10)
        Me.commuGrp.Controls.Add(Me.CmbParity)
        Me.commuGrp.Controls.Add(Me.Label9)
        Me.commuGrp.Controls.Add(Me.Label4)
        Me.commuGrp.Controls.Add(Me.Label3)
        Me.commuGrp.Controls.Add(Me.Label2)
        Me.commuGrp.Controls.Add(Me.Label1)
        Me.commuGrp.Controls.Add(Me.CmbStopBit)
        Me.commuGrp.Controls.Add(Me.CmbDataBit)
        Me.commuGrp.Controls.Add(Me.CmbBaudrate)
        Me.commuGrp.Controls.Add(Me.TxtStation)
        Me.commuGrp.Controls.Add(Me.CmbProtocol)
        Me.commuGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.commuGrp.Location = New System.Drawing.Point(13, 53)
        Me.commuGrp.Margin = New System.Windows.Forms.Padding(4)
        Me.commuGrp.Name = "commuGrp"
        Me.commuGrp.Padding = New System.Windows.Forms.Padding(4)
        Me.commuGrp.Size = New System.Drawing.Size(214, 212)
        Me.commuGrp.TabIndex = 270
        Me.commuGrp.TabStop = False
        Me.commuGrp.Text = "Communication setup"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 118)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 16)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "ParityBits:"
        '
        'CmbParity
        '
        Me.CmbParity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CmbParity.FormattingEnabled = True
        Me.CmbParity.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.CmbParity.Location = New System.Drawing.Point(81, 115)
        Me.CmbParity.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbParity.Name = "CmbParity"
        Me.CmbParity.Size = New System.Drawing.Size(67, 24)
        Me.CmbParity.TabIndex = 4
        Me.CmbParity.TabStop = False
        Me.CmbParity.Text = "None"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 147)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 16)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "StopBits:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 86)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "DataBits:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 54)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "BaudRate:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 179)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Protocol:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 26)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Station:"
        '
        'CmbStopBit
        '
        Me.CmbStopBit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CmbStopBit.FormattingEnabled = True
        Me.CmbStopBit.Items.AddRange(New Object() {"1", "2"})
        Me.CmbStopBit.Location = New System.Drawing.Point(81, 144)
        Me.CmbStopBit.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbStopBit.Name = "CmbStopBit"
        Me.CmbStopBit.Size = New System.Drawing.Size(67, 24)
        Me.CmbStopBit.TabIndex = 5
        Me.CmbStopBit.TabStop = False
        Me.CmbStopBit.Text = "1"
        '
        'CmbDataBit
        '
        Me.CmbDataBit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CmbDataBit.FormattingEnabled = True
        Me.CmbDataBit.Items.AddRange(New Object() {"7", "8"})
        Me.CmbDataBit.Location = New System.Drawing.Point(81, 83)
        Me.CmbDataBit.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbDataBit.Name = "CmbDataBit"
        Me.CmbDataBit.Size = New System.Drawing.Size(67, 24)
        Me.CmbDataBit.TabIndex = 3
        Me.CmbDataBit.TabStop = False
        Me.CmbDataBit.Text = "8"
        '
        'CmbBaudrate
        '
        Me.CmbBaudrate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CmbBaudrate.FormattingEnabled = True
        Me.CmbBaudrate.Items.AddRange(New Object() {"4800", "9600", "19200", "38400", "57600", "115200"})
        Me.CmbBaudrate.Location = New System.Drawing.Point(81, 51)
        Me.CmbBaudrate.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbBaudrate.Name = "CmbBaudrate"
        Me.CmbBaudrate.Size = New System.Drawing.Size(67, 24)
        Me.CmbBaudrate.TabIndex = 2
        Me.CmbBaudrate.TabStop = False
        Me.CmbBaudrate.Text = "115200"
        '
        'TxtStation
        '
        Me.TxtStation.BackColor = System.Drawing.SystemColors.Window
        Me.TxtStation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TxtStation.Location = New System.Drawing.Point(81, 22)
        Me.TxtStation.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtStation.MaxLength = 2
        Me.TxtStation.Name = "TxtStation"
        Me.TxtStation.ReadOnly = True
        Me.TxtStation.Size = New System.Drawing.Size(36, 22)
        Me.TxtStation.TabIndex = 1
        Me.TxtStation.TabStop = False
        Me.TxtStation.Text = "01"
        Me.TxtStation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmbProtocol
        '
        Me.CmbProtocol.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CmbProtocol.FormattingEnabled = True
        Me.CmbProtocol.Items.AddRange(New Object() {"ZALDEDOR ASCII", "MODBUS ASCII", "MODBUS RTU"})
        Me.CmbProtocol.Location = New System.Drawing.Point(81, 176)
        Me.CmbProtocol.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbProtocol.Name = "CmbProtocol"
        Me.CmbProtocol.Size = New System.Drawing.Size(125, 24)
        Me.CmbProtocol.TabIndex = 6
        Me.CmbProtocol.TabStop = False
        Me.CmbProtocol.Text = "ZALDEDOR ASCII"
        '
        'aoGrp
        '
        Me.aoGrp.Controls.Add(Me.cmbType4)
        Me.aoGrp.Controls.Add(Me.cmbType3)
        Me.aoGrp.Controls.Add(Me.cmbType2)
        Me.aoGrp.Controls.Add(Me.cmbType1)
        Me.aoGrp.Controls.Add(Me.Label8)
        Me.aoGrp.Controls.Add(Me.Label7)
        Me.aoGrp.Controls.Add(Me.Label6)
        Me.aoGrp.Controls.Add(Me.Label5)
        Me.aoGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.aoGrp.Location = New System.Drawing.Point(235, 53)
        Me.aoGrp.Margin = New System.Windows.Forms.Padding(4)
        Me.aoGrp.Name = "aoGrp"
        Me.aoGrp.Padding = New System.Windows.Forms.Padding(4)
        Me.aoGrp.Size = New System.Drawing.Size(140, 212)
        Me.aoGrp.TabIndex = 269
        Me.aoGrp.TabStop = False
        Me.aoGrp.Text = "Analog output type"
        '
        'cmbType4
        '
        Me.cmbType4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmbType4.FormattingEnabled = True
        Me.cmbType4.Items.AddRange(New Object() {"Volt", "mA"})
        Me.cmbType4.Location = New System.Drawing.Point(75, 169)
        Me.cmbType4.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbType4.Name = "cmbType4"
        Me.cmbType4.Size = New System.Drawing.Size(52, 24)
        Me.cmbType4.TabIndex = 10
        Me.cmbType4.TabStop = False
        Me.cmbType4.Text = "Volt"
        '
        'cmbType3
        '
        Me.cmbType3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmbType3.FormattingEnabled = True
        Me.cmbType3.Items.AddRange(New Object() {"Volt", "mA"})
        Me.cmbType3.Location = New System.Drawing.Point(75, 121)
        Me.cmbType3.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbType3.Name = "cmbType3"
        Me.cmbType3.Size = New System.Drawing.Size(52, 24)
        Me.cmbType3.TabIndex = 9
        Me.cmbType3.TabStop = False
        Me.cmbType3.Text = "Volt"
        '
        'cmbType2
        '
        Me.cmbType2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmbType2.FormattingEnabled = True
        Me.cmbType2.Items.AddRange(New Object() {"Volt", "mA"})
        Me.cmbType2.Location = New System.Drawing.Point(75, 73)
        Me.cmbType2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbType2.Name = "cmbType2"
        Me.cmbType2.Size = New System.Drawing.Size(52, 24)
        Me.cmbType2.TabIndex = 8
        Me.cmbType2.TabStop = False
        Me.cmbType2.Text = "Volt"
        '
        'cmbType1
        '
        Me.cmbType1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmbType1.FormattingEnabled = True
        Me.cmbType1.Items.AddRange(New Object() {"Volt", "mA"})
        Me.cmbType1.Location = New System.Drawing.Point(75, 22)
        Me.cmbType1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbType1.Name = "cmbType1"
        Me.cmbType1.Size = New System.Drawing.Size(52, 24)
        Me.cmbType1.TabIndex = 7
        Me.cmbType1.TabStop = False
        Me.cmbType1.Text = "Volt"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 172)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "AO CH4:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 124)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 16)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "AO CH3:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 76)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 16)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "AO CH2:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 28)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "AO CH1:"
        '
        'tspTool
        '
        Me.tspTool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbWrite, Me.tsbRead, Me.tsbReboot, Me.tsbCon})
        Me.tspTool.Location = New System.Drawing.Point(0, 24)
        Me.tspTool.Name = "tspTool"
        Me.tspTool.Size = New System.Drawing.Size(392, 25)
        Me.tspTool.TabIndex = 11
        Me.tspTool.Text = "ToolStrip1"
        '
        'tsbWrite
        '
        Me.tsbWrite.Enabled = False
        Me.tsbWrite.Image = CType(resources.GetObject("tsbWrite.Image"), System.Drawing.Image)
        Me.tsbWrite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbWrite.Name = "tsbWrite"
        Me.tsbWrite.Size = New System.Drawing.Size(53, 22)
        Me.tsbWrite.Text = "Write"
        '
        'tsbRead
        '
        Me.tsbRead.Enabled = False
        Me.tsbRead.Image = My.Resources.Resources.down_32x32
        Me.tsbRead.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRead.Name = "tsbRead"
        Me.tsbRead.Size = New System.Drawing.Size(52, 22)
        Me.tsbRead.Text = "Read"
        '
        'tsbReboot
        '
        Me.tsbReboot.Enabled = False
        Me.tsbReboot.Image = My.Resources.Resources.gifReboot
        Me.tsbReboot.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReboot.Name = "tsbReboot"
        Me.tsbReboot.Size = New System.Drawing.Size(62, 22)
        Me.tsbReboot.Text = "Reboot"
        Me.tsbReboot.ToolTipText = "Reboot"
        '
        'tsbCon
        '
        Me.tsbCon.Image = My.Resources.Resources.PngDiscon
        Me.tsbCon.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCon.Name = "tsbCon"
        Me.tsbCon.Size = New System.Drawing.Size(67, 22)
        Me.tsbCon.Text = "Connect"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel3})
        Me.ToolStripStatusLabel2.Location = New System.Drawing.Point(0, 274)
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(392, 27)
        Me.ToolStripStatusLabel2.SizingGrip = False
        Me.ToolStripStatusLabel2.TabIndex = 68
        Me.ToolStripStatusLabel2.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.AutoSize = False
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripStatusLabel3.Text = "TSSL3"
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'msp1
        '
        Me.msp1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFile, Me.tsmiModule, Me.tsmiTool, Me.tsmiHelp})
        Me.msp1.Location = New System.Drawing.Point(0, 0)
        Me.msp1.Name = "msp1"
        Me.msp1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.msp1.Size = New System.Drawing.Size(392, 24)
        Me.msp1.TabIndex = 67
        Me.msp1.Text = "MenuStrip1"
        '
        'tsmiFile
        '
        Me.tsmiFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiExit})
        Me.tsmiFile.Name = "tsmiFile"
        Me.tsmiFile.Size = New System.Drawing.Size(35, 20)
        Me.tsmiFile.Text = "&File"
        '
        'tsmiExit
        '
        Me.tsmiExit.Image = My.Resources.Resources.close_32x32
        Me.tsmiExit.Name = "tsmiExit"
        Me.tsmiExit.Size = New System.Drawing.Size(92, 22)
        Me.tsmiExit.Text = "E&xit"
        '
        'tsmiModule
        '
        Me.tsmiModule.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiRead, Me.tsmiWrite, Me.tsmiReboot})
        Me.tsmiModule.Name = "tsmiModule"
        Me.tsmiModule.Size = New System.Drawing.Size(53, 20)
        Me.tsmiModule.Text = "&Module"
        '
        'tsmiRead
        '
        Me.tsmiRead.Enabled = False
        Me.tsmiRead.Image = My.Resources.Resources.down_32x32
        Me.tsmiRead.Name = "tsmiRead"
        Me.tsmiRead.Size = New System.Drawing.Size(137, 22)
        Me.tsmiRead.Text = "&Read Module"
        '
        'tsmiWrite
        '
        Me.tsmiWrite.Enabled = False
        Me.tsmiWrite.Image = CType(resources.GetObject("tsmiWrite.Image"), System.Drawing.Image)
        Me.tsmiWrite.Name = "tsmiWrite"
        Me.tsmiWrite.Size = New System.Drawing.Size(137, 22)
        Me.tsmiWrite.Text = "&Write Module"
        '
        'tsmiReboot
        '
        Me.tsmiReboot.Enabled = False
        Me.tsmiReboot.Image = My.Resources.Resources.gifReboot
        Me.tsmiReboot.Name = "tsmiReboot"
        Me.tsmiReboot.Size = New System.Drawing.Size(137, 22)
        Me.tsmiReboot.Text = "&Reboot"
        '
        'tsmiTool
        '
        Me.tsmiTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAOScaling, Me.tsmiAOTest, Me.tsmiAOMonitoring})
        Me.tsmiTool.Name = "tsmiTool"
        Me.tsmiTool.Size = New System.Drawing.Size(39, 20)
        Me.tsmiTool.Text = "&Tool"
        '
        'tsmiAOScaling
        '
        Me.tsmiAOScaling.Enabled = False
        Me.tsmiAOScaling.Image = My.Resources.Resources.scale
        Me.tsmiAOScaling.Name = "tsmiAOScaling"
        Me.tsmiAOScaling.Size = New System.Drawing.Size(152, 22)
        Me.tsmiAOScaling.Text = "&AO Scaling"
        '
        'tsmiAOTest
        '
        Me.tsmiAOTest.Enabled = False
        Me.tsmiAOTest.Image = My.Resources.Resources.Multimeter
        Me.tsmiAOTest.Name = "tsmiAOTest"
        Me.tsmiAOTest.Size = New System.Drawing.Size(152, 22)
        Me.tsmiAOTest.Text = "&AO Testing"
        '
        'tsmiAOMonitoring
        '
        Me.tsmiAOMonitoring.Enabled = False
        Me.tsmiAOMonitoring.Image = My.Resources.Resources.monitor
        Me.tsmiAOMonitoring.Name = "tsmiAOMonitoring"
        Me.tsmiAOMonitoring.Size = New System.Drawing.Size(152, 22)
        Me.tsmiAOMonitoring.Text = "&AO Monitoring"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiViewHelp, Me.ToolStripSeparator1, Me.tsmiAbout})
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.ShortcutKeyDisplayString = ""
        Me.tsmiHelp.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.tsmiHelp.Size = New System.Drawing.Size(40, 20)
        Me.tsmiHelp.Text = "&Help"
        '
        'tsmiViewHelp
        '
        Me.tsmiViewHelp.Image = My.Resources.Resources.Help
        Me.tsmiViewHelp.Name = "tsmiViewHelp"
        Me.tsmiViewHelp.Size = New System.Drawing.Size(120, 22)
        Me.tsmiViewHelp.Text = "&View Help"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(117, 6)
        '
        'tsmiAbout
        '
        Me.tsmiAbout.Name = "tsmiAbout"
        Me.tsmiAbout.Size = New System.Drawing.Size(120, 22)
        Me.tsmiAbout.Text = "About"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 301)
        Me.Controls.Add(Me.PnlBase)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AO200"
        Me.PnlBase.ResumeLayout(False)
        Me.PnlBase.PerformLayout()
        Me.commuGrp.ResumeLayout(False)
        Me.commuGrp.PerformLayout()
        Me.aoGrp.ResumeLayout(False)
        Me.aoGrp.PerformLayout()
        Me.tspTool.ResumeLayout(False)
        Me.tspTool.PerformLayout()
        Me.ToolStripStatusLabel2.ResumeLayout(False)
        Me.ToolStripStatusLabel2.PerformLayout()
        Me.msp1.ResumeLayout(False)
        Me.msp1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrClr As System.Windows.Forms.Timer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents PnlBase As System.Windows.Forms.Panel
    Friend WithEvents tspTool As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbWrite As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRead As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents msp1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiModule As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWrite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiViewHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbCon As System.Windows.Forms.ToolStripButton
    Friend WithEvents aoGrp As System.Windows.Forms.GroupBox
    Friend WithEvents cmbType4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbType3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbType2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbType1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents commuGrp As System.Windows.Forms.GroupBox
    Friend WithEvents CmbProtocol As System.Windows.Forms.ComboBox
    Friend WithEvents CmbStopBit As System.Windows.Forms.ComboBox
    Friend WithEvents CmbDataBit As System.Windows.Forms.ComboBox
    Friend WithEvents CmbBaudrate As System.Windows.Forms.ComboBox
    Friend WithEvents TxtStation As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbParity As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tsmiReboot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbReboot As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmiTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAOTest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAOScaling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAOMonitoring As System.Windows.Forms.ToolStripMenuItem

End Class
