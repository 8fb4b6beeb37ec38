Partial Class OptionsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ComboBoxGPIOWidth As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxTimeout As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxUpdatePeriod As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxReadEOI As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxTermChar As System.Windows.Forms.ComboBox
    Friend WithEvents label_maxcnt As System.Windows.Forms.Label
    Friend WithEvents ComboBox_maxcnt As System.Windows.Forms.ComboBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBoxGPIOWidth = New System.Windows.Forms.ComboBox
        Me.ComboBoxTimeout = New System.Windows.Forms.ComboBox
        Me.ComboBoxUpdatePeriod = New System.Windows.Forms.ComboBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ComboBoxReadEOI = New System.Windows.Forms.ComboBox
        Me.ComboBoxTermChar = New System.Windows.Forms.ComboBox
        Me.label_maxcnt = New System.Windows.Forms.Label
        Me.ComboBox_maxcnt = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 144)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "IO Timeout:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 176)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Update Period:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 24)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "GPIO Data Width:"
        '
        'ComboBoxGPIOWidth
        '
        Me.ComboBoxGPIOWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxGPIOWidth.Items.AddRange(New Object() {"8 Bits", "16 Bits"})
        Me.ComboBoxGPIOWidth.Location = New System.Drawing.Point(112, 112)
        Me.ComboBoxGPIOWidth.Name = "ComboBoxGPIOWidth"
        Me.ComboBoxGPIOWidth.Size = New System.Drawing.Size(80, 21)
        Me.ComboBoxGPIOWidth.TabIndex = 3
        '
        'ComboBoxTimeout
        '
        Me.ComboBoxTimeout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTimeout.Items.AddRange(New Object() {"None", "0.5 sec", "1 sec", "5 sec", "10 sec", "30 sec", "60 sec"})
        Me.ComboBoxTimeout.Location = New System.Drawing.Point(112, 144)
        Me.ComboBoxTimeout.Name = "ComboBoxTimeout"
        Me.ComboBoxTimeout.Size = New System.Drawing.Size(80, 21)
        Me.ComboBoxTimeout.TabIndex = 4
        '
        'ComboBoxUpdatePeriod
        '
        Me.ComboBoxUpdatePeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxUpdatePeriod.Items.AddRange(New Object() {"None", "0.5 sec", "1 sec", "3 sec", "5 sec"})
        Me.ComboBoxUpdatePeriod.Location = New System.Drawing.Point(112, 176)
        Me.ComboBoxUpdatePeriod.Name = "ComboBoxUpdatePeriod"
        Me.ComboBoxUpdatePeriod.Size = New System.Drawing.Size(80, 21)
        Me.ComboBoxUpdatePeriod.TabIndex = 5
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(200, 16)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(72, 24)
        Me.ButtonOK.TabIndex = 6
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(200, 56)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(72, 24)
        Me.ButtonCancel.TabIndex = 7
        Me.ButtonCancel.Text = "Cancel"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Rd End Indictor:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 23)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Read Term Char:"
        '
        'ComboBoxReadEOI
        '
        Me.ComboBoxReadEOI.Items.AddRange(New Object() {"NONE", "CR", "LF", "a hex num"})
        Me.ComboBoxReadEOI.Location = New System.Drawing.Point(112, 80)
        Me.ComboBoxReadEOI.Name = "ComboBoxReadEOI"
        Me.ComboBoxReadEOI.Size = New System.Drawing.Size(80, 21)
        Me.ComboBoxReadEOI.TabIndex = 11
        '
        'ComboBoxTermChar
        '
        Me.ComboBoxTermChar.Items.AddRange(New Object() {"NONE"})
        Me.ComboBoxTermChar.Location = New System.Drawing.Point(112, 48)
        Me.ComboBoxTermChar.Name = "ComboBoxTermChar"
        Me.ComboBoxTermChar.Size = New System.Drawing.Size(80, 21)
        Me.ComboBoxTermChar.TabIndex = 12
        '
        'label_maxcnt
        '
        Me.label_maxcnt.Location = New System.Drawing.Point(8, 16)
        Me.label_maxcnt.Name = "label_maxcnt"
        Me.label_maxcnt.Size = New System.Drawing.Size(100, 23)
        Me.label_maxcnt.TabIndex = 13
        Me.label_maxcnt.Text = "Read Max Count:"
        '
        'ComboBox_maxcnt
        '
        Me.ComboBox_maxcnt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.ComboBox_maxcnt.Location = New System.Drawing.Point(112, 16)
        Me.ComboBox_maxcnt.Name = "ComboBox_maxcnt"
        Me.ComboBox_maxcnt.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox_maxcnt.TabIndex = 14
        '
        'OptionsForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(288, 246)
        Me.ControlBox = False
        Me.Controls.Add(Me.ComboBox_maxcnt)
        Me.Controls.Add(Me.label_maxcnt)
        Me.Controls.Add(Me.ComboBoxTermChar)
        Me.Controls.Add(Me.ComboBoxReadEOI)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ComboBoxUpdatePeriod)
        Me.Controls.Add(Me.ComboBoxTimeout)
        Me.Controls.Add(Me.ComboBoxGPIOWidth)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptionsForm"
        Me.Text = "SYDETIA GPIO Options"
        Me.ResumeLayout(False)

    End Sub

End Class
