' Drives the main form of a remote-control front end that talks to the radio by sending text
' commands and reading their answers. Connecting opens the port, checks that the device answers,
' reads the memories, resets the clarifier and the preselector bypass, then draws both display
' panels and the menu and starts tmrGUIQuery. Each timer tick polls the values that change quickly
' (transmit state, bar meter, power or signal readouts, temperature) and, while receiving, the
' slower ones (mode, band, notch, attenuator, dial step, frequencies). The F1–F5 buttons walk a
' menu tree held in actualmenu, and ShowMenu redraws the five key captions and values for the
' current page. selectedmenufunction and selectedvalue carry a pending choice from a key's first
' press to its second. Disconnecting stops the timer before it closes the port, and both exit
' paths disconnect before they save the settings.
Imports System
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' gets variable TRX data and updates labels
    Private Sub GetVariableTRXData()

        ' query stays True while the polling reads below run and is reset at the end, and the
        ' logging flag passed to ClearBuffer reads it.
        query = True

        'Read transmission mode
        transmission = SendCommandAndReceiveAnswer("$MTR?") = "1"

        ' Only an exact "1" from "$MTR?" counts as transmitting, so an empty answer from a silent
        ' port leaves the form in receive display.
        If transmission Then
            pTX.BackColor = Color.Red
            ' Val of an empty or non-numeric answer is 0. Any other value must lie within the
            ' 0–100 range set in frmMain_Load, because a ProgressBar rejects values outside
            ' Minimum..Maximum.
            pbSMeter.Value = Val(Trim(SendCommandAndReceiveAnswer("$PBA?")))
            lblSmall1.Text = "Pav  = " + SendCommandAndReceiveAnswer("$PWR?") + "W"
            lblSmall2.Text = "SWR = " + SendCommandAndReceiveAnswer("$SWR?")
            lblSmall3.Text = "PEP = " + SendCommandAndReceiveAnswer("$PBM?") + "W"
            ' Transmit mode shows only three readouts, so the fourth line is blanked to remove the
            ' receive text.
            lblSmall4.Text = ""

        Else
            ' The dark red colour is the unlit state of the TX lamp, the same one
            ' DisconnectFromBRIRINEX uses.
            pTX.BackColor = Color.FromArgb(64, 0, 0)
            pbSMeter.Value = Val(Trim(SendCommandAndReceiveAnswer("$SBA?")))
            lblSmall1.Text = ""
            lblSmall2.Text = ""
            lblSmall3.Text = SendCommandAndReceiveAnswer("$SDB?")
            lblSmall4.Text = SendCommandAndReceiveAnswer("$SDU?")
            ' The AGC label is refreshed only while receiving, so during transmit it keeps the
            ' last value read.
            lblAGC.Text = SendCommandAndReceiveAnswer("$OAD?")


        End If

        ' Temperature is read in both states, after the branch.
        lblTemp.Text = SendCommandAndReceiveAnswer("$TPR?")

        query = False

    End Sub

    ' gets constant TRX data and updates labels
    Private Sub GetConstantTRXData()

        ' Called once during connect and then on each timer tick only while not transmitting, so
        ' mode, band and frequency labels freeze during transmit.
        Dim answer As String

        ' The mode answer is "<mode> <filter>", e.g. "USB 2700Hz"
        answer = SendCommandAndReceiveAnswer("$MOD?")
        ' Split of an empty answer gives one empty element, so a silent radio sets actualmode to
        ' "" rather than failing. "USB 2700Hz" gives "USB".
        actualmode = Split(answer, " ")(0)
        lblMode.Text = actualmode

        ' The radio answers only while the port is open
        If Len(answer) > 0 Then
            ' The On lamp is only ever switched to lime here; an empty answer leaves it as it was.
            pOn.BackColor = Color.Lime
            ' The remote lamp turns red only if ConnectToBRIRINEX found remote control allowed.
            If remotecontrol Then pRemote.BackColor = Color.Red
        End If

        ' actualband is kept in a field as well as shown, for use outside this method.
        actualband = SendCommandAndReceiveAnswer("$BND?")
        lblBand.Text = actualband
        lblNotch.Text = SendCommandAndReceiveAnswer("$NCH?")
        lblAtt.Text = SendCommandAndReceiveAnswer("$OAT?")
        ' StepSize turns the raw "$RDW?" answer into the value stored in dialstepsize.
        dialstepsize = StepSize(SendCommandAndReceiveAnswer("$RDW?"))

        ' In memory mode tbMemory takes the place of the VFO display
        If Not memorymode Then
            ' The four VFO answers go to display slots 0 to 3 with labels "Rx" to "Rx4"; in memory
            ' mode none of them is read or redrawn.
            DisplayFrequency(SendCommandAndReceiveAnswer("$FRA?"), 0, "Rx")
            DisplayFrequency(SendCommandAndReceiveAnswer("$FRB?"), 1, "Rx2")
            DisplayFrequency(SendCommandAndReceiveAnswer("$FRC?"), 2, "Rx3")
            DisplayFrequency(SendCommandAndReceiveAnswer("$FRD?"), 3, "Rx4")
        End If

    End Sub

    ' exit application
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles ExitToolStripMenuItem.Click

        ' End stops the process at once without raising the form's close events, so the radio is
        ' released and the settings are saved here first.
        DisconnectFromBRIRINEX()
        ' Disconnect comes first so the remote-release command is sent while the port is still
        ' open, then settings are written before End.
        SetParametersToRegistry()

        End

    End Sub

    ' Startup small screen
    Private Sub StartupSmallScreen()

        'Initalize small screen
        lblSMeter.Visible = True
        ' StartupSmallScreen and ClearSmallScreen are mirror images: meter shown with a white
        ' panel while connected, hidden with a light gray panel otherwise.
        lblSMeterDots.Visible = True
        pbSMeter.Visible = True

        ' White marks the small screen as live; ClearSmallScreen sets it back to light gray.
        pSmall.BackColor = Color.White

    End Sub

    ' Clear small screen
    Private Sub ClearSmallScreen()

        'Initalize small screen
        lblSMeter.Visible = False
        ' Hiding the meter and blanking the four readout lines leaves nothing stale from the last
        ' poll on screen.
        lblSMeterDots.Visible = False
        pbSMeter.Visible = False
        lblSmall1.Text = ""
        lblSmall2.Text = ""
        lblSmall3.Text = ""
        lblSmall4.Text = ""

        ' Light gray is the idle colour that StartupSmallScreen replaces with white.
        pSmall.BackColor = Color.LightGray

    End Sub

    ' Startup big screen
    Private Sub StartupBigScreen()

        'Initalize big screen

        lblBandLabel.Text = "Band"
        ' The caption labels are filled here and blanked by ClearBigScreen, so the big screen
        ' reads as empty until a connection is made.
        lblModeLabel.Text = "Mode"
        lblNotchLabel.Text = "Notch"
        lblAttLabel.Text = "Att"
        lblAGCLabel.Text = "AGC"
        lblTempLabel.Text = "Temp"

        ' lblFreq(0) is skipped here and in ClearBigScreen, so these routines never change its
        ' visibility, while all four lblRx labels are shown.
        For I = 0 To 3
            If I <> 0 Then lblFreq(I).Visible = True
            lblRx(I).Visible = True
        Next I

        ' The eight tbFreq1 controls are shown as a group; the index range must match the arrays
        ' built by CreateControlArrays.
        For I = 0 To 7
            tbFreq1(I).Visible = True
        Next I

        lblDot.Visible = True
        lblMHz.Visible = True
        lblClar.Visible = True
        lblDelta.Visible = True

        ' Five upper and lower button pairs, one for each of F1–F5, whose text ShowMenu fills.
        For I = 0 To 4
            btnMUpper(I).Visible = True
            btnMLower(I).Visible = True
        Next I

        ' The panel turns white here and light gray in ClearBigScreen; DisconnectFromBRIRINEX sets
        ' light gray again.
        pBig.BackColor = Color.White
        ' Sending pBig to the back lets the controls that share its parent draw over it;
        ' ClearBigScreen brings it to the front again to cover them.
        pBig.SendToBack()

    End Sub

    ' Clears big screen
    Private Sub ClearBigScreen()

        'Clear all labels
        lblBandLabel.Text = ""
        ' Caption labels and value labels are both blanked, so no reading from the last session
        ' remains after disconnect.
        lblModeLabel.Text = ""
        lblNotchLabel.Text = ""
        lblAttLabel.Text = ""
        lblAGCLabel.Text = ""
        lblTempLabel.Text = ""
        ' The memory text is cleared and the box hidden below; StartupBigScreen does not show it
        ' again.
        tbMemory.Text = ""

        lblBand.Text = ""
        lblMode.Text = ""
        lblNotch.Text = ""
        lblAtt.Text = ""
        lblAGC.Text = ""
        lblTemp.Text = ""

        ' Same loop shape as StartupBigScreen, including the skip of lblFreq(0).
        For I = 0 To 3
            If I <> 0 Then lblFreq(I).Visible = False
            lblRx(I).Visible = False
        Next I

        For I = 0 To 7
            tbFreq1(I).Visible = False
        Next I

        tbMemory.Visible = False
        lblDot.Visible = False
        lblMHz.Visible = False
        lblClar.Visible = False
        lblDelta.Visible = False

        For I = 0 To 4
            btnMUpper(I).Visible = False
            btnMLower(I).Visible = False
        Next I

        ' Captions of all five button pairs are blanked; ShowMenu writes them again once a menu is
        ' drawn.
        btnMUpper(0).Text = ""
        btnMLower(0).Text = ""
        btnMUpper(1).Text = ""
        btnMLower(1).Text = ""
        btnMUpper(2).Text = ""
        btnMLower(2).Text = ""
        btnMUpper(3).Text = ""
        btnMLower(3).Text = ""
        btnMUpper(4).Text = ""
        btnMLower(4).Text = ""

        ' Light gray plus BringToFront lets the panel hide whatever controls sit behind it on the
        ' same parent.
        pBig.BackColor = Color.LightGray
        pBig.BringToFront()

    End Sub

    ' Connect to BRIRINEX 
    Private Sub ConnectToBRIRINEX()
        ' Try to open port
        If OpenPort(port, RXTIMEOUT, waitperiod, CommLogToolStripMenuItem.Checked) Then
            ' Test connection
            If Len(SendCommandAndReceiveAnswer("$MOD?")) = 0 Then
                ' "$MOD?" serves as a liveness probe: an empty answer means the device did not
                ' reply, so the port is closed again and connect ends with connected unchanged.
                MsgBox("No answer from device.", MsgBoxStyle.OkOnly, AppTitle)
                ' The port is closed before returning so a later connect attempt starts from a
                ' closed port.
                ClosePort(CommLogToolStripMenuItem.Checked)
                Return
            End If
            ' Decide if remote control ist possible
            remotecontrol = Not (SendCommandAndReceiveAnswer("$VRM?") = "0")
            ' enable remote control and limit to rx part
            SendCommandAndReceiveAnswer("$VRU>")
            ' The UI thread pauses half a second after the remote-enable command "$VRU>" before
            ' the memories are read.
            System.Threading.Thread.Sleep(500)
            ' ReadMemories runs before any display or menu is drawn.
            ReadMemories()
            ' Clear clarifier
            SendCommandAndReceiveAnswer("$CLR<")
            ' The local flag is set to match the "$CLR<" just sent, and ShowClarifierState draws
            ' it.
            clarifier = False
            ShowClarifierState()
            ' Clear Preselector Byass state
            BypassPreselectorToolStripMenuItem.Checked = False
            ' The menu check mark is cleared first and "$BYP<" sent after, so the menu and the
            ' radio start out agreeing.
            SendCommandAndReceiveAnswer("$BYP<")
            ' Data is logged only if the comm log is on and either all traffic is logged or no
            ' poll is running. Example: log on, commands-only on, query False gives True.
            ClearBuffer(CommLogToolStripMenuItem.Checked And (Not LogCommandsOnlyToolStripMenuItem.Checked Or Not query))
            ' Constant data is read before the screens are drawn, so the labels hold values the
            ' moment they appear.
            GetConstantTRXData()
            ' show menu
            ShowMenu(actualmenu)
            ' Olive is the unlit standby lamp; DisconnectFromBRIRINEX turns it gold.
            pStandby.BackColor = Color.FromArgb(64, 64, 0)
            ' initalize small screen and big screen
            StartupBigScreen()
            StartupSmallScreen()
            ' connected becomes True only after the whole setup succeeded; the early return above
            ' leaves it unset.
            connected = True
            ' show actual menu
            actualmenu = MENU_MAIN
            ' Whatever page was open before, the session starts on the main page with no pending
            ' selection.
            selectedmenufunction = 0
            ' Redraws with MENU_MAIN, which also reads the current mode and filter for the first
            ' two value buttons.
            ShowMenu(actualmenu)
            ' activate GUI query timers
            tmrGUIQuery.Enabled = True
        Else
            ' A failed open shows a message and leaves connected False, so the Connect menu can be
            ' used again.
            MsgBox("Error opening port.", MsgBoxStyle.OkOnly, AppTitle)
            connected = False
        End If
    End Sub

    ' Disconnect fro BRIRINEX
    Private Sub DisconnectFromBRIRINEX()
        ' The timer is stopped first so no tick sends queries while the port is being closed.
        tmrGUIQuery.Enabled = False
        If connected Then
            ' "$VRU<" undoes the "$VRU>" sent on connect and is sent only while the port is open.
            SendCommandAndReceiveAnswer("$VRU<")
            ClosePort(CommLogToolStripMenuItem.Checked)
            connected = False
        End If

        ' The screens are cleared even when not connected, so this also resets a half-built
        ' display.
        ClearBigScreen()
        ClearSmallScreen()
        ' Every lamp returns to its unlit colour, with standby lit gold.
        pStandby.BackColor = Color.Gold
        pTX.BackColor = Color.FromArgb(64, 0, 0)
        pLocked.BackColor = Color.FromArgb(0, 64, 0)
        pOn.BackColor = Color.FromArgb(0, 64, 0)
        pRemote.BackColor = Color.FromArgb(64, 0, 0)
        pBig.BackColor = Color.LightGray
        ' -1 matches no menu constant, so ShowMenu draws blank captions and queries nothing, and
        ' every F key falls to Case Else.
        actualmenu = -1
    End Sub

    ' Connect to port
    Private Sub ConnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles ConnectToolStripMenuItem.Click

        ' The guard stops a second connect from opening the port again while a session is running.
        If Not connected Then
            ConnectToBRIRINEX()
        End If

    End Sub

    ' End Programm
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
    Handles Me.FormClosed
        ' Same order as the Exit menu: release the radio, then save the settings.
        DisconnectFromBRIRINEX()
        SetParametersToRegistry()
    End Sub

    ' Form loaded
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Create Control Arrays
        CreateControlArrays()
        ' Initalize big screen
        ClearBigScreen()
        ' The memory box colour is set once here; ClearBigScreen only hides and blanks the box.
        tbMemory.BackColor = Color.IndianRed

        ' Initalize SMeter ProgressBar
        pbSMeter.Style = ProgressBarStyle.Blocks
        ' The 0–100 range bounds the bar values that GetVariableTRXData writes from "$PBA?" and
        ' "$SBA?".
        pbSMeter.Minimum = 0
        pbSMeter.Maximum = 100
        pbSMeter.Value = 0
        ' Commands-only logging is checked by default before the stored parameters are read.
        LogCommandsOnlyToolStripMenuItem.Checked = True

        ' initalize option tables
        InitOptionTables()
        ' The option tables are built before the stored parameters are read from the registry.
        GetParametersFromRegistry()

    End Sub

    ' Open dialog to select query interval
    Private Sub QueryIntervalToolStripMenuItem_Click(ByVal sender As System.Object,
                                                     ByVal e As System.EventArgs) _
    Handles QueryIntervalToolStripMenuItem.Click
        ' Set combobox values according to actual value
        frmComboboxSelectionDialog.cbSelection.Items.Clear()
        ' The order of these items is the index used in both Select Case blocks below, so adding
        ' or moving one means changing both mappings.
        frmComboboxSelectionDialog.cbSelection.Items.Add("0ms")
        frmComboboxSelectionDialog.cbSelection.Items.Add("500ms")
        frmComboboxSelectionDialog.cbSelection.Items.Add("1000ms")
        frmComboboxSelectionDialog.cbSelection.Items.Add("1500ms")
        frmComboboxSelectionDialog.cbSelection.Items.Add("2000ms")
        frmComboboxSelectionDialog.Text = "Select GUI Update Interval"
        frmComboboxSelectionDialog.lblQuery.Text = "Interval:"
        Select Case guiqueryinterval
            ' 1 ms is stored for the "0ms" entry because a Windows Forms Timer needs an Interval
            ' above zero, so 0 and 1 both map to index 0.
            Case 0, 1
                frmComboboxSelectionDialog.cbSelection.SelectedIndex = 0
            Case 500
                frmComboboxSelectionDialog.cbSelection.SelectedIndex = 1
            Case 1000
                frmComboboxSelectionDialog.cbSelection.SelectedIndex = 2
            Case 1500
                frmComboboxSelectionDialog.cbSelection.SelectedIndex = 3
            Case 2000
                frmComboboxSelectionDialog.cbSelection.SelectedIndex = 4
        End Select
        ' The dialog is modal; its DialogResult is read from the form after it closes.
        frmComboboxSelectionDialog.ShowDialog()
        ' set selected interval
        If frmComboboxSelectionDialog.DialogResult = Windows.Forms.DialogResult.OK Then
            Select Case frmComboboxSelectionDialog.cbSelection.SelectedIndex
                Case 0
                    ' Choosing "0ms" stores 1, which the first Select Case maps back to "0ms" next
                    ' time.
                    guiqueryinterval = 1
                Case 1
                    guiqueryinterval = 500
                Case 2
                    guiqueryinterval = 1000
                Case 3
                    guiqueryinterval = 1500
                Case 4
                    guiqueryinterval = 2000
            End Select
            ' set timer interval
            tmrGUIQuery.Interval = guiqueryinterval
        End If
    End Sub

    ' GUI query timer activated
    Private Sub tmrGUIQuery_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrGUIQuery.Tick

        ' The timer stays off while the queries run, so slow answers cannot make ticks pile up; it
        ' is switched on again at the end.
        tmrGUIQuery.Enabled = False
        ' Same logging condition as in ConnectToBRIRINEX; query is still False here from the
        ' previous poll.
        ClearBuffer(CommLogToolStripMenuItem.Checked And (Not LogCommandsOnlyToolStripMenuItem.Checked Or Not query))
        GetVariableTRXData()
        ' transmission was just set by GetVariableTRXData, so slow values are read only while
        ' receiving.
        If Not transmission Then GetConstantTRXData()

        ' The interval is applied again on each tick, so a change from the dialog takes effect on
        ' the next cycle.
        tmrGUIQuery.Interval = guiqueryinterval
        tmrGUIQuery.Enabled = True

    End Sub

#Region "Main Buttons handling"

    ' Handle standard F-Click: Preselect Value 1, if pressed select 
    Private Function StandardFClick(key As Integer) As Boolean
        'button clicked the first time for this function?
        If selectedmenufunction <> key Then
            'select
            selectedmenufunction = key
            ' The first press loads the key's current value from actual, e.g. F2 takes actual(1),
            ' and ShowMenu then shows it in gold.
            selectedvalue = actual(key - 1)
            ' True tells the caller that a new selection started, which the VFO page uses to send
            ' its VFO command only once.
            Return True
        Else
            'save
            btnSelect.PerformClick()
            ' The second press of the same key commits through btnSelect and clears the selection,
            ' returning False.
            selectedmenufunction = 0
            Return False
        End If
    End Function

    ' Remote command F1
    Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnF1.Click

        ' Without remote permission from "$VRM?" every F key does nothing, not even a redraw.
        If Not remotecontrol Then Exit Sub

        Select Case actualmenu
            Case MENU_MAIN
                ' In memory mode the band page is blocked, as is the VFO page from F5.
                If Not memorymode Then
                    ' On the main page F1 opens the band page unless memory mode is on.
                    actualmenu = MENU_BAND
                    selectedmenufunction = 0
                Else
                    MsgFuncNotAvailableInMemMode()
                End If
            Case MENU_BAND, MENU_OPTION_MSPEC, MENU_OPTION_AGC, MENU_VFO_SET, MENU_VFO_SPLIT,
                MENU_CONFIG_RX1, MENU_CONFIG_RX1_AUDIO,
                MENU_CONFIG_RX1_AGC_FAST, MENU_CONFIG_RX1_AGC_MEDIUM, MENU_CONFIG_RX1_AGC_SLOW, MENU_CONFIG_RX2,
                MENU_CONFIG_TX1_VOX, MENU_CONFIG_TX1_AUDIO_TXEQL, MENU_CONFIG_TX1_AUDIO_FILTER,
                MENU_CONFIG_TX2, MENU_CONFIG_SYST2, MENU_CONFIG_SYST1_TEST_2TONE, MENU_CONFIG_SYST1_TEST_SCAN,
                MENU_CONFIG_SYST2_REFCLK, MENU_NOISE
                ' On these pages F1 selects or commits the first value.
                StandardFClick(1)
            Case MENU_OPTION
                actualmenu = MENU_OPTION_AGC
                selectedmenufunction = 0
            Case MENU_VFO
                If StandardFClick(1) Then
                    ' The VFO command is sent only on the first press, when StandardFClick returns
                    ' True.
                    SendCommandAndReceiveAnswer("$VO1%")
                End If
            ' Keys that lead to a submenu go one level down and clear any pending selection; going
            ' back is done with F5.
            Case MENU_CONFIG
                actualmenu = MENU_CONFIG_RX1
                selectedmenufunction = 0
            Case MENU_CONFIG_RX1_AGC
                actualmenu = MENU_CONFIG_RX1_AGC_FAST
                selectedmenufunction = 0
            Case MENU_CONFIG_TX1
                actualmenu = MENU_CONFIG_TX1_VOX
                selectedmenufunction = 0
            Case MENU_CONFIG_TX1_AUDIO
                actualmenu = MENU_CONFIG_TX1_AUDIO_TXEQL
                selectedmenufunction = 0
            Case MENU_CONFIG_SYST1
                actualmenu = MENU_CONFIG_SYST1_TEST
                selectedmenufunction = 0
            Case MENU_CONFIG_SYST1_TEST
                actualmenu = MENU_CONFIG_SYST1_TEST_2TONE
                selectedmenufunction = 0
            ' On pages with no F1 action the key only cancels a pending selection.
            Case Else
                selectedmenufunction = 0
        End Select

        ' Every press ends with a redraw, so captions and highlighting follow the new state.
        ShowMenu(actualmenu)

    End Sub

    ' Remote control F2
    Private Sub btnF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnF2.Click

        If Not remotecontrol Then Exit Sub

        Select Case actualmenu
            ' On the main page F2 selects the MODE value rather than opening a page.
            Case MENU_MAIN, MENU_BAND, MENU_OPTION, MENU_OPTION_MSPEC, MENU_OPTION_AGC, MENU_VFO_SET, MENU_VFO_SPLIT,
                MENU_CONFIG_RX1_AUDIO, MENU_CONFIG_RX1_AGC_FAST,
                MENU_CONFIG_RX1_AGC_MEDIUM, MENU_CONFIG_RX1_AGC_SLOW, MENU_CONFIG_RX2, MENU_CONFIG_TX1, MENU_CONFIG_TX1_AUDIO_TXEQL,
                MENU_CONFIG_TX1_AUDIO_FILTER,
                MENU_CONFIG_TX2, MENU_CONFIG_SYST1, MENU_CONFIG_SYST1_TEST_2TONE, MENU_CONFIG_SYST1_TEST_SCAN, MENU_CONFIG_SYST2_REFCLK, MENU_NOISE
                ' Same two-press select and commit as F1, using slot 2.
                StandardFClick(2)
            Case MENU_VFO
                If StandardFClick(2) Then
                    SendCommandAndReceiveAnswer("$VO2%")
                End If
            ' On the config page F2 opens the TX branch; F1 opens RX and F4 opens SYSTEM.
            Case MENU_CONFIG
                actualmenu = MENU_CONFIG_TX1
                selectedmenufunction = 0
            Case MENU_CONFIG_RX1
                actualmenu = MENU_CONFIG_RX1_AUDIO
                selectedmenufunction = 0
            Case MENU_CONFIG_RX1_AGC
                actualmenu = MENU_CONFIG_RX1_AGC_MEDIUM
                selectedmenufunction = 0
            Case MENU_CONFIG_TX1_AUDIO
                actualmenu = MENU_CONFIG_TX1_AUDIO_FILTER
                selectedmenufunction = 0
            Case MENU_CONFIG_SYST2
                actualmenu = MENU_CONFIG_SYST2_REFCLK
                selectedmenufunction = 0
            Case MENU_CONFIG_SYST1_TEST
                actualmenu = MENU_CONFIG_SYST1_TEST_SCAN
                selectedmenufunction = 0
            Case Else
                selectedmenufunction = 0
        End Select

        ShowMenu(actualmenu)

    End Sub

    ' Remote control F3
    Private Sub btnF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnF3.Click

        If Not remotecontrol Then Exit Sub

        Select Case actualmenu
            Case MENU_MAIN, MENU_BAND, MENU_OPTION, MENU_OPTION_MSPEC, MENU_OPTION_AGC, MENU_VFO_SET, MENU_VFO_SPLIT,
                MENU_CONFIG_RX1_AUDIO, MENU_CONFIG_RX1_AGC_FAST,
                MENU_CONFIG_RX1_AGC_MEDIUM, MENU_CONFIG_RX1_AGC_SLOW, MENU_CONFIG_RX2, MENU_CONFIG_TX1, MENU_CONFIG_TX1_AUDIO,
                MENU_CONFIG_TX1_AUDIO_TXEQL, MENU_CONFIG_TX2, MENU_CONFIG_SYST1_TEST, MENU_CONFIG_SYST1_TEST_2TONE,
                MENU_CONFIG_SYST1_TEST_SCAN,
                MENU_CONFIG_SYST2_REFCLK
                ' On the main page this selects FILTER, whose displayed value ShowMenu reloads
                ' from the radio while it is selected.
                StandardFClick(3)
            Case MENU_VFO
                If StandardFClick(3) Then
                    ' As with F1 and F2, the VFO command goes out only when a new selection
                    ' starts.
                    SendCommandAndReceiveAnswer("$VO3%")
                End If
            Case MENU_CONFIG_RX1
                ' Inside RX1, F3 opens the AGC page, and on that page it picks the slow set.
                actualmenu = MENU_CONFIG_RX1_AGC
                selectedmenufunction = 0
            Case MENU_CONFIG_RX1_AGC
                actualmenu = MENU_CONFIG_RX1_AGC_SLOW
                selectedmenufunction = 0
            Case Else
                selectedmenufunction = 0
        End Select

        ShowMenu(actualmenu)

    End Sub

    ' Remote control F4
    Private Sub btnF4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnF4.Click

        If Not remotecontrol Then Exit Sub

        Select Case actualmenu
            ' On the main page F4 opens the option page.
            Case MENU_MAIN
                actualmenu = MENU_OPTION
                selectedmenufunction = 0
            Case MENU_BAND, MENU_OPTION_AGC, MENU_VFO_SET, MENU_VFO_SPLIT,
                MENU_CONFIG_RX1_AUDIO, MENU_CONFIG_TX1_VOX, MENU_CONFIG_TX1_AUDIO, MENU_CONFIG_TX2,
                MENU_CONFIG_SYST1_TEST_SCAN
                StandardFClick(4)
            Case MENU_OPTION
                actualmenu = MENU_OPTION_MSPEC
                selectedmenufunction = 0
            Case MENU_OPTION_MSPEC
                ' The M-SPEC page uses its own F4 handling because only the CW and SSB families
                ' have a fourth option.
                If selectedmenufunction <> 4 Then
                    selectedmenufunction = 4
                    Select Case ArrayIndex(mode, actualmode)
                        Case CWR, CW
                            ' Both mode families start from actual(3), the fourth slot that
                            ' ShowMenu filled.
                            selectedvalue = actual(3)
                        Case LSB, USB, SSB
                            selectedvalue = actual(3)
                        Case Else
                            ' In AM and FM the fourth slot has no function, so the press is
                            ' ignored.
                            selectedmenufunction = 0
                    End Select
                Else
                    ' A second press commits the selected value through btnSelect.
                    btnSelect.PerformClick()
                End If

            Case MENU_VFO
                If StandardFClick(4) Then
                    SendCommandAndReceiveAnswer("$VO4%")
                End If
            Case MENU_CONFIG
                actualmenu = MENU_CONFIG_SYST1
                selectedmenufunction = 0
            Case MENU_CONFIG_RX1
                ' MENU_CONFIG_RX1_DATA has only BACK; F5 returns from it to RX1.
                actualmenu = MENU_CONFIG_RX1_DATA
                selectedmenufunction = 0
            Case MENU_CONFIG_TX1
                actualmenu = MENU_CONFIG_TX1_AUDIO
                selectedmenufunction = 0
            Case Else
                selectedmenufunction = 0
        End Select

        ShowMenu(actualmenu)

    End Sub

    ' Remote control F5
    Private Sub btnF5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnF5.Click

        If Not remotecontrol Then Exit Sub

        Select Case actualmenu
            Case MENU_MAIN, MENU_VFO_SET, MENU_VFO_SPLIT
                ' F5 opens the VFO page from the main page and from the VFO set and split pages,
                ' but not in memory mode.
                If Not memorymode Then
                    actualmenu = MENU_VFO
                    selectedmenufunction = 0
                Else
                    MsgFuncNotAvailableInMemMode()
                End If
            ' These pages return to the root page.
            Case MENU_BAND, MENU_OPTION, MENU_VFO, MENU_CONFIG, MENU_NOISE
                actualmenu = MENU_MAIN
                selectedmenufunction = 0
            Case MENU_OPTION_MSPEC
                ' In CW modes the fifth M-SPEC key is DECODER; in every other mode it is BACK to
                ' the option page.
                Select Case ArrayIndex(mode, actualmode)
                    Case CWR, CW
                        StandardFClick(5)
                    Case Else
                        actualmenu = MENU_OPTION
                        selectedmenufunction = 0
                End Select
            Case MENU_OPTION_AGC
                actualmenu = MENU_OPTION
                selectedmenufunction = 0
            Case MENU_CONFIG_RX1
                ' RX1 and RX2 point to each other through F5, as do TX1 and TX2 and SYST1 and
                ' SYST2, so F5 toggles between the two halves.
                actualmenu = MENU_CONFIG_RX2
                selectedmenufunction = 0
            Case MENU_CONFIG_RX1_AUDIO, MENU_CONFIG_RX1_AGC, MENU_CONFIG_RX1_DATA
                actualmenu = MENU_CONFIG_RX1
                selectedmenufunction = 0
            ' The three AGC set pages all go back to their shared AGC page.
            Case MENU_CONFIG_RX1_AGC_FAST, MENU_CONFIG_RX1_AGC_MEDIUM, MENU_CONFIG_RX1_AGC_SLOW
                actualmenu = MENU_CONFIG_RX1_AGC
                selectedmenufunction = 0
            Case MENU_CONFIG_RX2
                actualmenu = MENU_CONFIG_RX1
                selectedmenufunction = 0
            Case MENU_CONFIG_TX1
                actualmenu = MENU_CONFIG_TX2
                selectedmenufunction = 0
            Case MENU_CONFIG_TX2, MENU_CONFIG_TX1_VOX, MENU_CONFIG_TX1_AUDIO
                actualmenu = MENU_CONFIG_TX1
                selectedmenufunction = 0
            Case MENU_CONFIG_TX1_AUDIO_TXEQL, MENU_CONFIG_TX1_AUDIO_FILTER
                actualmenu = MENU_CONFIG_TX1_AUDIO
                selectedmenufunction = 0
            ' SYST1 and the reference-clock page both lead to SYST2.
            Case MENU_CONFIG_SYST1, MENU_CONFIG_SYST2_REFCLK
                actualmenu = MENU_CONFIG_SYST2
                selectedmenufunction = 0
            ' SYST2 and the test page both lead back to SYST1.
            Case MENU_CONFIG_SYST2, MENU_CONFIG_SYST1_TEST
                actualmenu = MENU_CONFIG_SYST1
                selectedmenufunction = 0
            Case MENU_CONFIG_SYST1_TEST_2TONE, MENU_CONFIG_SYST1_TEST_SCAN
                actualmenu = MENU_CONFIG_SYST1_TEST
                selectedmenufunction = 0
            ' Any page not listed only drops the pending selection.
            Case Else
                selectedmenufunction = 0
        End Select

        ShowMenu(actualmenu)

    End Sub

#End Region

    ' Draws a menu page: btnMLower(i) names what F(i+1) does there, btnMUpper(i) shows its value,
    ' read from the radio with "$<code>?", or the value being chosen, marked
    Private Sub ShowMenu(ByVal menu As Integer)

        ' Both arrays start blank, so a menu value with no case, such as -1, draws empty captions
        ' and sends no query.
        Dim names() As String = {"", "", "", "", ""}
        Dim codes() As String = {"", "", "", "", ""}
        ' The AGC letter is computed for every call but is used only by the three AGC set pages.
        Dim agc As String = AGCLetter(menu)

        Select Case menu
            Case MENU_MAIN
                names = {"BAND", "MODE", "FILTER", "OPTION", "VFO"}
                codes = {"", "MOD", "", "", ""}
            Case MENU_NOISE
                names = {"NB1", "NB2", "", "", "BACK"}
                codes = {"NB1", "NB2", "", "", ""}
            Case MENU_BAND
                names = {"WIDE", "HAM", "BRCST", "", "BACK"}
                codes = {"BWD", "BHM", "BBC", "", ""}
            Case MENU_OPTION
                names = {"AGC", "ATT", "PREAMP", "M-SPEC", "BACK"}
                codes = {"", "OAT", "OPA", "", ""}
            Case MENU_OPTION_AGC
                names = {"AGC AM", "AGC SSB", "AGC CW", "THRSLD", "BACK"}
                codes = {"OAA", "OAS", "OAC", "OAD", ""}
            Case MENU_OPTION_MSPEC
                ' the same keys set other options in each mode
                Select Case ArrayIndex(mode, actualmode)
                    Case CWR, CW
                        names = {"BFO", "KEYER", "SPEED", "QSK", "DECODER"}
                        codes = {"OBF", "OKY", "OSP", "OQK", "ODC"}
                    Case LSB, USB, SSB
                        names = {"PBT", "EQ LOW", "EQ MID", "EQ HIGH", "BACK"}
                        codes = {"OPT", "OEL", "OEM", "OEH", ""}
                    Case AM, AMSL, AMSU
                        names = {"DEMOD", "NC", "TONE", "", "BACK"}
                        codes = {"ODM", "ONC", "OTN", "", ""}
                    Case FM
                        names = {"SQUELCH", "DE-EMPH", "AFC", "", "BACK"}
                        codes = {"OSQ", "ODE", "OAF", "", ""}
                End Select
            Case MENU_VFO
                names = {"VFO A", "VFO B", "VFO C", "VFO D", "BACK"}
                codes = {"VO1", "VO2", "VO3", "VO4", ""}
            Case MENU_CONFIG
                names = {"RX", "TX", "", "SYSTEM", "BACK"}
            Case MENU_CONFIG_RX1
                names = {"ANT.", "AUDIO", "AGC", "DATA", "RX2"}
                codes = {"CAN", "", "", "", ""}
            Case MENU_CONFIG_RX1_AUDIO
                names = {"A.OUT", "B.OUT", "VOIP", "LN.OUT", "BACK"}
                codes = {"VR1", "VR2", "VR3", "VR4", ""}
            Case MENU_CONFIG_RX1_AGC
                names = {"FAST", "MEDIUM", "SLOW", "", "BACK"}
            Case MENU_CONFIG_RX1_AGC_FAST, MENU_CONFIG_RX1_AGC_MEDIUM, MENU_CONFIG_RX1_AGC_SLOW
                names = {"ATTACK", "HOLD", "DECAY", "", "BACK"}
                ' The letter is placed between C and the suffix, so a letter X would give the
                ' codes CXA, CXH and CXD.
                codes = {"C" & agc & "A", "C" & agc & "H", "C" & agc & "D", "", ""}
            Case MENU_CONFIG_RX1_DATA
                names = {"", "", "", "", "BACK"}
            Case MENU_CONFIG_RX2
                names = {"PS F.", "CAL F.", "TEST", "", "RX1"}
                codes = {"VPF", "VPC", "VTP", "", ""}
            Case MENU_CONFIG_TX1
                names = {"VOX", "P.ENH", "POWER", "AUDIO", "TX2"}
                codes = {"", "CTL", "CTP", "", ""}
            Case MENU_CONFIG_TX1_VOX
                names = {"VOX", "", "", "HOLD", "BACK"}
                codes = {"OVO", "", "", "OVH", ""}
            Case MENU_CONFIG_TX1_AUDIO
                names = {"TX EQ", "FILTER", "SOURCE", "MIC GAIN", "BACK"}
                codes = {"", "", "CTS", "CMG", ""}
            Case MENU_CONFIG_TX1_AUDIO_TXEQL
                names = {"EQ LOW", "EQ MID", "EQ HIGH", "", "BACK"}
                codes = {"CEL", "CEM", "CEH", "", ""}
            Case MENU_CONFIG_TX1_AUDIO_FILTER
                names = {"TX LOW", "TX HIGH", "", "", "BACK"}
                codes = {"CFL", "CTH", "", "", ""}
            Case MENU_CONFIG_TX2
                names = {"TX AS", "TUNE PWR", "TX DEL", "CRSP", "TX1"}
                codes = {"CTA", "CTT", "CTD", "CPC", ""}
            Case MENU_CONFIG_SYST1
                names = {"TEST", "VFO SET", "", "", "SYST2"}
                codes = {"", "VST", "", "", ""}
            Case MENU_CONFIG_SYST1_TEST
                names = {"2TONE", "SCAN", "PAMON", "", "BACK"}
                codes = {"", "", "CBS", "", ""}
            Case MENU_CONFIG_SYST1_TEST_2TONE
                names = {"2TONE", "TONE F1", "TONE F2", "", "BACK"}
                codes = {"CTO", "CT1", "CT2", "", ""}
            Case MENU_CONFIG_SYST1_TEST_SCAN
                names = {"SCAN", "SCAN F1", "SCAN F2", "STEP", "BACK"}
                codes = {"CSC", "CSB", "CSE", "CSP", ""}
            Case MENU_CONFIG_SYST2
                names = {"S-METER", "REF CLK", "", "", "SYST1"}
                codes = {"CST", "", "", "", ""}
            Case MENU_CONFIG_SYST2_REFCLK
                names = {"EXT CLK", "CLK SRC", "REF OUT", "", "BACK"}
                codes = {"CCE", "CCS", "CCA", "", ""}
        End Select

        For i = 0 To 4
            ' Each slot is blanked first, then filled by a "$<code>?" query where a code exists.
            ' For example "OAT" sends "$OAT?".
            actual(i) = ""
            If Len(codes(i)) > 0 Then actual(i) = SendCommandAndReceiveAnswer("$" & codes(i) & "?")
        Next i

        If menu = MENU_MAIN Then
            ' The MODE answer holds mode and filter together. GetFilter takes the filter into slot
            ' 2, and slot 1 keeps only the first word, e.g. "USB".
            actual(2) = GetFilter(actual(1))
            actual(1) = Split(actual(1), " ")(0)
            ' the filter steps on the radio at once, so a chosen FILTER shows the radio's filter
            If selectedmenufunction = 3 Then selectedvalue = actual(2)
        End If

        For i = 0 To 4
            btnMLower(i).Text = names(i)
            ' The selected slot shows the pending value on gold, and every other slot shows what
            ' the radio reported on white.
            If selectedmenufunction = i + 1 Then
                btnMUpper(i).Text = selectedvalue
                btnMUpper(i).BackColor = Color.Gold
            Else
                btnMUpper(i).Text = actual(i)
                btnMUpper(i).BackColor = Color.White
            End If
        Next i

    End Sub

    ' Move selection up
    Private Sub SelectionSaveUp(ByVal menufunction As Integer, ByVal limit As Integer, ByVal values As Array, ByVal cmd As String)
        ' Steps up by sending cmd to the radio and showing the value it answers, but only while
        ' the current value sits below limit in values.
        Dim index As Integer

        index = ArrayIndex(values, selectedvalue)
        If index < limit Then
            ' The radio's answer, not a value taken from the table, becomes both the stored and
            ' the selected value, so the display follows what the radio took.
            actual(menufunction - 1) = SendCommandAndReceiveAnswer(cmd)
            selectedvalue = actual(menufunction - 1)
            ShowMenu(actualmenu)
        End If

    End Sub


    ' Move selection down
    Private Sub SelectionSaveDown(ByVal menufunction As Integer, ByVal values As Array, ByVal cmd As String)
        ' Same as SelectionSaveUp in the other direction, allowed only while the current value's
        ' index is above 1.
        Dim index As Integer

        index = ArrayIndex(values, selectedvalue)
        If index > 1 Then
            actual(menufunction - 1) = SendCommandAndReceiveAnswer(cmd)
            selectedvalue = actual(menufunction - 1)
            ShowMenu(actualmenu)
        End If

    End Sub


    ' Move selection up
    Private Sub SelectionMoveUp(ByVal menufunction As Integer, ByVal limit As Integer, ByVal values As Array)
        ' Changes only the pending value on screen: the next entry in values is taken, and nothing
        ' is sent until the selection is committed.
        Dim index As Integer

        index = ArrayIndex(values, selectedvalue)
        If index < limit Then
            ' Example: index 2 with limit 5 picks values(3). At limit or above, the value stays
            ' where it is.
            selectedvalue = values(index + 1)
            btnMUpper(menufunction - 1).Text = selectedvalue
        End If

    End Sub


    ' Move selection down
    Private Sub SelectionMoveDown(ByVal menufunction As Integer, ByVal values As Array)
        ' Moves the pending value back one entry in values while its index is above 1, changing
        ' only the upper button text.
        Dim index As Integer

        index = ArrayIndex(values, selectedvalue)
        If index > 1 Then
            selectedvalue = values(index - 1)
            btnMUpper(menufunction - 1).Text = selectedvalue
        End If

    End Sub

End Class
