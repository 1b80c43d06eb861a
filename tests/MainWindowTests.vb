''' <summary>
''' The main window's jobs, run through its own buttons and menu items with the stand-in radio of
''' stubs/ behind the port.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Calls the window's private GetFreq1 and returns the displayed frequency as a string of whole
    ''' hertz, such as "7100000", so tests can compare it with plain digit strings.
    ''' </summary>
    Private Shared Function Freq(ByVal main As frmMain) As String
        Return CStr(Invoke(main, "GetFreq1"))
    End Function

    ''' <summary>
    ''' The btnMUpper array: element 0 is compared with the radio's reply for the F1 code in the
    ''' walk, element 1 with the chosen mode or band, and element 2 with the filter width, all on
    ''' the page being shown.
    ''' </summary>
    Private Shared Function Upper(ByVal main As frmMain) As Button()
        Return CType(Field(main, "btnMUpper"), Button())
    End Function

    ''' <summary>
    ''' The btnMLower array; element 0 carries the F1 key's name, which the page walk uses to tell
    ''' which page is drawn.
    ''' </summary>
    Private Shared Function Lower(ByVal main As frmMain) As Button()
        Return CType(Field(main, "btnMLower"), Button())
    End Function

    ''' <summary>
    ''' Checks what loading alone sets up, with no port open.
    ''' </summary>
    <Fact>
    Public Sub LoadBuildsTheDisplayAndTheOptionTables()
        Run(Sub()
                Dim main = OpenMain(False)
                ' Eight of the frequency digit boxes exist but are hidden before any connect;
                ' Nothing slots in the array are skipped so they neither count nor throw.
                Assert.Equal(8, CType(Field(main, "tbFreq1"), TextBox()).Count(Function(t) t IsNot Nothing AndAlso Not t.Visible))
                Assert.All(Upper(main).Take(5), Sub(b) Assert.Equal("", b.Text))
                ' The page index starts at -1, outside every page number (0 up to 1610) that the
                ' key walk below reaches.
                Assert.Equal(-1, Field(main, "actualmenu"))
                ' The option tables are filled on load, so fixed slots can be read before
                ' connecting: mode 9 is "FM" and power choice 16 is "50W".
                Assert.Equal("FM", CType(Field(main, "mode"), String())(9))
                Assert.Equal("50W", CType(Field(main, "pwrselection"), String())(16))
                Assert.Equal(Color.LightGray, main.pBig.BackColor)
                main.Close()
            End Sub)
    End Sub

    ''' <summary>
    ''' Connecting must fill every readout from the radio's replies, and disconnecting must blank
    ''' them again.
    ''' </summary>
    <Fact>
    Public Sub ConnectShowsTheRadioAndDisconnectClearsIt()
        Run(Sub()
                Dim main = OpenMain(False)
                main.btnOnOff.PerformClick()
                Dim fra = Ask(main, "$FRA?")
                ' Turns the FRA reply into hertz. For "FRA  =  7.100000  MHz", Mid(…, 8, 9) is "
                ' 7.100000", Val gives 7.1, and characters 19 to 21 are "MHz", so 7.1 × 1,000,000
                ' = 7100000.
                Dim hz = Val(Mid(fra, 8, 9)) * If(Mid(fra, 19, 3) = "kHz", 1000, 1000000)
                Assert.Equal(CStr(CLng(hz)), Freq(main))
                ' The MOD reply carries the mode and then the filter width, so the label holds
                ' only its first word.
                Assert.Equal(Split(Ask(main, "$MOD?"), " ")(0), main.lblMode.Text)
                Assert.Equal(Ask(main, "$BND?"), main.lblBand.Text)
                Assert.Equal(Ask(main, "$NCH?"), main.lblNotch.Text)
                Assert.Equal(Ask(main, "$OAT?"), main.lblAtt.Text)
                Assert.Equal(Color.Lime, main.pOn.BackColor)
                Assert.Equal({"BAND", "MODE", "FILTER", "OPTION", "VFO"}, Lower(main).Take(5).Select(Function(b) b.Text))
                ' The temperature and S-meter labels are filled some time after the connect click
                ' returns, so the test polls until both have text.
                WaitFor(Function() main.lblTemp.Text.EndsWith("C") And main.lblSmall4.Text.StartsWith("S"))
                Assert.Equal(CInt(Val(Ask(main, "$SBA?"))), main.pbSMeter.Value)

                main.DisconnectToolStripMenuItem.PerformClick()
                Assert.False(CType(Field(main, "tbFreq1"), TextBox())(0).Visible)
                Assert.Equal("", main.lblMode.Text)
                Assert.Equal("", Upper(main)(1).Text)
                Assert.Equal(Color.FromArgb(0, 64, 0), main.pOn.BackColor)
                ' Once the port is closed the radio's replies come back empty.
                Assert.Equal("", Ask(main, "$MOD?"))
                main.Close()
            End Sub)
    End Sub

    ''' <summary>
    ''' Mode is set to USB straight on the radio first, and the test waits until the label shows it,
    ''' because the F1 page in the walk ("WIDE", read with BWD) is checked under that mode.
    ''' </summary>
    <Fact>
    Public Sub TheKeysReachAndDrawEveryPage()
        Connected(Sub(main)
                      Ask(main, "$MOD:03")
                      WaitFor(Function() main.lblMode.Text = "USB")
                      Dim keys As New Dictionary(Of String, Button) From {
                          {"F1", main.btnF1}, {"F2", main.btnF2}, {"F3", main.btnF3}, {"F4", main.btnF4},
                          {"F5", main.btnF5}, {"BACK", main.btnBack}, {"CONFIG", main.btnConfig}, {"NOISE", main.btnNoise}}
                      ' key pressed, page reached, the F1 name there and the code its value is read with
                      Dim walk = {
                          ("F1", 10, "WIDE", "BWD"), ("F5", 0, "BAND", ""), ("NOISE", 1, "NB1", "NB1"),
                          ("BACK", 0, "BAND", ""), ("F4", 20, "AGC", ""), ("F1", 21, "AGC AM", "OAA"),
                          ("F5", 20, "AGC", ""), ("F4", 22, "PBT", "OPT"), ("F5", 20, "AGC", ""),
                          ("F5", 0, "BAND", ""), ("F5", 30, "VFO A", "VO1"), ("F5", 0, "BAND", ""),
                          ("CONFIG", 1000, "RX", ""), ("F1", 1100, "ANT.", "CAN"), ("F2", 1110, "A.OUT", "VR1"),
                          ("F5", 1100, "ANT.", "CAN"), ("F3", 1120, "FAST", ""), ("F1", 1121, "ATTACK", "CFA"),
                          ("F5", 1120, "FAST", ""), ("F2", 1122, "ATTACK", "CMA"), ("F5", 1120, "FAST", ""),
                          ("F3", 1123, "ATTACK", "CSA"), ("F5", 1120, "FAST", ""), ("F5", 1100, "ANT.", "CAN"),
                          ("F4", 1130, "", ""), ("F5", 1100, "ANT.", "CAN"), ("F5", 1200, "PS F.", "VPF"),
                          ("F5", 1100, "ANT.", "CAN"), ("BACK", 1000, "RX", ""), ("F2", 1300, "VOX", ""),
                          ("F1", 1310, "VOX", "OVO"), ("F5", 1300, "VOX", ""), ("F4", 1320, "TX EQ", ""),
                          ("F1", 1321, "EQ LOW", "CEL"), ("F5", 1320, "TX EQ", ""), ("F2", 1322, "TX LOW", "CFL"),
                          ("F5", 1320, "TX EQ", ""), ("F5", 1300, "VOX", ""), ("F5", 1400, "TX AS", "CTA"),
                          ("F5", 1300, "VOX", ""), ("BACK", 1000, "RX", ""), ("F4", 1500, "TEST", ""),
                          ("F1", 1510, "2TONE", ""), ("F1", 1511, "2TONE", "CTO"), ("F5", 1510, "2TONE", ""),
                          ("F2", 1512, "SCAN", "CSC"), ("F5", 1510, "2TONE", ""), ("F5", 1500, "TEST", ""),
                          ("F5", 1600, "S-METER", "CST"), ("F2", 1610, "EXT CLK", "CCE"), ("F5", 1600, "S-METER", "CST"),
                          ("F5", 1500, "TEST", ""), ("BACK", 1000, "RX", ""), ("F5", 0, "BAND", "")}
                      ' For each step: the key is clicked, then the page index, the F1 name and
                      ' the value above F1 are checked. For ("F1", 10, "WIDE", "BWD") that means
                      ' page 10, "WIDE", and Upper(0) equal to the reply to "$BWD?"; an empty code
                      ' means the value must be blank.
                      For Each [step] In walk
                          keys([step].Item1).PerformClick()
                          Assert.Equal([step].Item2, Field(main, "actualmenu"))
                          Assert.Equal([step].Item3, Lower(main)(0).Text)
                          ' The expected value is asked of the radio at that moment, so the test
                          ' holds whatever setting the radio has.
                          Assert.Equal(If([step].Item4 = "", "", Ask(main, "$" & [step].Item4 & "?")), Upper(main)(0).Text)
                      Next
                  End Sub)
    End Sub

    ''' <summary>
    ''' Mode, band and the VR1 setting are preset on the radio so each step below starts from a
    ''' known choice.
    ''' </summary>
    <Fact>
    Public Sub SelectSendsTheChosenModeBandAndSetting()
        Connected(Sub(main)
                      Ask(main, "$MOD:03")
                      Ask(main, "$BHM:04")
                      Ask(main, "$VR1:00")
                      WaitFor(Function() main.lblMode.Text = "USB")
                      main.btnF2.PerformClick()
                      ' Stepping only changes the choice shown in Upper(1); the radio keeps USB
                      ' until Select is pressed, as the next two asserts check.
                      main.btnSelUp.PerformClick()
                      Assert.Equal("SSB", Upper(main)(1).Text)
                      Assert.StartsWith("USB ", Ask(main, "$MOD?"))
                      main.btnSelect.PerformClick()
                      Assert.StartsWith("SSB ", Ask(main, "$MOD?"))
                      Assert.Equal("SSB", main.lblMode.Text)

                      main.btnF1.PerformClick()
                      main.btnF2.PerformClick()
                      ' Stepping down from the band preset by $BHM:04 lands on 30m; Select then
                      ' retunes the radio to 10100000 Hz.
                      main.btnSelDown.PerformClick()
                      Assert.Equal("30m", Upper(main)(1).Text)
                      main.btnSelect.PerformClick()
                      Assert.Equal("30m", main.lblBand.Text)
                      Assert.Equal("10100000", Freq(main))

                      ' CONFIG, F1, F2 reach page 1110 (A.OUT, read with VR1), as in the walk
                      ' above; this setting too changes on the radio only at Select, unlike the
                      ' stepped option in the next test.
                      main.btnConfig.PerformClick()
                      main.btnF1.PerformClick()
                      main.btnF2.PerformClick()
                      main.btnF1.PerformClick()
                      main.btnSelUp.PerformClick()
                      Assert.Equal("Rx1", Ask(main, "$VR1?"))
                      main.btnSelect.PerformClick()
                      Assert.Equal("Rx2", Ask(main, "$VR1?"))
                      Assert.Equal("Rx2", Upper(main)(0).Text)
                  End Sub)
    End Sub

    ''' <summary>
    ''' On the AGC AM option (page 21, code OAA) each step is written to the radio at once, with no
    ''' Select; from 00, one step up gives MEDIUM and two steps down from there give FAST.
    ''' </summary>
    <Fact>
    Public Sub SteppedOptionIsSavedAtOnce()
        Connected(Sub(main)
                      Ask(main, "$OAA:00")
                      main.btnF4.PerformClick()
                      main.btnF1.PerformClick()
                      main.btnF1.PerformClick()
                      main.btnSelUp.PerformClick()
                      Assert.Equal("MEDIUM", Ask(main, "$OAA?"))
                      Assert.Equal("MEDIUM", Upper(main)(0).Text)
                      main.btnSelDown.PerformClick()
                      main.btnSelDown.PerformClick()
                      Assert.Equal("FAST", Ask(main, "$OAA?"))
                  End Sub)
    End Sub

    ''' <summary>
    ''' Each tuple gives the mode command, the label the mode shows, the row of the filter table for
    ''' that mode, and the query whose reply's second word is the current width.
    ''' </summary>
    <Fact>
    Public Sub FilterStepsUpAndDownInCwSsbAmAndFmModes()
        Connected(Sub(main)
                      Dim filter = CType(Field(main, "filter"), String(,))
                      For Each m In {("$MOD:00", "CW-R", 1, "$FLC<"), ("$MOD:01", "CW", 2, "$FLC<"),
                                       ("$MOD:04", "SSB", 5, "$FLS<"), ("$MOD:07", "AM-SU", 8, "$FLA<"),
                                       ("$MOD:08", "FM", 9, "$FLF<")}
                          Ask(main, m.Item1)
                          Dim before = Split(Ask(main, m.Item4), " ")(1)
                          WaitFor(Function() main.lblMode.Text = m.Item2)
                          main.btnF3.PerformClick()
                          main.btnSelUp.PerformClick()
                          ' Finds the current width among the 14 columns of that mode's row; one
                          ' step up must land on the next column. For example, if before sits in
                          ' column 3, the radio must then report the width from column 4.
                          Dim column = Array.IndexOf(Enumerable.Range(0, 14).Select(Function(c) filter(m.Item3, c)).ToArray(), before)
                          Assert.Equal(m.Item2 & " " & filter(m.Item3, column + 1), Ask(main, "$MOD?"))
                          Assert.Equal(filter(m.Item3, column + 1), Upper(main)(2).Text)
                          main.btnSelDown.PerformClick()
                          Assert.Equal(m.Item2 & " " & before, Ask(main, "$MOD?"))
                          ' Leaving the filter page here lets the next mode start from the same
                          ' page.
                          main.btnF3.PerformClick()
                      Next
                  End Sub)
    End Sub

    ''' <summary>
    ''' Every way of moving the frequency is checked: a digit's wheel, the dial's wheel, dragging on
    ''' the dial, and typing.
    ''' </summary>
    <Fact>
    Public Sub FrequencyMovesByDigitWheelDialAndTune()
        Connected(Sub(main)
                      Ask(main, "$FR1:7100000")
                      Ask(main, "$RDW:04")
                      ' The test waits until the window has picked up both settings, since
                      ' dialstepsize (10000 after $RDW:04) drives the dial steps below.
                      WaitFor(Function() Freq(main) = "7100000" And CInt(Field(main, "dialstepsize")) = 10000)
                      Dim digit = CType(Field(main, "tbFreq1"), TextBox())(5)
                      ' The wheel acts only while the pointer is over the box, so each wheel event
                      ' is framed by enter and leave. One notch up on digit 5 adds 100 Hz: 7100000
                      ' to 7100100.
                      Raise(digit, "OnMouseEnter", EventArgs.Empty)
                      Raise(digit, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
                      Raise(digit, "OnMouseLeave", EventArgs.Empty)
                      Assert.Equal("7100100", Freq(main))
                      Assert.Equal("FRA  =  7.100100  MHz", Ask(main, "$FRA?"))

                      Raise(main.pbDial, "OnMouseEnter", EventArgs.Empty)
                      ' One notch down on the dial takes off 20 Hz at this step size: 7100100 to
                      ' 7100080.
                      Raise(main.pbDial, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
                      Assert.Equal("7100080", Freq(main))

                      ' A click at (50, 50) starts dragging, and moving 10 pixels up keeps tmrDial
                      ' stepping the frequency upward; the test waits for at least 2 × 28 = 56 Hz
                      ' of climb.
                      Raise(main.pbDial, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 50, 50, 0))
                      Raise(main.pbDial, "OnClick", EventArgs.Empty)
                      Raise(main.pbDial, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 50, 40, 0))
                      WaitFor(Function() Val(Freq(main)) >= 7100080 + 2 * 28)
                      Raise(main.pbDial, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 50, 50, 0))
                      Raise(main.pbDial, "OnClick", EventArgs.Empty)
                      Raise(main.pbDial, "OnMouseLeave", EventArgs.Empty)
                      Assert.False(main.tmrDial.Enabled)
                      ' A click away from where dragging began ends it too, and stops the dial.
                      Raise(main.pbDial, "OnMouseEnter", EventArgs.Empty)
                      Raise(main.pbDial, "OnClick", EventArgs.Empty)
                      Raise(main.pbDial, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 50, 40, 0))
                      Raise(main.pbDial, "OnClick", EventArgs.Empty)
                      Assert.False(main.tmrDial.Enabled)

                      ' "7.05" tunes to 7050000 Hz; "31" is refused with a message and leaves the
                      ' frequency at 7050000.
                      For Each typed In {"7.05", "31"}
                          ' The dialog's handling is set up before the menu click that opens it,
                          ' so the typed text and OK are applied once it shows.
                          WhenShown("frmEnterFrequency", Sub(f)
                                                             DirectCast(f, frmEnterFrequency).tbFreq.Text = typed
                                                             DirectCast(f, frmEnterFrequency).btnOk.PerformClick()
                                                         End Sub)
                          ' Only the refused entry sets up a message answer; otherwise a function
                          ' returning Nothing lets the assert below stay the same for both
                          ' entries.
                          Dim message = If(typed = "31", WhenMessage(DialogResult.OK), Function() Nothing)
                          main.TuneToolStripMenuItem.PerformClick()
                          Assert.Equal("7050000", Freq(main))
                          Assert.Equal(If(typed = "31", "Illegal frequency or format.", Nothing), message())
                      Next
                  End Sub)
    End Sub

    ''' <summary>
    ''' Turning the clarifier on lets the dial wheel move the Rx offset instead of the frequency.
    ''' </summary>
    <Fact>
    Public Sub ClarifierOnOffsetByDialAndOff()
        Connected(Sub(main)
                      main.btnClarif.PerformClick()
                      Assert.Equal("ON", Ask(main, "$CLR?"))
                      Assert.Equal("Clar", CType(Field(main, "lblClar"), Label).Text)
                      Raise(main.pbDial, "OnMouseEnter", EventArgs.Empty)
                      ' Two notches up give +10 Hz, so each notch is 5 Hz; the radio reports this
                      ' as "+0010".
                      Raise(main.pbDial, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
                      Raise(main.pbDial, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
                      Assert.Equal("Rx  +10 Hz", CType(Field(main, "lblDelta"), Label).Text)
                      Assert.Equal("+0010", Ask(main, "$FCR?"))
                      ' The offset stops at +500 and turns back from there; off the dial the wheel
                      ' leaves it alone.
                      For notch = 1 To 100
                          Raise(main.pbDial, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
                      Next
                      ' After 102 notches, 510 Hz would be reached, but the value stops at +500;
                      ' one notch down then gives +495.
                      Assert.Equal("+0500", Ask(main, "$FCR?"))
                      Raise(main.pbDial, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
                      Assert.Equal("+0495", Ask(main, "$FCR?"))
                      Raise(main.pbDial, "OnMouseLeave", EventArgs.Empty)
                      Raise(main.pbDial, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
                      Assert.Equal("+0495", Ask(main, "$FCR?"))
                      main.btnClarif.PerformClick()
                      Assert.Equal("OFF", Ask(main, "$CLR?"))
                      Assert.Equal("", CType(Field(main, "lblDelta"), Label).Text)
                      ' Turning the clarifier back on shows the offset from "+0 Hz" again.
                      main.btnClarif.PerformClick()
                      Assert.Equal("Rx  +0 Hz", CType(Field(main, "lblDelta"), Label).Text)
                  End Sub)
    End Sub

    <Fact>
    Public Sub StepAndAfGainKeys()
        Connected(Sub(main)
                      Ask(main, "$RDW:04")
                      ' Each step key is sent to the radio: from setting 04, up shows 10kHz/rev,
                      ' up again 20kHz/rev, and down brings the radio back to "10kHz".
                      main.btnStepUp.PerformClick()
                      Assert.Equal("10kHz/rev", main.lblStep.Text)
                      main.btnStepUp.PerformClick()
                      Assert.Equal("20kHz/rev", main.lblStep.Text)
                      main.btnStepDown.PerformClick()
                      Assert.Equal("10kHz", Ask(main, "$RDW?"))

                      Ask(main, "$PMU<")
                      main.btnAFGainUp.PerformClick()
                      Assert.True(main.pbVolume.Visible)
                      ' The arrow sits at the volume bar's left edge, less 2, plus 1.76 pixels per
                      ' unit of PMU. For PMU 50 that is Left − 2 + 88 = Left + 86.
                      Assert.Equal(CInt(main.pbVolume.Left - 2 + Val(Ask(main, "$PMU?")) * 1.76), main.pbArrow.Left)
                  End Sub)
    End Sub

    <Fact>
    Public Sub MoxLightsOnAirAndShowsTransmitMeters()
        Connected(Sub(main)
                      ' When MTR already reports 1, MOX& is sent first, so the click below starts
                      ' from receive.
                      If Ask(main, "$MTR?") = "1" Then Ask(main, "$MOX&")
                      main.btnMOX.PerformClick()
                      Assert.Equal("1", Ask(main, "$MTR?"))
                      WaitFor(Function() main.pTX.BackColor = Color.Red)
                      ' While transmitting, the small labels show PEP in watts and SWR, taken from
                      ' the PBM and SWR replies.
                      Assert.Equal("PEP = " & Ask(main, "$PBM?") & "W", main.lblSmall3.Text)
                      Assert.Equal("SWR = " & Ask(main, "$SWR?"), main.lblSmall2.Text)
                      main.btnMOX.PerformClick()
                      WaitFor(Function() main.pTX.BackColor = Color.FromArgb(64, 0, 0))
                      ' Back on receive, the same label returns to a dBm reading.
                      Assert.EndsWith("dBm", main.lblSmall3.Text)
                  End Sub)
    End Sub

    <Fact>
    Public Sub NotchKeyAndBypassPreselector()
        Connected(Sub(main)
                      Dim before = Ask(main, "$NCH?")
                      main.btnNotch.PerformClick()
                      Assert.NotEqual(before, Ask(main, "$NCH?"))
                      ' The radio changes at once; the label only catches up later, so it is
                      ' polled.
                      WaitFor(Function() main.lblNotch.Text <> before)
                      main.BypassPreselectorToolStripMenuItem.PerformClick()
                      Assert.Equal("ON", Ask(main, "$BYP?"))
                      main.BypassPreselectorToolStripMenuItem.PerformClick()
                      Assert.Equal("OFF", Ask(main, "$BYP?"))
                  End Sub)
    End Sub

    <Fact>
    Public Sub MemoryChannelAndBackToVfo()
        Connected(Sub(main)
                      Ask(main, "$FR1:7100000")
                      ' The handler works on the default frmMemSelect instance rather than on f,
                      ' so it relies on the window showing that same instance.
                      Dim memselect = Global.TelneNix.My.MyProject.Forms.frmMemSelect
                      WhenShown("frmMemSelect", Sub(f)
                                                    memselect.cbChannel.SelectedIndex = 3
                                                    memselect.btnOk.PerformClick()
                                                End Sub)
                      main.btnMemory.PerformClick()
                      Assert.True(main.tbMemory.Visible)
                      ' Channel index 3 makes the memory box show the radio's M03 reply, and the
                      ' frequency digits are disabled.
                      Assert.Equal(Ask(main, "$M03?"), main.tbMemory.Text)
                      Assert.False(CType(Field(main, "tbFreq1"), TextBox())(0).Enabled)
                      Dim refused = WhenMessage(DialogResult.OK)
                      ' In memory mode F1 is refused with a message instead of opening a page.
                      main.btnF1.PerformClick()
                      Assert.Equal("Function not available in memory mode.", refused())

                      ' The VFO button leaves memory mode and the radio is back on the 7.1 MHz set
                      ' before.
                      WhenShown("frmMemSelect", Sub(f) memselect.btnVFO.PerformClick())
                      main.btnMemory.PerformClick()
                      Assert.False(main.tbMemory.Visible)
                      Assert.Equal("FRA  =  7.100000  MHz", Ask(main, "$FRA?"))
                  End Sub)
    End Sub

    <Fact>
    Public Sub TableRules()
        Connected(Sub(main)
                      Dim pwr = CType(Field(main, "pwrselection"), String())
                      ' ArrayIndex needs an exact match: "5W" is found at 6, "5" is not found and
                      ' gives 0, the same as a match on the first element.
                      Assert.Equal(6, Invoke(main, "ArrayIndex", pwr, "5W"))
                      Assert.Equal(0, Invoke(main, "ArrayIndex", pwr, "5"))
                      Assert.Equal(0, Invoke(main, "ArrayIndex", New String() {"0dB", "5dB"}, "0dB"))
                      ' FilterIndex looks in one row of the filter table: "50Hz" is column 1 of
                      ' row 1 and "10000Hz" column 5 of row 9, while rows 0 and 4 give 0 for
                      ' "50Hz".
                      Assert.Equal(1, Invoke(main, "FilterIndex", 1, "50Hz"))
                      Assert.Equal(5, Invoke(main, "FilterIndex", 9, "10000Hz"))
                      Assert.Equal(0, Invoke(main, "FilterIndex", 0, "50Hz"))
                      Assert.Equal(0, Invoke(main, "FilterIndex", 4, "50Hz"))

                      Dim att = CType(Field(main, "attselection"), String())
                      ' AbsoluteSelect sends a value found in the table and returns it; "11dB" is
                      ' not found, so it returns "" and the radio keeps 10dB, yet actual(1) still
                      ' records the requested "11dB".
                      Assert.Equal("10dB", Invoke(main, "AbsoluteSelect", 2, att, "10dB", "OAT"))
                      Assert.Equal("10dB", Ask(main, "$OAT?"))
                      Assert.Equal("", Invoke(main, "AbsoluteSelect", 2, att, "11dB", "OAT"))
                      Assert.Equal("10dB", Ask(main, "$OAT?"))
                      Assert.Equal("11dB", CType(Field(main, "actual"), String())(1))
                  End Sub)
    End Sub

    <Fact>
    Public Sub QueryIntervalAndPositionAreKeptInTheRegistry()
        Run(Sub()
                Dim main = OpenMain(False)
                ' Picks whichever interval is not in use (500 or 1000 ms, being choice × 500), so
                ' the test proves a change is stored whatever earlier runs left.
                Dim choice = If(CInt(Field(main, "guiqueryinterval")) = 500, 2, 1)
                WhenShown("frmComboboxSelectionDialog", Sub(f)
                                                            DirectCast(f, frmComboboxSelectionDialog).cbSelection.SelectedIndex = choice
                                                            DirectCast(f, frmComboboxSelectionDialog).btnOk.PerformClick()
                                                        End Sub)
                main.QueryIntervalToolStripMenuItem.PerformClick()
                Assert.Equal(choice * 500, main.tmrGUIQuery.Interval)
                ' The left edge is set to 71 or 72, which also differs between runs, to check that
                ' the position is stored on close.
                main.Left = 70 + choice
                main.Close()

                Dim again = OpenMain(False)
                Assert.Equal(choice * 500, Field(again, "guiqueryinterval"))
                Assert.Equal(70 + choice, again.Left)
                again.Close()
                ' Lets the closed windows go, so the one found below is the program's own.
                Application.DoEvents()

                ' File > Exit ends the process with End, so the program runs on its own here, from
                ' a start with no settings stored, and File > Exit is chosen through the keys.
                Dim regpath = "SOFTWARE\\Galsaria Informatik\\BRIRINEX-Commander"
                ' Removing the stored settings gives the program a fresh start, so the interval
                ' checked afterwards can only come from that run.
                Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(regpath)
                ' Runs the program under mono directly, without the shell.
                Dim program = Process.Start(New ProcessStartInfo("mono", "TelneNix.exe") With {.UseShellExecute = False})
                Try
                    ' xdotool waits for a visible window with exactly that title, clicks at (30,
                    ' 13) inside it to open the File menu, then sends Up and Return.
                    Process.Start("xdotool", "search --sync --onlyvisible --name ^BRIRINEX-Commander$ mousemove --window %1 30 13 click 1 sleep 1 key Up Return").WaitForExit()
                    ' Twenty seconds are allowed for the process to end; the Finally block kills
                    ' it if it is still running, so no window is left behind.
                    Assert.True(program.WaitForExit(20000), "File > Exit did not end the program")
                Finally
                    If Not program.HasExited Then program.Kill()
                End Try
                Dim key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(regpath, False)
                Assert.NotNull(key)
                ' After a fresh start and File > Exit, the stored interval is 1000.
                Assert.Equal(1000, key.GetValue("GUIQueryInterval"))
                key.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub LogfileIsShownAndDeletedOnlyWhenDisconnected()
        Run(Sub()
                Dim log = "BRIRINEX-Commander_Log.txt"
                Dim main = OpenMain(False)
                ' Logging is turned on before connecting, so the connect queries, such as $MOD?,
                ' appear in the log file.
                main.CommLogToolStripMenuItem.PerformClick()
                main.ConnectToolStripMenuItem.PerformClick()
                Assert.Contains("$MOD?", IO.File.ReadAllText(log))
                ' While connected, deleting is refused with a message and the file stays.
                Dim refused = WhenMessage(DialogResult.OK)
                main.DeleteLogfileToolStripMenuItem.PerformClick()
                Assert.Equal("Port must be disconnected first.", refused())
                Assert.True(IO.File.Exists(log))

                main.LogfileToolStripMenuItem.PerformClick()
                Dim notepad As Integer
                Try
                    WaitFor(Function()
                                ' pgrep lists children of this test process whose command line
                                ' holds notepad.exe; TryParse leaves 0 when there is no line yet,
                                ' so the wait goes on until the viewer has started.
                                Dim pgrep = Process.Start(New ProcessStartInfo("pgrep", "-P " & Process.GetCurrentProcess().Id & " -f notepad.exe") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                                Integer.TryParse(pgrep.StandardOutput.ReadLine(), notepad)
                                pgrep.WaitForExit()
                                Return notepad <> 0
                            End Function)

                    main.DisconnectToolStripMenuItem.PerformClick()
                    ' The delete asks for confirmation; Yes is set up before the click so the file
                    ' is removed.
                    WhenMessage(DialogResult.Yes)
                    main.DeleteLogfileToolStripMenuItem.PerformClick()
                    Assert.False(IO.File.Exists(log))
                    ' Logging is turned off again, so the setting does not carry over into later
                    ' runs.
                    main.CommLogToolStripMenuItem.PerformClick()
                    main.Close()
                Finally
                    ' The viewer started by the program is killed even if an assert above failed.
                    If notepad <> 0 Then Process.GetProcessById(notepad).Kill()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsWhatTheRadioAndTheDllSay()
        Connected(Sub(main)
                      Dim shown As String() = Nothing
                      WhenShown("frmAboutBox", Sub(f)
                                                   Dim about = DirectCast(f, frmAboutBox)
                                                   shown = {about.lblHW.Text, about.lblFW.Text, about.lblSN.Text, about.lblDLLTarget.Text}
                                                   about.btnOk.PerformClick()
                                               End Sub)
                      main.AboutToolStripMenuItem.PerformClick()
                      ' The labels hold the CIH, CIF and CIS replies, and the DLL target is the
                      ' fixed "133a".
                      Assert.Equal({Ask(main, "$CIH?"), Ask(main, "$CIF?"), Ask(main, "$CIS?"), "133a"}, shown)
                  End Sub)
    End Sub

    ''' <summary>
    ''' The link's handler is invoked inside the dialog; any exception is caught there, so the
    ''' dialog is still closed with OK and the program stays usable.
    ''' </summary>
    <Fact>
    Public Sub AboutMailLinkStartsTheMailProgram()
        Run(Sub()
                Dim main = OpenMain(False)
                Dim failure As Exception = Nothing
                WhenShown("frmAboutBox", Sub(f)
                                             Dim about = DirectCast(f, frmAboutBox)
                                             Try
                                                 Invoke(about.llbMailBI, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(about.llbMailBI.Links(0)))
                                             Catch e As Exception
                                                 failure = e
                                             End Try
                                             about.btnOk.PerformClick()
                                         End Sub)
                main.AboutToolStripMenuItem.PerformClick()
                main.Close()
                ' The check comes after the window is closed, so a failure does not leave the
                ' About box or the main window open.
                Assert.Null(failure)
            End Sub)
    End Sub

End Class
