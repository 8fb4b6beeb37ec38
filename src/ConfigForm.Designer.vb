Partial Class ConfigForm
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownLU As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxDOUT As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDIN As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPSTS As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPFLG As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPCTL As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPullUp As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBoxInterface As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxDataPort As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxHandshake As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxReadClock As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxReset As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxPCTLDelay As System.Windows.Forms.TextBox
    Friend WithEvents ButtonReset As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxInterface = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.NumericUpDownLU = New System.Windows.Forms.NumericUpDown
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBoxPCTL = New System.Windows.Forms.CheckBox
        Me.CheckBoxPFLG = New System.Windows.Forms.CheckBox
        Me.CheckBoxPSTS = New System.Windows.Forms.CheckBox
        Me.CheckBoxDIN = New System.Windows.Forms.CheckBox
        Me.CheckBoxDOUT = New System.Windows.Forms.CheckBox
        Me.CheckBoxPullUp = New System.Windows.Forms.CheckBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBoxDataPort = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ComboBoxHandshake = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ComboBoxReadClock = New System.Windows.Forms.ComboBox
        Me.CheckBoxReset = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBoxPCTLDelay = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ButtonReset = New System.Windows.Forms.Button
        CType(Me.NumericUpDownLU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Interface Name:"
        '
        'TextBoxInterface
        '
        Me.TextBoxInterface.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxInterface.Name = "TextBoxInterface"
        Me.TextBoxInterface.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxInterface.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 23)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Logical Unit:"
        '
        'NumericUpDownLU
        '
        Me.NumericUpDownLU.Location = New System.Drawing.Point(120, 56)
        Me.NumericUpDownLU.Name = "NumericUpDownLU"
        Me.NumericUpDownLU.Size = New System.Drawing.Size(56, 20)
        Me.NumericUpDownLU.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBoxPCTL)
        Me.GroupBox1.Controls.Add(Me.CheckBoxPFLG)
        Me.GroupBox1.Controls.Add(Me.CheckBoxPSTS)
        Me.GroupBox1.Controls.Add(Me.CheckBoxDIN)
        Me.GroupBox1.Controls.Add(Me.CheckBoxDOUT)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 96)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(160, 152)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Electrical to Logical Polarity"
        '
        'CheckBoxPCTL
        '
        Me.CheckBoxPCTL.Location = New System.Drawing.Point(16, 120)
        Me.CheckBoxPCTL.Name = "CheckBoxPCTL"
        Me.CheckBoxPCTL.Size = New System.Drawing.Size(104, 24)
        Me.CheckBoxPCTL.TabIndex = 4
        Me.CheckBoxPCTL.Text = "PCTL: HI = Set"
        '
        'CheckBoxPFLG
        '
        Me.CheckBoxPFLG.Location = New System.Drawing.Point(16, 96)
        Me.CheckBoxPFLG.Name = "CheckBoxPFLG"
        Me.CheckBoxPFLG.Size = New System.Drawing.Size(128, 24)
        Me.CheckBoxPFLG.TabIndex = 3
        Me.CheckBoxPFLG.Text = "PFLG: HI = Ready"
        '
        'CheckBoxPSTS
        '
        Me.CheckBoxPSTS.Location = New System.Drawing.Point(16, 72)
        Me.CheckBoxPSTS.Name = "CheckBoxPSTS"
        Me.CheckBoxPSTS.Size = New System.Drawing.Size(120, 24)
        Me.CheckBoxPSTS.TabIndex = 2
        Me.CheckBoxPSTS.Text = "PSTS: HI = Not OK"
        '
        'CheckBoxDIN
        '
        Me.CheckBoxDIN.Location = New System.Drawing.Point(16, 48)
        Me.CheckBoxDIN.Name = "CheckBoxDIN"
        Me.CheckBoxDIN.Size = New System.Drawing.Size(104, 24)
        Me.CheckBoxDIN.TabIndex = 1
        Me.CheckBoxDIN.Text = "DIN: HI = 1"
        '
        'CheckBoxDOUT
        '
        Me.CheckBoxDOUT.Location = New System.Drawing.Point(16, 24)
        Me.CheckBoxDOUT.Name = "CheckBoxDOUT"
        Me.CheckBoxDOUT.Size = New System.Drawing.Size(104, 24)
        Me.CheckBoxDOUT.TabIndex = 0
        Me.CheckBoxDOUT.Text = "DOUT: HI = 1"
        '
        'CheckBoxPullUp
        '
        Me.CheckBoxPullUp.Location = New System.Drawing.Point(32, 264)
        Me.CheckBoxPullUp.Name = "CheckBoxPullUp"
        Me.CheckBoxPullUp.Size = New System.Drawing.Size(368, 24)
        Me.CheckBoxPullUp.TabIndex = 5
        Me.CheckBoxPullUp.Text = "PCTL, DOUT, CTL0, CTL1, I/O, and PRESET Pull-up Resistors ON"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(408, 24)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 6
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(408, 64)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 7
        Me.ButtonCancel.Text = "Cancel"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(200, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 23)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Data Port:"
        '
        'ComboBoxDataPort
        '
        Me.ComboBoxDataPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDataPort.Items.AddRange(New Object() {"Compatibility", "Enhanced"})
        Me.ComboBoxDataPort.Location = New System.Drawing.Point(280, 24)
        Me.ComboBoxDataPort.MaxDropDownItems = 2
        Me.ComboBoxDataPort.Name = "ComboBoxDataPort"
        Me.ComboBoxDataPort.Size = New System.Drawing.Size(96, 21)
        Me.ComboBoxDataPort.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(200, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 23)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Handshake:"
        '
        'ComboBoxHandshake
        '
        Me.ComboBoxHandshake.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHandshake.Items.AddRange(New Object() {"FULL", "PULSE", "ASYNC"})
        Me.ComboBoxHandshake.Location = New System.Drawing.Point(280, 56)
        Me.ComboBoxHandshake.MaxDropDownItems = 3
        Me.ComboBoxHandshake.Name = "ComboBoxHandshake"
        Me.ComboBoxHandshake.Size = New System.Drawing.Size(96, 21)
        Me.ComboBoxHandshake.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(200, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 23)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Read Clock:"
        '
        'ComboBoxReadClock
        '
        Me.ComboBoxReadClock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxReadClock.Items.AddRange(New Object() {"READ", "BUSY", "READY"})
        Me.ComboBoxReadClock.Location = New System.Drawing.Point(280, 88)
        Me.ComboBoxReadClock.Name = "ComboBoxReadClock"
        Me.ComboBoxReadClock.Size = New System.Drawing.Size(96, 21)
        Me.ComboBoxReadClock.TabIndex = 13
        '
        'CheckBoxReset
        '
        Me.CheckBoxReset.Location = New System.Drawing.Point(200, 136)
        Me.CheckBoxReset.Name = "CheckBoxReset"
        Me.CheckBoxReset.Size = New System.Drawing.Size(144, 24)
        Me.CheckBoxReset.TabIndex = 14
        Me.CheckBoxReset.Text = "Clear DOUT at Reset"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(200, 200)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 23)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "PCTL Delay:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(200, 224)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(184, 23)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Must be between 90 and 61410 ns"
        '
        'TextBoxPCTLDelay
        '
        Me.TextBoxPCTLDelay.Location = New System.Drawing.Point(280, 200)
        Me.TextBoxPCTLDelay.Name = "TextBoxPCTLDelay"
        Me.TextBoxPCTLDelay.Size = New System.Drawing.Size(88, 20)
        Me.TextBoxPCTLDelay.TabIndex = 17
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(368, 200)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 23)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "ns"
        '
        'ButtonReset
        '
        Me.ButtonReset.Location = New System.Drawing.Point(408, 112)
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.Size = New System.Drawing.Size(72, 24)
        Me.ButtonReset.TabIndex = 19
        Me.ButtonReset.Text = "Reset"
        '
        'ConfigForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 302)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonReset)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBoxPCTLDelay)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CheckBoxReset)
        Me.Controls.Add(Me.ComboBoxReadClock)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ComboBoxHandshake)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBoxDataPort)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.CheckBoxPullUp)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.NumericUpDownLU)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxInterface)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfigForm"
        Me.Text = "SYDETIA 9x622 Configuration"
        CType(Me.NumericUpDownLU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
