Imports solbevio

''' <summary>
''' Does a caller's part: the settings of the card whose rotary switch is given on the command
''' line, then the GPIO I/O options, then a window of indicators; it prints what the dialogs return.
''' </summary>
Module Program
    Sub Main(ByVal args As String())
        Dim config As New ConfigForm()
        config.Setup(Integer.Parse(args(0)))
        config.ShowDialog()
        Console.WriteLine("ConfigForm m_ok = " & config.m_ok)
        If config.m_ok Then
            Console.WriteLine("  m_symbolic_name = " & config.m_symbolic_name & ", m_lu = " & config.m_lu)
            Console.WriteLine("  " & config.m_dataport & ", " & config.m_handshake)
        End If

        Dim options As New OptionsForm()
        options.Setup(256, -1, 13, 8, 10000, 1000)
        options.ShowDialog()
        Console.WriteLine("OptionsForm m_ok = " & options.m_ok)
        If options.m_ok Then
            Console.WriteLine(String.Format("  m_maxcnt = {0}, m_termchar = {1}, m_read_eoi = &H{2:X}, m_gpio_width = {3}, m_timeout = {4}, m_update_period = {5}",
                options.m_maxcnt, options.m_termchar, options.m_read_eoi, options.m_gpio_width, options.m_timeout, options.m_update_period))
        End If

        Dim indicators As New Form With {.Text = "Indicators"}
        indicators.Controls.Add(New NewCheckboxClass With {.Text = "Checked", .Checked = True, .Location = New Point(16, 16), .Width = 200})
        indicators.Controls.Add(New NewCheckboxClass With {.Text = "FillColor LimeGreen", .FillColor = Color.LimeGreen, .Location = New Point(16, 48), .Width = 200})
        indicators.Controls.Add(New NewCheckboxClass With {.Text = "Not read-only (click me)", .m_readonly = False, .Location = New Point(16, 80), .Width = 200})
        Application.Run(indicators)
    End Sub
End Module
