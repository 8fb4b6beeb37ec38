' Holds a configuration dialog that reads, edits and stores the parameters of one interface entry
' through functions in the tgpiolib native library. The entry is found from a rotary switch
' number. Setup must run first: it finds the entry number, fills the fields with stored or default
' values, and copies them into the controls. When OK is pressed, validate_items checks the input,
' get_gui_control_values packs the controls back into the fields, and save_settings rebuilds the
' entry. The caller then reads m_ok and the summary strings.
Imports System.Runtime.InteropServices

Public Class ConfigForm

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

#Region " declarations needed to access the interface parameters "
    ''' <summary>
    ''' These library calls return an Integer status. This class treats 0 from the string and lookup
    ''' calls as failure, and -1 from the _lu and _delay getters as failure.
    ''' </summary>
    Declare Function get_x2622_INTF_number Lib "tgpiolib" (ByVal rotary_switch As Integer, ByRef intf_num As Integer) As Integer

    ''' <summary>
    ''' VBByRefStr passes param_value as a buffer the library can write into, so callers must
    ''' pre-size it before the call.
    ''' </summary>
    Declare Function get_x2622_INTF_param Lib "tgpiolib" (ByVal intf_num As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef param_name As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef param_value As String) As Integer

    Declare Function set_x2622_INTF_param Lib "tgpiolib" (ByVal intf_num As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef param_name As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef param_value As String) As Integer

    Declare Function get_x2622_INTF_new Lib "tgpiolib" (ByRef intf_num As Integer) As Integer
    Declare Function remove_x2622_INTF Lib "tgpiolib" (ByVal intf_num As Integer) As Integer
    Declare Function create_x2622_INTF Lib "tgpiolib" (ByVal intf_num As Integer) As Integer

    Declare Function is_valid_sicl_name Lib "tgpiolib" (ByVal intf_num As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef name As String) As Integer

    Declare Function is_valid_sicl_lu Lib "tgpiolib" (ByVal intf_num As Integer, ByVal starting_lu As Integer) As Integer

    Declare Function get_x2622_INTF_param_lu Lib "tgpiolib" (ByVal intf_num As Integer) As Integer

    Declare Function get_x2622_INTF_param_delay Lib "tgpiolib" (ByVal intf_num As Integer) As Integer
#End Region

    Public m_lu As Integer
    Public m_symbolic_name As String
    Private m_interface_name As String
    Public m_polarity As String
    Public m_mode As String
    Public m_read_clock As String
    Public m_delay As Integer
    Public m_pullups As Boolean
    Private m_serial_number As String
    ''' <summary>
    ''' Holds -1 when the rotary switch has no entry yet; save_settings then asks the library for a
    ''' new number.
    ''' </summary>
    Private m_INTF_num As Integer
    ''' <summary>
    ''' Set to True only at the end of a complete save_settings, so a closed form with m_ok False
    ''' means nothing was stored.
    ''' </summary>
    Public m_ok As Boolean = False
    Public m_dataport As String
    Public m_handshake As String

    ''' <summary>
    ''' Appends an increasing counter until the library accepts the name. For example, if "gpio" and
    ''' "gpio1" are rejected, "gpio2" is returned.
    ''' </summary>
    Public Function get_sicl_name(ByVal starting_name As String) As String
        Dim num As Integer = 0
        Dim next_name As String

        next_name = starting_name

        While is_valid_sicl_name(m_INTF_num, next_name) = 0
            num += 1
            next_name = starting_name & num.ToString
        End While

        Return next_name

    End Function

    ''' <summary>
    ''' Searches upward from starting_lu and wraps from 63 back to 0. Starting at 12, it tries 12 to
    ''' 63, then 0 to 11.
    ''' </summary>
    Public Function get_sicl_lu(ByVal starting_lu As Integer) As Integer
        Dim next_lu As Integer

        next_lu = starting_lu

        While is_valid_sicl_lu(m_INTF_num, next_lu) = 0
            next_lu += 1
            If (next_lu > 63) Then
                next_lu = 0
            End If
        End While

        Return next_lu
    End Function


    ''' <summary>
    ''' Both lookups pass m_INTF_num, so Setup sets that field before anything calls this method.
    ''' </summary>
    Sub set_default_values()
        m_symbolic_name = get_sicl_name("gpio")
        m_lu = get_sicl_lu(12)
        ' The polarity, mode and read-clock strings follow the character layout that
        ' set_gui_control_values reads by index.
        m_interface_name = "t62622"
        m_polarity = "0b00010"
        m_mode = "0x00"
        m_read_clock = "0x00"
        m_delay = 400
        m_pullups = True
    End Sub

    ''' <summary>
    ''' Fills the fields from an existing entry. Any single failed read discards the partial result
    ''' and falls back to set_default_values for every field, so the fields never mix stored and
    ''' default values.
    ''' </summary>
    Sub load_values(ByVal intf_num As Integer)
        Dim lcl_delay As Integer
        Dim lcl_lu As Integer

        Dim lcl_str As String
        Dim result As Integer

        ' The space-filled string gives the library a buffer to write the returned value into.
        ' Each string read below is pre-sized the same way.
        m_symbolic_name = "                                  "
        result = get_x2622_INTF_param(intf_num, "Name", m_symbolic_name)

        If result = 0 Then
            set_default_values()
            Exit Sub
        End If

        lcl_lu = get_x2622_INTF_param_lu(intf_num)
        If lcl_lu = -1 Then
            set_default_values()
            Exit Sub
        Else
            m_lu = lcl_lu
        End If

        m_interface_name = "                                     "
        result = get_x2622_INTF_param(intf_num, "Interface", m_interface_name)
        If result = 0 Then
            set_default_values()
            Exit Sub
        End If

        m_polarity = "                                     "
        result = get_x2622_INTF_param(intf_num, "Pol", m_polarity)
        If result = 0 Then
            set_default_values()
            Exit Sub
        End If

        m_mode = "                                 "
        result = get_x2622_INTF_param(intf_num, "Mode", m_mode)
        If result = 0 Then
            set_default_values()
            Exit Sub
        End If

        m_read_clock = "                                     "
        result = get_x2622_INTF_param(intf_num, "RdClk", m_read_clock)
        If result = 0 Then
            set_default_values()
            Exit Sub
        End If

        lcl_delay = get_x2622_INTF_param_delay(intf_num)
        If lcl_delay = -1 Then
            set_default_values()
            Exit Sub
        Else
            m_delay = lcl_delay
        End If

        lcl_str = "                                        "
        result = get_x2622_INTF_param(intf_num, "Pull", lcl_str)
        If result = 0 Then
            set_default_values()
            Exit Sub
        End If
        ' Any stored value whose first character is not "0" counts as pull-ups enabled.
        If lcl_str.Chars(0) = "0" Then
            m_pullups = False
        Else
            m_pullups = True
        End If

    End Sub

    ''' <summary>
    ''' Each string is read by character position, so m_polarity needs at least 7 characters, and
    ''' m_mode and m_read_clock need at least 4. Position 2 of m_polarity maps to CheckBoxDOUT, and
    ''' positions 3 to 6 map to the next four checkboxes. With the default "0b00010", only
    ''' CheckBoxPFLG is checked.
    ''' </summary>
    Sub set_gui_control_values()

        Me.TextBoxInterface.Text = m_symbolic_name
        Me.NumericUpDownLU.Value = m_lu

        If m_polarity.Chars(2) = "1" Then
            Me.CheckBoxDOUT.Checked = True
        Else
            Me.CheckBoxDOUT.Checked = False
        End If

        If m_polarity.Chars(3) = "1" Then
            Me.CheckBoxDIN.Checked = True
        Else
            Me.CheckBoxDIN.Checked = False
        End If

        If m_polarity.Chars(4) = "1" Then
            Me.CheckBoxPSTS.Checked = True
        Else
            Me.CheckBoxPSTS.Checked = False
        End If

        If m_polarity.Chars(5) = "1" Then
            Me.CheckBoxPFLG.Checked = True
        Else
            Me.CheckBoxPFLG.Checked = False
        End If

        If m_polarity.Chars(6) = "1" Then
            Me.CheckBoxPCTL.Checked = True
        Else
            Me.CheckBoxPCTL.Checked = False
        End If

        ' Mode character 2 carries two settings. A "0" or "1" selects the first data port entry,
        ' and a "1" or "3" checks the reset box. So "0x31" gives the second data port, reset
        ' checked and handshake index 1.
        If m_mode.Chars(2) = "0" Or m_mode.Chars(2) = "1" Then
            Me.ComboBoxDataPort.SelectedIndex = 0
        Else
            Me.ComboBoxDataPort.SelectedIndex = 1
        End If

        If m_mode.Chars(3) = "0" Then
            Me.ComboBoxHandshake.SelectedIndex = 0
        ElseIf m_mode.Chars(3) = "1" Then
            Me.ComboBoxHandshake.SelectedIndex = 1
        Else
            Me.ComboBoxHandshake.SelectedIndex = 2
        End If

        If m_mode.Chars(2) = "0" Or m_mode.Chars(2) = "2" Then
            Me.CheckBoxReset.Checked = False
        Else
            Me.CheckBoxReset.Checked = True
        End If

        ' Only character 3 is read, which is enough because get_gui_control_values always writes
        ' the same digit twice.
        If m_read_clock.Chars(3) = "0" Then
            Me.ComboBoxReadClock.SelectedIndex = 0
        ElseIf m_read_clock.Chars(3) = "1" Then
            Me.ComboBoxReadClock.SelectedIndex = 1
        Else
            Me.ComboBoxReadClock.SelectedIndex = 2
        End If

        Me.TextBoxPCTLDelay.Text = m_delay.ToString

        Me.CheckBoxPullUp.Checked = m_pullups

    End Sub

    ''' <summary>
    ''' This is the inverse of set_gui_control_values and builds the same string layouts from the
    ''' controls.
    ''' </summary>
    Sub get_gui_control_values()
        m_symbolic_name = Me.TextBoxInterface.Text
        m_lu = Me.NumericUpDownLU.Value
        m_polarity = "0b"

        If Me.CheckBoxDOUT.Checked = True Then
            m_polarity = m_polarity & "1"
        Else
            m_polarity = m_polarity & "0"
        End If

        If Me.CheckBoxDIN.Checked = True Then
            m_polarity = m_polarity & "1"
        Else
            m_polarity = m_polarity & "0"
        End If

        If Me.CheckBoxPSTS.Checked = True Then
            m_polarity = m_polarity & "1"
        Else
            m_polarity = m_polarity & "0"
        End If

        If Me.CheckBoxPFLG.Checked = True Then
            m_polarity = m_polarity & "1"
        Else
            m_polarity = m_polarity & "0"
        End If

        If Me.CheckBoxPCTL.Checked = True Then
            m_polarity = m_polarity & "1"
        Else
            m_polarity = m_polarity & "0"
        End If

        m_mode = "0x"
        If Me.ComboBoxDataPort.SelectedIndex = 0 Then
            If Me.CheckBoxReset.Checked = True Then
                m_mode = m_mode & "1"
            Else
                m_mode = m_mode & "0"
            End If
        Else
            If Me.CheckBoxReset.Checked = True Then
                m_mode = m_mode & "3"
            Else
                m_mode = m_mode & "2"
            End If
        End If

        If Me.ComboBoxHandshake.SelectedIndex = 0 Then
            m_mode = m_mode & "0"
        ElseIf Me.ComboBoxHandshake.SelectedIndex = 1 Then
            m_mode = m_mode & "1"
        Else
            m_mode = m_mode & "2"
        End If

        m_read_clock = "0x"
        If Me.ComboBoxReadClock.SelectedIndex = 0 Then
            m_read_clock = m_read_clock & "00"
        ElseIf Me.ComboBoxReadClock.SelectedIndex = 1 Then
            m_read_clock = m_read_clock & "11"
        Else
            m_read_clock = m_read_clock & "22"
        End If

        ' Int32.Parse throws on non-numeric text. On the OK path, validate_items has already
        ' checked this text.
        m_delay = Int32.Parse(Me.TextBoxPCTLDelay.Text)

        m_pullups = Me.CheckBoxPullUp.Checked
    End Sub

    ''' <summary>
    ''' The rotary switch number is kept as text and later stored as the "SerialNumber" parameter.
    ''' </summary>
    Sub Setup(ByVal rotary_switch As Integer)
        Dim result As Integer
        Dim lcl_INTF_num As Integer

        m_serial_number = rotary_switch.ToString
        ' The lookup writes into a local variable, so m_INTF_num stays -1 when no entry is found.
        ' The defaults and the later save then treat the form as a new entry.
        lcl_INTF_num = -1
        m_INTF_num = lcl_INTF_num
        result = get_x2622_INTF_number(rotary_switch, lcl_INTF_num)

        If result = 0 Then
            set_default_values()
        Else
            m_INTF_num = lcl_INTF_num
            load_values(lcl_INTF_num)
        End If

        set_gui_control_values()

    End Sub

    ''' <summary>
    ''' Returns 1 when every check passes. Otherwise it shows the first problem found and returns 0,
    ''' which keeps the form open.
    ''' </summary>
    Function validate_items() As Integer
        Dim result As Integer
        Dim temp_delay As Integer
        Dim index As Integer

        If Me.TextBoxInterface.Text.Length = 0 Then
            MessageBox.Show("Error: The SICL Interface Name can not be an empty string.", "ERROR", MessageBoxButtons.OK)
            Return 0
        End If

        If Me.TextBoxInterface.Text.Length > 32 Then
            MessageBox.Show("Error: SICL Interface Name can be a maximum of 32 characters.", "ERROR", MessageBoxButtons.OK)
            Return 0
        End If

        For index = 0 To Me.TextBoxInterface.Text.Length - 1
            If Char.IsLetterOrDigit(Me.TextBoxInterface.Text.Chars(index)) = False Then
                MessageBox.Show("Error: SICL Interface Name can only contain letters and numbers.", "ERROR", MessageBoxButtons.OK)
                Return 0
            End If
        Next

        ' The check passes m_INTF_num along with the name, so the library is told which entry is
        ' being edited.
        result = is_valid_sicl_name(m_INTF_num, Me.TextBoxInterface.Text)
        If result = 0 Then
            MessageBox.Show("Error: The SICL Interface Name is already being used.  Please select another name.", "ERROR", MessageBoxButtons.OK)
            Return 0
        End If


        ' OrElse skips the range test when parsing fails. Both limits are inclusive, so 90 and
        ' 61410 are accepted.
        If Not Int32.TryParse(Me.TextBoxPCTLDelay.Text, temp_delay) OrElse (temp_delay < 90 Or temp_delay > 61410) Then
            MessageBox.Show("Error: The PCTL Delay needs to be between 90 and 61410 ns.", "ERROR", MessageBoxButtons.OK)
            Return 0
        End If

        Return 1
    End Function

    ''' <summary>
    ''' Reads the controls first, so the fields hold what the user entered, not what was loaded.
    ''' </summary>
    Sub save_settings()
        Dim result As Integer
        Dim str_value As String

        get_gui_control_values()

        ' A rotary switch with no interface entry gets a new interface number from the library;
        ' m_ok stays False unless every parameter is written.
        m_ok = False
        If m_INTF_num = -1 Then
            get_x2622_INTF_new(m_INTF_num)
        End If
        ' The entry is removed and created again, so every parameter is written from scratch. If
        ' any write fails, the entry is removed and the method returns. After a failure the entry
        ' is gone, including whatever it held before this save.
        If m_INTF_num <> -1 Then
            remove_x2622_INTF(m_INTF_num)

            create_x2622_INTF(m_INTF_num)

            result = set_x2622_INTF_param(m_INTF_num, "LU", m_lu.ToString)
            If result = 0 Then
                remove_x2622_INTF(m_INTF_num)
                Exit Sub
            End If

            result = set_x2622_INTF_param(m_INTF_num, "Name", m_symbolic_name)
            If result = 0 Then
                remove_x2622_INTF(m_INTF_num)
                Exit Sub
            End If

            result = set_x2622_INTF_param(m_INTF_num, "Interface", m_interface_name)
            If result = 0 Then
                remove_x2622_INTF(m_INTF_num)
                Exit Sub
            End If

            ' This always writes "1"; no field or control supplies this value.
            result = set_x2622_INTF_param(m_INTF_num, "Location", "1")
            If result = 0 Then
                remove_x2622_INTF(m_INTF_num)
                Exit Sub
            End If

            result = set_x2622_INTF_param(m_INTF_num, "Pol", m_polarity)
            If result = 0 Then
                remove_x2622_INTF(m_INTF_num)
                Exit Sub
            End If

            result = set_x2622_INTF_param(m_INTF_num, "Mode", m_mode)
            If result = 0 Then
                remove_x2622_INTF(m_INTF_num)
                Exit Sub
            End If

            result = set_x2622_INTF_param(m_INTF_num, "RdClk", m_read_clock)
            If result = 0 Then
                remove_x2622_INTF(m_INTF_num)
                Exit Sub
            End If

            result = set_x2622_INTF_param(m_INTF_num, "Delay", m_delay.ToString)
            If result = 0 Then
                remove_x2622_INTF(m_INTF_num)
                Exit Sub
            End If

            ' This uses the same encoding that load_values reads back: "0" for off, "1" for on.
            If m_pullups = True Then
                str_value = "1"
            Else
                str_value = "0"
            End If
            result = set_x2622_INTF_param(m_INTF_num, "Pull", str_value)
            If result = 0 Then
                remove_x2622_INTF(m_INTF_num)
                Exit Sub
            End If

            result = set_x2622_INTF_param(m_INTF_num, "SerialNumber", m_serial_number)
            If result = 0 Then
                remove_x2622_INTF(m_INTF_num)
                Exit Sub
            End If
            m_ok = True

        End If


    End Sub

    ''' <summary>
    ''' m_ok, m_dataport and m_handshake are set only when validation passes, and m_ok is True
    ''' only when the settings are stored, so the caller reads the summary strings only after OK.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim result As Integer

        result = validate_items()
        If result = 1 Then
            Select Case Me.ComboBoxDataPort.SelectedIndex
                Case 0
                    m_dataport = "Data Port = Compatibility"
                Case Else
                    m_dataport = "Data Port = Enhanced"
            End Select

            Select Case Me.ComboBoxHandshake.SelectedIndex
                Case 0
                    m_handshake = "Handshake = FULL"
                Case 1
                    m_handshake = "Handshake = PULSE"
                Case Else
                    m_handshake = "Handshake = ASYNC"
            End Select

            save_settings()
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Nothing is written to the library, so a stored entry keeps its previous values.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        m_ok = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the fields and controls change. The stored entry is left alone unless OK is pressed
    ''' afterwards.
    ''' </summary>
    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        set_default_values()
        set_gui_control_values()
    End Sub
End Class
