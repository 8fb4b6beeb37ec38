Imports solbevio

Public Class OptionsFormTests
    Private Shared Function NewForm(ByVal gpio_width As Integer) As OptionsForm
        Dim form As New OptionsForm()
        ' Setup takes, in order, maxcnt, termchar, read EOI, GPIO width, timeout and update
        ' period. Here -1 and &H10000 mean NONE for the term char and the end indicator.
        form.Setup(64, -1, &H10000, gpio_width, 10000, 1000)
        Return form
    End Function

    <Fact>
    Public Sub SetupShowsTheValues()
        Dim form As New OptionsForm()
        ' The end indicator 13 is shown in hex as 0xD. Timeout and update period are shown in
        ' seconds, so 30000 appears as 30 sec and 3000 as 3 sec.
        form.Setup(100, Asc("A"), 13, 16, 30000, 3000)
        Dialog.Run(form, Sub()
                             Assert.Equal("100", form.ComboBox_maxcnt.Text)
                             Assert.Equal("A", form.ComboBoxTermChar.Text)
                             Assert.Equal("0xD", form.ComboBoxReadEOI.Text)
                             Assert.Equal("16 Bits", form.ComboBoxGPIOWidth.Text)
                             Assert.Equal("30 sec", form.ComboBoxTimeout.Text)
                             Assert.Equal("3 sec", form.ComboBoxUpdatePeriod.Text)
                         End Sub)
    End Sub

    <Fact>
    Public Sub SetupShowsNoneAndFallsBack()
        Dim form As New OptionsForm()
        ' Neither 1234 nor 777 is in the lists. The timeout falls back to 10 sec and the update
        ' period to 1 sec, while a maxcnt of 1 is shown as it is.
        form.Setup(1, -1, &H10000, 8, 1234, 777)
        Dialog.Run(form, Sub()
                             Assert.Equal("NONE", form.ComboBoxTermChar.Text)
                             Assert.Equal("NONE", form.ComboBoxReadEOI.Text)
                             Assert.Equal("8 Bits", form.ComboBoxGPIOWidth.Text)
                             Assert.Equal("10 sec", form.ComboBoxTimeout.Text)
                             Assert.Equal("1 sec", form.ComboBoxUpdatePeriod.Text)
                         End Sub)
    End Sub

    <Fact>
    Public Sub OkOnGoodInputSetsTheFields()
        Dim form = NewForm(8)
        Dialog.Run(form, Sub()
                             form.ComboBox_maxcnt.Text = "128"
                             form.ComboBoxReadEOI.Text = "0x1F"
                             form.ComboBoxGPIOWidth.SelectedIndex = 1
                             form.ComboBoxTimeout.SelectedIndex = 6
                             form.ComboBoxUpdatePeriod.SelectedIndex = 0
                             ' The input is valid for 16-bit width: 128 is even and the term char
                             ' stays NONE. Timeout index 6 gives 60000, update index 0 gives 0,
                             ' and 0x1F gives 31.
                             form.ButtonOK.PerformClick()
                             Assert.False(form.Visible)
                         End Sub)
        Assert.True(form.m_ok)
        Assert.Equal(128, form.m_maxcnt)
        Assert.Equal(-1, form.m_termchar)
        Assert.Equal(31, form.m_read_eoi)
        Assert.Equal(16, form.m_gpio_width)
        Assert.Equal(60000, form.m_timeout)
        Assert.Equal(0, form.m_update_period)
    End Sub

    <Theory>
    <InlineData("none", &H10000)>
    <InlineData("cr", &HD)>
    <InlineData("LF", &HA)>
    <InlineData("&h1f", &H1F)>
    <InlineData("FFFF", &HFFFF)>
    Public Sub EndIndicatorForms(ByVal text As String, ByVal expected As Integer)
        Dim form = NewForm(8)
        Dialog.Run(form, Sub()
                             ' A single character such as X is allowed as the term char in 8-bit
                             ' width and is stored as its character code.
                             form.ComboBoxTermChar.Text = "X"
                             ' The cases show that names match without regard to case, that the &h
                             ' prefix is accepted, and that bare FFFF is read as hex. FFFF is
                             ' 65535, the top of the range.
                             form.ComboBoxReadEOI.Text = text
                             form.ButtonOK.PerformClick()
                         End Sub)
        Assert.True(form.m_ok)
        Assert.Equal(expected, form.m_read_eoi)
        Assert.Equal(Asc("X"), form.m_termchar)
    End Sub

    <Theory>
    <InlineData(8, "0", "NONE", "NONE", "Please enter numeric text for Read MAXCNT between 1 and 256")>
    <InlineData(16, "3", "NONE", "NONE", "In 16 bit data width mode, the READ MAXCNT must be an even number (1 to 256)")>
    <InlineData(16, "2", "A", "NONE", "In 16 bit data width mode, only NONE can be used as a TERM CHAR")>
    <InlineData(8, "2", "AB", "NONE", "Please enter a single character for the READ TermChar or NONE")>
    <InlineData(8, "2", "NONE", "0x10000", "The READ END Indicator termination word must be between 0x1 and 0xffff or NONE or CR or LF")>
    <InlineData(8, "2", "NONE", "zz", "The READ END Indicator termination word must be between 0x1 and 0xffff or NONE or CR or LF")>
    Public Sub OkOnBadInputKeepsTheDialogOpen(ByVal gpio_width As Integer, ByVal maxcnt As String, ByVal termchar As String, ByVal eoi As String, ByVal message As String)
        ' Each case breaks a single rule: maxcnt 0 is below 1, 3 is odd in 16-bit mode, A is not
        ' NONE in 16-bit mode, AB has two characters, 0x10000 is one past 0xffff, and zz is not a
        ' number.
        Dim form = NewForm(gpio_width)
        Dim messages = Dialog.Run(form, Sub()
                                            form.ComboBox_maxcnt.Text = maxcnt
                                            form.ComboBoxTermChar.Text = termchar
                                            form.ComboBoxReadEOI.Text = eoi
                                            form.ButtonOK.PerformClick()
                                            Assert.True(form.Visible)
                                        End Sub)
        Assert.Equal({message}, messages)
        Assert.False(form.m_ok)
    End Sub

    <Fact>
    Public Sub CancelClosesWithoutOk()
        Dim form = NewForm(8)
        ' m_ok is set to True beforehand so that the final check proves Cancel clears it, rather
        ' than just leaving it at its starting value.
        form.m_ok = True
        Dialog.Run(form, Sub()
                             form.ButtonCancel.PerformClick()
                             Assert.False(form.Visible)
                         End Sub)
        Assert.False(form.m_ok)
    End Sub
End Class
