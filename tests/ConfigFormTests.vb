Imports System.IO
Imports solbevio

''' <summary>
''' Each test works on a store of its own for the tgpiolib stand-in: a copy of the sample, where
''' card 3 has an entry with no settings and card 5 is gpio with LU 12, or the given text.
''' </summary>
Public Class ConfigFormTests
    ''' <summary>
    ''' Path.GetTempFileName creates an empty file with a new name, and xUnit builds a new instance
    ''' for each test, so every test reads and writes a store that no other test touches.
    ''' </summary>
    Private ReadOnly store As String = Path.GetTempFileName()

    Public Sub New()
        ' The overwrite flag is required because GetTempFileName has already created the file, and
        ' File.Copy throws if the target exists. The variable then points TGPIO_STORE at this
        ' copy.
        File.Copy("tgpio.store", store, True)
        Environment.SetEnvironmentVariable("TGPIO_STORE", store)
    End Sub

    ''' <summary>
    ''' The form is only set up here, not shown. Each test shows it through Dialog.Run so that its
    ''' checks run while the dialog is open, just as under a caller's ShowDialog.
    ''' </summary>
    Private Function Opened(ByVal rotary_switch As Integer) As ConfigForm
        Dim form As New ConfigForm()
        form.Setup(rotary_switch)
        Return form
    End Function

    ''' <summary>
    ''' The polarity array follows the order DOUT, DIN, PSTS, PFLG, PCTL. For example, {False, True,
    ''' False, True, False} means that DIN and PFLG are checked.
    ''' </summary>
    Private Shared Sub AssertShown(ByVal form As ConfigForm, ByVal name As String, ByVal lu As Integer, ByVal polarity As Boolean(), ByVal dataport As String, ByVal handshake As String, ByVal reset As Boolean, ByVal read_clock As String, ByVal delay As String, ByVal pullups As Boolean)
        Assert.Equal(name, form.TextBoxInterface.Text)
        Assert.Equal(lu, form.NumericUpDownLU.Value)
        Assert.Equal(polarity, {form.CheckBoxDOUT.Checked, form.CheckBoxDIN.Checked, form.CheckBoxPSTS.Checked, form.CheckBoxPFLG.Checked, form.CheckBoxPCTL.Checked})
        Assert.Equal(dataport, form.ComboBoxDataPort.Text)
        Assert.Equal(handshake, form.ComboBoxHandshake.Text)
        Assert.Equal(reset, form.CheckBoxReset.Checked)
        Assert.Equal(read_clock, form.ComboBoxReadClock.Text)
        Assert.Equal(delay, form.TextBoxPCTLDelay.Text)
        Assert.Equal(pullups, form.CheckBoxPullUp.Checked)
    End Sub

    ''' <summary>
    ''' These are the settings expected for a fresh or reset entry: only PFLG polarity set,
    ''' Compatibility, FULL, no reset, READ, 400 and pull-ups on. Only the name and LU differ from
    ''' case to case.
    ''' </summary>
    Private Shared Sub AssertDefaults(ByVal form As ConfigForm, ByVal name As String, ByVal lu As Integer)
        AssertShown(form, name, lu, {False, False, False, True, False}, "Compatibility", "FULL", False, "READ", "400", True)
    End Sub

    <Fact>
    Public Sub OpenShowsTheStoredSettings()
        Dim form = Opened(5)
        Dialog.Run(form, Sub() AssertShown(form, "gpio", 12, {True, False, False, True, True}, "Enhanced", "PULSE", True, "BUSY", "1000", False))
    End Sub

    <Fact>
    Public Sub EmptyEntryOpensWithTheFirstFreeNameAndLu()
        Dim form = Opened(3)
        ' Card 3's entry has no settings, so the form shows defaults. The expected gpio1 and 13
        ' come next after the gpio and 12 held by card 5.
        Dialog.Run(form, Sub() AssertDefaults(form, "gpio1", 13))
    End Sub

    <Fact>
    Public Sub EntryLackingASettingKeepsItsOwnNameAndLuFree()
        ' Every Delay= line is dropped, so card 5 lacks one setting and all its settings show as
        ' defaults. It still keeps gpio and 12, because those are its own and are not in use by
        ' another card.
        File.WriteAllLines(store, File.ReadAllLines(store).Where(Function(line) Not line.StartsWith("Delay=")))
        Dim form = Opened(5)
        Dialog.Run(form, Sub() AssertDefaults(form, "gpio", 12))
    End Sub

    <Fact>
    Public Sub NoEntryCountsNamesUpAndWrapsLuAfter63()
        ' The whole store is replaced by 52 sections with no SerialNumber. Between them they hold
        ' the names gpio to gpio51 and the LUs 12 to 63. Card 7 therefore has no entry, the next
        ' name is gpio52, and counting LUs up past 63 wraps to 0.
        File.WriteAllLines(store, Enumerable.Range(0, 52).Select(Function(i) String.Format("[{0}]{1}Name=gpio{2}{1}LU={3}", i, vbLf, If(i = 0, "", i.ToString), 12 + i)))
        Dim form = Opened(7)
        Dialog.Run(form, Sub() AssertDefaults(form, "gpio52", 0))
    End Sub

    <Fact>
    Public Sub OkStoresTheEntryAnew()
        Dim form = Opened(3)
        Dialog.Run(form, Sub()
                             form.TextBoxInterface.Text = "scope2"
                             form.NumericUpDownLU.Value = 20
                             form.CheckBoxDIN.Checked = True
                             form.ComboBoxDataPort.SelectedIndex = 1
                             form.ComboBoxHandshake.SelectedIndex = 2
                             form.ComboBoxReadClock.SelectedIndex = 2
                             form.TextBoxPCTLDelay.Text = "90"
                             form.CheckBoxPullUp.Checked = False
                             form.ButtonOK.PerformClick()
                             ' Checking Visible inside the action shows that the OK click closed
                             ' the dialog itself, not the Close that Dialog.Run does afterwards.
                             Assert.False(form.Visible)
                         End Sub)
        Assert.True(form.m_ok)
        Assert.Equal("Data Port = Enhanced", form.m_dataport)
        Assert.Equal("Handshake = ASYNC", form.m_handshake)
        Assert.Equal("scope2", form.m_symbolic_name)
        ' The test uses Contains because the other entries stay in the store. Card 3's entry is
        ' written as section [0] with SerialNumber=3 last. Pol=0b01010 matches DIN and PFLG being
        ' checked, and Delay=90 is the lowest delay that is accepted.
        Assert.Contains("[0]" & vbLf & "LU=20" & vbLf & "Name=scope2" & vbLf & "Interface=t62622" & vbLf & "Location=1" & vbLf & "Pol=0b01010" & vbLf & "Mode=0x22" & vbLf & "RdClk=0x22" & vbLf & "Delay=90" & vbLf & "Pull=0" & vbLf & "SerialNumber=3" & vbLf, File.ReadAllText(store))

        ' Reopening card 3 on the same store shows that every value written above reads back. Read
        ' clock index 2 comes back as READY.
        Dim again = Opened(3)
        Dialog.Run(again, Sub() AssertShown(again, "scope2", 20, {False, True, False, True, False}, "Enhanced", "ASYNC", False, "READY", "90", False))
    End Sub

    <Fact>
    Public Sub OkOnACardWithNoEntryCreatesIt()
        ' Card 7 has no entry in the sample. After OK with only the name changed, it reopens with
        ' defaults and the LU 13 it was offered.
        Dim form = Opened(7)
        Dialog.Run(form, Sub()
                             form.TextBoxInterface.Text = "bench"
                             form.ButtonOK.PerformClick()
                         End Sub)
        Assert.True(form.m_ok)
        Dim again = Opened(7)
        Dialog.Run(again, Sub() AssertDefaults(again, "bench", 13))
    End Sub

    <Theory>
    <InlineData("", "400", "Error: The SICL Interface Name can not be an empty string.")>
    <InlineData("abcdefghijklmnopqrstuvwxyz0123456", "400", "Error: SICL Interface Name can be a maximum of 32 characters.")>
    <InlineData("gp-io", "400", "Error: SICL Interface Name can only contain letters and numbers.")>
    <InlineData("gpio", "400", "Error: The SICL Interface Name is already being used.  Please select another name.")>
    <InlineData("gpio1", "89", "Error: The PCTL Delay needs to be between 90 and 61410 ns.")>
    <InlineData("gpio1", "4e2", "Error: The PCTL Delay needs to be between 90 and 61410 ns.")>
    Public Sub OkOnBadInputStoresNothing(ByVal name As String, ByVal delay As String, ByVal message As String)
        ' Each case breaks exactly one rule, so exactly one message box is expected. The
        ' 33-character name is one over the limit, gpio belongs to card 5, 89 is just under the 90
        ' floor, and 4e2 is rejected even though it could be read as 400.
        Dim before = File.ReadAllText(store)
        Dim form = Opened(3)
        Dim messages = Dialog.Run(form, Sub()
                                            form.TextBoxInterface.Text = name
                                            form.TextBoxPCTLDelay.Text = delay
                                            form.ButtonOK.PerformClick()
                                            ' After a failed OK the dialog stays up. Dialog.Run
                                            ' then closes it without a confirm, which is why m_ok
                                            ' stays False and the store is unchanged.
                                            Assert.True(form.Visible)
                                        End Sub)
        Assert.Equal({message}, messages)
        Assert.False(form.m_ok)
        Assert.Equal(before, File.ReadAllText(store))
    End Sub

    <Fact>
    Public Sub ResetShowsTheDefaults()
        Dim before = File.ReadAllText(store)
        Dim form = Opened(5)
        Dialog.Run(form, Sub()
                             ' Reset puts the defaults on screen but keeps the entry's own name
                             ' and LU. It writes nothing to the store, as the check on the file
                             ' below confirms.
                             form.ButtonReset.PerformClick()
                             AssertDefaults(form, "gpio", 12)
                         End Sub)
        Assert.Equal(before, File.ReadAllText(store))
    End Sub

    <Fact>
    Public Sub CancelClosesAndStoresNothing()
        Dim before = File.ReadAllText(store)
        Dim form = Opened(5)
        Dialog.Run(form, Sub()
                             form.TextBoxInterface.Text = "other"
                             ' The changed name is thrown away because Cancel closes the dialog
                             ' without storing anything.
                             form.ButtonCancel.PerformClick()
                             Assert.False(form.Visible)
                         End Sub)
        Assert.False(form.m_ok)
        Assert.Equal(before, File.ReadAllText(store))
    End Sub
End Class
