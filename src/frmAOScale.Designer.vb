<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAOScale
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCH1 = New System.Windows.Forms.Label()
        Me.lblCH2 = New System.Windows.Forms.Label()
        Me.lblCH3 = New System.Windows.Forms.Label()
        Me.lblCH4 = New System.Windows.Forms.Label()
        Me.lblLow = New System.Windows.Forms.Label()
        Me.nudLow1 = New System.Windows.Forms.NumericUpDown()
        Me.nudLow2 = New System.Windows.Forms.NumericUpDown()
        Me.nudLow3 = New System.Windows.Forms.NumericUpDown()
        Me.nudLow4 = New System.Windows.Forms.NumericUpDown()
        Me.lblHigh = New System.Windows.Forms.Label()
        Me.nudHigh1 = New System.Windows.Forms.NumericUpDown()
        Me.nudHigh2 = New System.Windows.Forms.NumericUpDown()
        Me.nudHigh3 = New System.Windows.Forms.NumericUpDown()
        Me.nudHigh4 = New System.Windows.Forms.NumericUpDown()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.btnWrite = New System.Windows.Forms.Button()
        CType(Me.nudLow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLow2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLow3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLow4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHigh1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHigh2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHigh3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHigh4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCH1
        '
        Me.lblCH1.AutoSize = True
        Me.lblCH1.Location = New System.Drawing.Point(12, 40)
        Me.lblCH1.Name = "lblCH1"
        Me.lblCH1.TabIndex = 0
        Me.lblCH1.Text = "AO CH1:"
        '
        'lblCH2
        '
        Me.lblCH2.AutoSize = True
        Me.lblCH2.Location = New System.Drawing.Point(12, 70)
        Me.lblCH2.Name = "lblCH2"
        Me.lblCH2.TabIndex = 1
        Me.lblCH2.Text = "AO CH2:"
        '
        'lblCH3
        '
        Me.lblCH3.AutoSize = True
        Me.lblCH3.Location = New System.Drawing.Point(12, 100)
        Me.lblCH3.Name = "lblCH3"
        Me.lblCH3.TabIndex = 2
        Me.lblCH3.Text = "AO CH3:"
        '
        'lblCH4
        '
        Me.lblCH4.AutoSize = True
        Me.lblCH4.Location = New System.Drawing.Point(12, 130)
        Me.lblCH4.Name = "lblCH4"
        Me.lblCH4.TabIndex = 3
        Me.lblCH4.Text = "AO CH4:"
        '
        'lblLow
        '
        Me.lblLow.AutoSize = True
        Me.lblLow.Location = New System.Drawing.Point(80, 12)
        Me.lblLow.Name = "lblLow"
        Me.lblLow.TabIndex = 4
        Me.lblLow.Text = "Low"
        '
        'nudLow1
        '
        Me.nudLow1.DecimalPlaces = 3
        Me.nudLow1.Location = New System.Drawing.Point(80, 38)
        Me.nudLow1.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudLow1.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudLow1.Name = "nudLow1"
        Me.nudLow1.Size = New System.Drawing.Size(100, 22)
        Me.nudLow1.TabIndex = 5
        '
        'nudLow2
        '
        Me.nudLow2.DecimalPlaces = 3
        Me.nudLow2.Location = New System.Drawing.Point(80, 68)
        Me.nudLow2.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudLow2.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudLow2.Name = "nudLow2"
        Me.nudLow2.Size = New System.Drawing.Size(100, 22)
        Me.nudLow2.TabIndex = 6
        '
        'nudLow3
        '
        Me.nudLow3.DecimalPlaces = 3
        Me.nudLow3.Location = New System.Drawing.Point(80, 98)
        Me.nudLow3.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudLow3.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudLow3.Name = "nudLow3"
        Me.nudLow3.Size = New System.Drawing.Size(100, 22)
        Me.nudLow3.TabIndex = 7
        '
        'nudLow4
        '
        Me.nudLow4.DecimalPlaces = 3
        Me.nudLow4.Location = New System.Drawing.Point(80, 128)
        Me.nudLow4.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudLow4.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudLow4.Name = "nudLow4"
        Me.nudLow4.Size = New System.Drawing.Size(100, 22)
        Me.nudLow4.TabIndex = 8
        '
        'lblHigh
        '
        Me.lblHigh.AutoSize = True
        Me.lblHigh.Location = New System.Drawing.Point(190, 12)
        Me.lblHigh.Name = "lblHigh"
        Me.lblHigh.TabIndex = 9
        Me.lblHigh.Text = "High"
        '
        'nudHigh1
        '
        Me.nudHigh1.DecimalPlaces = 3
        Me.nudHigh1.Location = New System.Drawing.Point(190, 38)
        Me.nudHigh1.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudHigh1.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudHigh1.Name = "nudHigh1"
        Me.nudHigh1.Size = New System.Drawing.Size(100, 22)
        Me.nudHigh1.TabIndex = 10
        '
        'nudHigh2
        '
        Me.nudHigh2.DecimalPlaces = 3
        Me.nudHigh2.Location = New System.Drawing.Point(190, 68)
        Me.nudHigh2.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudHigh2.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudHigh2.Name = "nudHigh2"
        Me.nudHigh2.Size = New System.Drawing.Size(100, 22)
        Me.nudHigh2.TabIndex = 11
        '
        'nudHigh3
        '
        Me.nudHigh3.DecimalPlaces = 3
        Me.nudHigh3.Location = New System.Drawing.Point(190, 98)
        Me.nudHigh3.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudHigh3.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudHigh3.Name = "nudHigh3"
        Me.nudHigh3.Size = New System.Drawing.Size(100, 22)
        Me.nudHigh3.TabIndex = 12
        '
        'nudHigh4
        '
        Me.nudHigh4.DecimalPlaces = 3
        Me.nudHigh4.Location = New System.Drawing.Point(190, 128)
        Me.nudHigh4.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudHigh4.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudHigh4.Name = "nudHigh4"
        Me.nudHigh4.Size = New System.Drawing.Size(100, 22)
        Me.nudHigh4.TabIndex = 13
        '
        'btnRead
        '
        Me.btnRead.Location = New System.Drawing.Point(130, 160)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(75, 25)
        Me.btnRead.TabIndex = 14
        Me.btnRead.Text = "Read"
        '
        'btnWrite
        '
        Me.btnWrite.Location = New System.Drawing.Point(215, 160)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(75, 25)
        Me.btnWrite.TabIndex = 15
        Me.btnWrite.Text = "Write"
        '
        'frmAOScale
        '
        Me.ClientSize = New System.Drawing.Size(310, 200)
        Me.Controls.Add(Me.lblCH1)
        Me.Controls.Add(Me.lblCH2)
        Me.Controls.Add(Me.lblCH3)
        Me.Controls.Add(Me.lblCH4)
        Me.Controls.Add(Me.lblLow)
        Me.Controls.Add(Me.nudLow1)
        Me.Controls.Add(Me.nudLow2)
        Me.Controls.Add(Me.nudLow3)
        Me.Controls.Add(Me.nudLow4)
        Me.Controls.Add(Me.lblHigh)
        Me.Controls.Add(Me.nudHigh1)
        Me.Controls.Add(Me.nudHigh2)
        Me.Controls.Add(Me.nudHigh3)
        Me.Controls.Add(Me.nudHigh4)
        Me.Controls.Add(Me.btnRead)
        Me.Controls.Add(Me.btnWrite)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmAOScale"
        Me.Text = "AO Scaling"
        CType(Me.nudLow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLow2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLow3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLow4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHigh1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHigh2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHigh3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHigh4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCH1 As System.Windows.Forms.Label
    Friend WithEvents lblCH2 As System.Windows.Forms.Label
    Friend WithEvents lblCH3 As System.Windows.Forms.Label
    Friend WithEvents lblCH4 As System.Windows.Forms.Label
    Friend WithEvents lblLow As System.Windows.Forms.Label
    Friend WithEvents nudLow1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLow2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLow3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLow4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHigh As System.Windows.Forms.Label
    Friend WithEvents nudHigh1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudHigh2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudHigh3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudHigh4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents btnWrite As System.Windows.Forms.Button
End Class
