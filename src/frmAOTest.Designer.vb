<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAOTest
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
        Me.lblValue = New System.Windows.Forms.Label()
        Me.nudValue1 = New System.Windows.Forms.NumericUpDown()
        Me.nudValue2 = New System.Windows.Forms.NumericUpDown()
        Me.nudValue3 = New System.Windows.Forms.NumericUpDown()
        Me.nudValue4 = New System.Windows.Forms.NumericUpDown()
        Me.btnOutput = New System.Windows.Forms.Button()
        CType(Me.nudValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudValue3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudValue4, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Location = New System.Drawing.Point(80, 12)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.TabIndex = 4
        Me.lblValue.Text = "Value"
        '
        'nudValue1
        '
        Me.nudValue1.DecimalPlaces = 3
        Me.nudValue1.Location = New System.Drawing.Point(80, 38)
        Me.nudValue1.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudValue1.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudValue1.Name = "nudValue1"
        Me.nudValue1.Size = New System.Drawing.Size(100, 22)
        Me.nudValue1.TabIndex = 5
        '
        'nudValue2
        '
        Me.nudValue2.DecimalPlaces = 3
        Me.nudValue2.Location = New System.Drawing.Point(80, 68)
        Me.nudValue2.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudValue2.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudValue2.Name = "nudValue2"
        Me.nudValue2.Size = New System.Drawing.Size(100, 22)
        Me.nudValue2.TabIndex = 6
        '
        'nudValue3
        '
        Me.nudValue3.DecimalPlaces = 3
        Me.nudValue3.Location = New System.Drawing.Point(80, 98)
        Me.nudValue3.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudValue3.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudValue3.Name = "nudValue3"
        Me.nudValue3.Size = New System.Drawing.Size(100, 22)
        Me.nudValue3.TabIndex = 7
        '
        'nudValue4
        '
        Me.nudValue4.DecimalPlaces = 3
        Me.nudValue4.Location = New System.Drawing.Point(80, 128)
        Me.nudValue4.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudValue4.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudValue4.Name = "nudValue4"
        Me.nudValue4.Size = New System.Drawing.Size(100, 22)
        Me.nudValue4.TabIndex = 8
        '
        'btnOutput
        '
        Me.btnOutput.Location = New System.Drawing.Point(105, 160)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(75, 25)
        Me.btnOutput.TabIndex = 9
        Me.btnOutput.Text = "Output"
        '
        'frmAOTest
        '
        Me.ClientSize = New System.Drawing.Size(200, 200)
        Me.Controls.Add(Me.lblCH1)
        Me.Controls.Add(Me.lblCH2)
        Me.Controls.Add(Me.lblCH3)
        Me.Controls.Add(Me.lblCH4)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.nudValue1)
        Me.Controls.Add(Me.nudValue2)
        Me.Controls.Add(Me.nudValue3)
        Me.Controls.Add(Me.nudValue4)
        Me.Controls.Add(Me.btnOutput)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmAOTest"
        Me.Text = "AO Testing"
        CType(Me.nudValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudValue3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudValue4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCH1 As System.Windows.Forms.Label
    Friend WithEvents lblCH2 As System.Windows.Forms.Label
    Friend WithEvents lblCH3 As System.Windows.Forms.Label
    Friend WithEvents lblCH4 As System.Windows.Forms.Label
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents nudValue1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudValue2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudValue3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudValue4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOutput As System.Windows.Forms.Button
End Class
