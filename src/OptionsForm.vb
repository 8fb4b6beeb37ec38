''' <summary>
''' Dialog for editing read and GPIO transfer settings: maximum count, termination character,
''' end-of-transfer word, data width, timeout and update period. Setup copies the caller's current
''' values into the combo boxes before the form is shown. ButtonOK_Click validates the entries and
''' writes them to the public m_ fields, then closes the form only when all three checks pass. The
''' caller reads the fields after m_ok is set. Timeout and update-period values map to list indices
''' in both directions, so Setup and ButtonOK_Click must keep the same tables.
''' </summary>
Public Class OptionsForm

    Public m_maxcnt As Integer
    Public m_termchar As Integer
    Public m_read_eoi As Integer
    Public m_gpio_width As Integer
    Public m_timeout As Integer
    Public m_update_period As Integer
    ''' <summary>
    ''' Set True only by a successful OK. A failed OK click may already have overwritten
    ''' m_gpio_width, m_maxcnt, m_termchar or m_read_eoi, so check this flag before using those
    ''' fields.
    ''' </summary>
    Public m_ok As Boolean

    ''' <summary>
    ''' 65536 marks "no end word"; it sits just above the 0x1 to 0xFFFF range that OK accepts for a
    ''' real word.
    ''' </summary>
    Const I_GPIO_EOI_NONE As Integer = &H10000

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Sub Setup(ByVal maxcnt As Integer, ByVal termchar As Integer, ByVal read_eoi As Integer, ByVal gpio_width As Integer, ByVal timeout As Integer, ByVal update_period As Integer)
        ComboBox_maxcnt.Text = maxcnt.ToString

        ' -1 means no termination character; any other code is shown as one character, which OK
        ' turns back into a code with Asc.
        If (termchar = -1) Then
            ComboBoxTermChar.Text = "NONE"
        Else
            ComboBoxTermChar.Text = Chr(termchar)
        End If


        If (read_eoi = I_GPIO_EOI_NONE) Then
            ComboBoxReadEOI.Text = "NONE"
        Else
            ' A value of 13 is shown as "0xD"; OK does not match that to "0X0D", so it goes
            ' through the hex path and parses back to 13.
            ComboBoxReadEOI.Text = "0x" & read_eoi.ToString("X")
        End If

        ' Any width other than 8 selects the 16-bit entry.
        If (gpio_width = 8) Then
            ComboBoxGPIOWidth.SelectedIndex = 0
        Else
            ComboBoxGPIOWidth.SelectedIndex = 1
        End If


        ' Index 4 is the fallback, so an unlisted timeout such as 7000 shows as index 4, which OK
        ' turns into 10000.
        Select Case timeout
            Case 0
                ComboBoxTimeout.SelectedIndex = 0
            Case 500
                ComboBoxTimeout.SelectedIndex = 1
            Case 1000
                ComboBoxTimeout.SelectedIndex = 2
            Case 5000
                ComboBoxTimeout.SelectedIndex = 3
            Case 30000
                ComboBoxTimeout.SelectedIndex = 5
            Case 60000
                ComboBoxTimeout.SelectedIndex = 6
            Case Else
                ComboBoxTimeout.SelectedIndex = 4
        End Select

        ' Index 2 is the fallback, which OK maps to 1000.
        Select Case update_period
            Case 0
                ComboBoxUpdatePeriod.SelectedIndex = 0
            Case 500
                ComboBoxUpdatePeriod.SelectedIndex = 1
            Case 3000
                ComboBoxUpdatePeriod.SelectedIndex = 3
            Case 5000
                ComboBoxUpdatePeriod.SelectedIndex = 4
            Case Else
                ComboBoxUpdatePeriod.SelectedIndex = 2
        End Select

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim ok_rt, ok_eoi, ok_maxcnt As Boolean
        Dim s As String

        ok_rt = False
        ok_eoi = False
        ok_maxcnt = False

        If (ComboBoxGPIOWidth.SelectedIndex = 0) Then
            m_gpio_width = 8
        Else
            m_gpio_width = 16
        End If

        ' If parsing fails, m_maxcnt is 0, which the range check rejects.
        Integer.TryParse(ComboBox_maxcnt.Text, m_maxcnt)
        If (m_maxcnt < 1 Or m_maxcnt > 256) Then
            MessageBox.Show("Please enter numeric text for Read MAXCNT between 1 and 256", "ERROR: Invalid maxcnt")
        ElseIf ((m_maxcnt And 1 And (m_gpio_width = 16)) <> 0) Then
            MessageBox.Show("In 16 bit data width mode, the READ MAXCNT must be an even number (1 to 256)", "ERROR: Invalid maxcnt")
        Else
            ok_maxcnt = True
        End If

        If (ComboBoxTermChar.Text = "NONE") Then
            m_termchar = -1
            ok_rt = True
        ElseIf (m_gpio_width = 16) Then
            MessageBox.Show("In 16 bit data width mode, only NONE can be used as a TERM CHAR", "ERROR: Invalid Termchar")
        ElseIf (ComboBoxTermChar.Text.Length <> 1) Then
            MessageBox.Show("Please enter a single character for the READ TermChar or NONE", "ERROR: Invalid Termchar")
        Else
            m_termchar = Asc(ComboBoxTermChar.Text)
            ok_rt = True
        End If

        ' Uppercasing lets "cr", "0x0d" and "&h1f" match the same tests.
        s = ComboBoxReadEOI.Text.ToUpper

        If (s = "NONE") Then
            m_read_eoi = I_GPIO_EOI_NONE
            ok_eoi = True
        ElseIf (s = "CR") Or (s = "0X0D") Then
            m_read_eoi = &HD
            ok_eoi = True
        ElseIf (s = "LF") Or (s = "0X0A") Then
            m_read_eoi = &HA
            ok_eoi = True
        Else
            ' The prefix is stripped because the HexNumber style accepts bare hex digits only.
            If (s.StartsWith("&H") Or s.StartsWith("0X")) Then
                s = s.Substring(2)
            End If


            ' If parsing fails, the value is 0, which the range check below rejects.
            Integer.TryParse(s, Globalization.NumberStyles.HexNumber, Globalization.CultureInfo.CurrentCulture, m_read_eoi)
            If (m_read_eoi < 1 Or m_read_eoi > &HFFFF) Then
                MessageBox.Show("The READ END Indicator termination word must be between 0x1 and 0xffff or NONE or CR or LF", "ERROR: Invalid READ EOI")
            Else
                ok_eoi = True
            End If
        End If

        ' Each failed check has already shown its own message box, and the form stays open for
        ' correction.
        If (ok_rt And ok_eoi And ok_maxcnt) Then
            ' Inverse of the table in Setup; the default branch covers index 4.
            Select Case ComboBoxTimeout.SelectedIndex
                Case 0
                    m_timeout = 0
                Case 1
                    m_timeout = 500
                Case 2
                    m_timeout = 1000
                Case 3
                    m_timeout = 5000
                Case 5
                    m_timeout = 30000
                Case 6
                    m_timeout = 60000
                Case Else
                    m_timeout = 10000
            End Select
            Select Case ComboBoxUpdatePeriod.SelectedIndex
                Case 0
                    m_update_period = 0
                Case 1
                    m_update_period = 500
                Case 3
                    m_update_period = 3000
                Case 4
                    m_update_period = 5000
                Case Else
                    m_update_period = 1000
            End Select
            m_ok = True
            Me.Close()
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Other fields keep whatever the last OK attempt stored in them.
        m_ok = False
        Me.Close()
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub
End Class
