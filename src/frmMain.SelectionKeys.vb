' Handles the up and down selection buttons of the remote-control menu. Each click reads the
' current menu page (actualmenu) and the highlighted function slot (selectedmenufunction), then
' steps the matching value list. Most slots go through SelectionMoveUp/SelectionMoveDown or
' SelectionSaveUp/SelectionSaveDown; the Save variants also take a device command whose last
' character is '>' for up and '<' for down. The main menu's mode and filter slots are handled
' inline, and both handlers finish by calling ClearBuffer and GetConstantTRXData. AbsoluteSelect
' sends a value by its position in a list instead of stepping.
Option Strict On
Option Explicit On

Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Moving"
    ''' <summary>
    ''' Steps the value of the highlighted function one entry upward. The pair (actualmenu,
    ''' selectedmenufunction) picks both the value list and, for Save slots, the command sent; any
    ''' pair not listed below falls through to the shared tail without changing anything.
    ''' </summary>
    Private Sub btnSelUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelUp.Click

        ' Without remote control the whole click is ignored, including the ClearBuffer and
        ' GetConstantTRXData calls at the end.
        If Not remotecontrol Then Exit Sub

        Dim i, fil As Integer

        ' Function numbers are only meaningful per page: slot 2 on MENU_MAIN is the mode, while
        ' slot 2 on MENU_BAND is the ham band list.
        Select Case actualmenu
            Case MENU_MAIN
                Select Case selectedmenufunction
                    ' Mode selection only moves the preview value shown on btnMUpper(1); no
                    ' command goes to the device here, so the radio's mode is unchanged by this
                    ' button.
                    Case 2
                        i = ArrayIndex(mode, selectedvalue)
                        ' The mode list is stepped by position, and ArrayIndex gives the position
                        ' of selectedvalue within mode. With MAX_MODES = 8 and the current value
                        ' at position 8, the test fails and the selection stays put instead of
                        ' reading past the end.
                        If i < MAX_MODES Then
                            selectedvalue = mode(i + 1)
                            btnMUpper(1).Text = selectedvalue
                        End If
                    Case 3
                        i = ArrayIndex(mode, actualmode)     ' 1. Wert aktueller Modus
                        ' The current filter is not cached. It is read back from the device's
                        ' "$MOD?" answer, then located as a column in mode i's row of the filter
                        ' table, so fil reflects the radio's real state on every click.
                        fil = FilterIndex(i, GetFilter(SendCommandAndReceiveAnswer("$MOD?")))
                        ' MAX_FILTERS is the highest column a step may reach. The check on the next
                        ' entry being non-empty also stops at the last filter defined for this
                        ' mode.
                        If fil + 1 <= MAX_FILTERS Then
                            If Len(filter(i, fil + 1)) > 0 Then
                                ' Each mode group has its own step command: CW-R and CW, LSB to
                                ' SSB, AM to AM-SU, and FM.
                                Select Case i
                                    ' The group cases use the same mode index constants as the
                                    ' filter table row, so a mode outside these groups sends
                                    ' nothing but still redraws the menu.
                                    Case CWR, CW
                                        SendCommandAndReceiveAnswer("$FLC>")
                                    Case LSB, USB, SSB
                                        SendCommandAndReceiveAnswer("$FLS>")
                                    Case AM, AMSL, AMSU
                                        SendCommandAndReceiveAnswer("$FLA>")
                                    Case FM
                                        SendCommandAndReceiveAnswer("$FLF>")
                                End Select
                                ' The menu is redrawn only after a step command was sent, so the
                                ' shown filter matches what the device now reports.
                                ShowMenu(actualmenu)
                            End If
                        End If
                End Select

            ' Each band slot has its own list and upper bound. SelectionMoveUp receives the slot
            ' number so it can update that slot, the bound to stop at, and the list to step
            ' through.
            Case MENU_BAND
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveUp(1, MAX_WIDEBANDS, wideband)
                    Case 2
                        SelectionMoveUp(2, MAX_HAMBANDS, hamband)
                    Case 3
                        SelectionMoveUp(3, MAX_BRCSTBANDS, brcstband)
                End Select

            ' Only slots 2 and 3 react on this page; slot 1 is left to the fall-through.
            Case MENU_OPTION
                Select Case selectedmenufunction
                    Case 2
                        SelectionMoveUp(2, MAX_ATTSELECTIONS, attselection)
                    Case 3
                        SelectionMoveUp(3, MAX_PAMPSELECTIONS, pampselection)
                End Select

            Case MENU_OPTION_MSPEC
                ' The meaning of each slot on this page depends on the active mode. For example,
                ' slot 2 is the keyer in CW, the low EQ band in SSB, the noise setting in AM and
                ' de-emphasis in FM, so the mode index is resolved first.
                i = ArrayIndex(mode, actualmode)
                Select Case i
                    Case CWR, CW
                        Select Case selectedmenufunction
                            Case 1
                                ' SelectionSaveUp differs from SelectionMoveUp by the extra
                                ' command string, so each of these steps is also sent to the
                                ' device with the given '>' command.
                                SelectionSaveUp(1, MAX_BFOSELECTIONS, bfoselection, "$OBF>")
                            Case 2
                                SelectionSaveUp(2, MAX_KEYERSELECTIONS, keyerselection, "$OKY>")
                            Case 3
                                SelectionSaveUp(3, MAX_SPEEDSELECTIONS, speedselection, "$OSP>")
                            Case 4
                                SelectionSaveUp(4, MAX_QSKSELECTIONS, qskselection, "$OQK>")
                            Case 5
                                SelectionSaveUp(5, MAX_ONOFFSELECTIONS, onoffselection, "$ODC>")
                        End Select
                    Case LSB, USB, SSB
                        Select Case selectedmenufunction
                            Case 1
                                SelectionSaveUp(1, MAX_PBTSELECTIONS, pbtselection, "$OPT>")
                            Case 2
                                ' The three SSB EQ bands share one value list (eqselection) and
                                ' one bound. Only the command letter distinguishes low, mid and
                                ' high.
                                SelectionSaveUp(2, MAX_EQSELECTIONS, eqselection, "$OEL>")
                            Case 3
                                SelectionSaveUp(3, MAX_EQSELECTIONS, eqselection, "$OEM>")
                            Case 4
                                SelectionSaveUp(4, MAX_EQSELECTIONS, eqselection, "$OEH>")
                        End Select
                    Case AM, AMSL, AMSU
                        Select Case selectedmenufunction
                            Case 1
                                SelectionSaveUp(1, MAX_DEMODSELECTIONS, demodselection, "$ODM>")
                            Case 2
                                SelectionSaveUp(2, MAX_ONOFFSELECTIONS, onoffselection, "$ONC>")
                            Case 3
                                SelectionSaveUp(3, MAX_TONESELECTIONS, toneselection, "$OTN>")
                        End Select
                    Case FM
                        Select Case selectedmenufunction
                            Case 1
                                SelectionSaveUp(1, MAX_SQLCHSELECTIONS, sqlchselection, "$OSQ>")
                            Case 2
                                SelectionSaveUp(2, MAX_DEEMPSELECTIONS, deempselection, "$ODE>")
                            Case 3
                                SelectionSaveUp(3, MAX_ONOFFSELECTIONS, onoffselection, "$OAF>")
                        End Select
                End Select

            ' Attack, sustain and decay-style slots 1 to 3 share agcselection; slot 4 uses its own
            ' threshold list and bound.
            Case MENU_OPTION_AGC
                Select Case selectedmenufunction
                    Case 1
                        SelectionSaveUp(1, MAX_AGCSELECTIONS, agcselection, "$OAA>")
                    Case 2
                        SelectionSaveUp(2, MAX_AGCSELECTIONS, agcselection, "$OAS>")
                    Case 3
                        SelectionSaveUp(3, MAX_AGCSELECTIONS, agcselection, "$OAC>")
                    Case 4
                        SelectionSaveUp(4, MAX_TRSLDSELECTIONS, trsldselection, "$OAD>")
                End Select

            ' All four VFO slots step the same on/off list, so each slot toggles within the same
            ' two-state set; only the slot number passed tells them apart.
            Case MENU_VFO
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveUp(1, MAX_ONOFFSELECTIONS, onoffselection)
                    Case 2
                        SelectionMoveUp(2, MAX_ONOFFSELECTIONS, onoffselection)
                    Case 3
                        SelectionMoveUp(3, MAX_ONOFFSELECTIONS, onoffselection)
                    Case 4
                        SelectionMoveUp(4, MAX_ONOFFSELECTIONS, onoffselection)
                End Select

            ' The receiver configuration pages use plain moves without a command string, unlike
            ' the option pages above.
            Case MENU_CONFIG_RX1
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveUp(1, MAX_ANTSELECTIONS, antselection)
                End Select
            Case MENU_CONFIG_RX1_AUDIO
                Select Case selectedmenufunction
                    Case 1  ' Audio out A
                        SelectionMoveUp(1, MAX_CFGRXOUTASELECTIONS, cfgrxoutaselection)

                    Case 2  ' Audio out B
                        SelectionMoveUp(2, MAX_CFGRXOUTBSELECTIONS, cfgrxoutbselection)
                    Case 3
                        SelectionMoveUp(3, MAX_ONOFFSELECTIONS, onoffselection)
                    Case 4  ' Line out
                        SelectionMoveUp(4, MAX_CFGRXLNOUTSELECTIONS, cfgrxlnoutselection)
                End Select
            ' Fast, medium and slow AGC configuration pages share one branch. The same attack,
            ' hold and decay lists are stepped whatever AGC speed page is open.
            Case MENU_CONFIG_RX1_AGC_FAST, MENU_CONFIG_RX1_AGC_MEDIUM, MENU_CONFIG_RX1_AGC_SLOW
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveUp(1, MAX_ATTACKSELECTIONS, attackselection)
                    Case 2
                        SelectionMoveUp(2, MAX_HOLDSELECTIONS, holdselection)
                    Case 3
                        SelectionMoveUp(3, MAX_DECAYSELECTIONS, decayselection)

                End Select

            Case MENU_CONFIG_RX2
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveUp(1, MAX_PSEL2SELECTIONS, psel2selection)
                    Case 2
                        SelectionMoveUp(2, MAX_CALSELECTIONS, calselection)
                    Case 3
                        SelectionMoveUp(3, MAX_TESTSELECTIONS, testselection)
                End Select

                ' ============================================
                ' MENU_CONFIG_TX
            Case MENU_CONFIG_TX1
                ' Slot 1 of this page is not handled, so the arrow keys do nothing there.
                Select Case selectedmenufunction
                    Case 2
                        SelectionSaveUp(2, MAX_PENHSELECTIONS, penhselection, "$CTL>")
                    Case 3
                        SelectionSaveUp(3, MAX_PWRSELECTIONS, pwrselection, "$CTP>")
                End Select
            Case MENU_CONFIG_TX1_VOX
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveUp(1, MAX_ONOFFSELECTIONS, onoffselection)
                    ' Slots 2 and 3 are matched on purpose but do nothing, which keeps them from
                    ' reaching any other branch.
                    Case 2, 3
                    Case 4
                        SelectionMoveUp(4, MAX_VOXHOLDSELECTIONS, voxholdselection)
                End Select
            Case MENU_CONFIG_TX1_AUDIO
                Select Case selectedmenufunction
                    Case 3
                        SelectionMoveUp(3, MAX_SOURCESELECTIONS, sourceselection)
                    Case 4  ' Micgain
                        SelectionMoveUp(4, MAX_MGAINSELECTIONS, mgainselection)
                End Select
            Case MENU_CONFIG_TX1_AUDIO_TXEQL
                Select Case selectedmenufunction
                    Case 1  ' EQ Low
                        SelectionSaveUp(1, MAX_EQSELECTIONS, eqselection, "$CEL>")
                    Case 2  ' EQ Mid
                        SelectionSaveUp(2, MAX_EQSELECTIONS, eqselection, "$CEM>")
                    Case 3  ' EQ High
                        SelectionSaveUp(3, MAX_EQSELECTIONS, eqselection, "$CEH>")
                End Select
            Case MENU_CONFIG_TX1_AUDIO_FILTER
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveUp(1, MAX_TXFILLOWSELECTIONS, txfillowselection)
                    Case 2
                        SelectionMoveUp(2, MAX_TXFILHISELECTIONS, txfilhiselection)
                End Select

                ' MENU_CONFIG_TX2
            Case MENU_CONFIG_TX2
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveUp(1, MAX_ANTSSELECTIONS, antsselection)
                    Case 2
                        ' The bound and the list for this slot come from different constants and
                        ' names than slot 3 on MENU_CONFIG_TX1, though the list itself is the same
                        ' variable.
                        SelectionSaveUp(2, MAX_TPWRSELECTIONS, pwrselection, "$CTT>")
                    Case 3
                        SelectionSaveUp(3, MAX_TXDELSELECTIONS, txdelselection, "$CTD>")
                    Case 4
                        SelectionMoveUp(4, MAX_ONOFFSELECTIONS, onoffselection)
                End Select

            Case MENU_CONFIG_SYST1
                Select Case selectedmenufunction
                    Case 2
                        SelectionMoveUp(2, MAX_VFOSETSELECTIONS, vfosetselection)
                End Select
            Case MENU_CONFIG_SYST2
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveUp(1, MAX_SMETERSELECTIONS, smeterselection)
                End Select
            Case MENU_CONFIG_SYST1_TEST
                Select Case selectedmenufunction
                    Case 3
                        ' Only slot 3 of the test page is steppable with the arrow keys.
                        SelectionMoveUp(3, MAX_PAMONSELECTIONS, pamonselection)
                End Select
            Case MENU_CONFIG_SYST1_TEST_2TONE
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveUp(1, MAX_ONOFFSELECTIONS, onoffselection)
                    Case 2
                        SelectionMoveUp(2, MAX_TONEF1SELECTIONS, tonef1selection)
                    Case 3
                        SelectionMoveUp(3, MAX_TONEF2SELECTIONS, tonef2selection)
                End Select
            Case MENU_CONFIG_SYST1_TEST_SCAN
                Select Case selectedmenufunction
                    Case 1
                        ' Scan mode, both scan limits and the step size each have their own list
                        ' and bound.
                        SelectionMoveUp(1, MAX_SCANSELECTIONS, scanselection)
                    Case 2
                        SelectionMoveUp(2, MAX_SCANF1SELECTIONS, scanf1selection)
                    Case 3
                        SelectionMoveUp(3, MAX_SCANF2SELECTIONS, scanf2selection)
                    Case 4
                        SelectionMoveUp(4, MAX_SCANSTEPSELECTIONS, scanstepselection)
                End Select
            Case MENU_CONFIG_SYST2_REFCLK
                Select Case selectedmenufunction
                    Case 1
                        ' The reference clock page steps two dedicated lists, and its third slot
                        ' reuses the shared on/off list.
                        SelectionMoveUp(1, MAX_EXTCLKSELECTIONS, extclkselection)
                    Case 2
                        SelectionMoveUp(2, MAX_CLKSOURCESELECTIONS, clksourceselection)
                    Case 3
                        SelectionMoveUp(3, MAX_ONOFFSELECTIONS, onoffselection)
                End Select
            Case MENU_NOISE
                Select Case selectedmenufunction
                    Case 1
                        ' Both noise slots use the shared on/off list, so each only switches
                        ' between its two states.
                        SelectionMoveUp(1, MAX_ONOFFSELECTIONS, onoffselection)
                    Case 2
                        SelectionMoveUp(2, MAX_ONOFFSELECTIONS, onoffselection)
                End Select
        End Select

        ' The flag passed is True only when communication logging is checked and either
        ' commands-only logging is off or query is False. For example, logging on, commands-only
        ' on and query True gives False.
        ClearBuffer(CommLogToolStripMenuItem.Checked And (Not LogCommandsOnlyToolStripMenuItem.Checked Or Not query))
        ' Runs after every click that passed the remote-control check, even when no branch
        ' matched, so the displayed transceiver data is refreshed each time.
        GetConstantTRXData()
    End Sub

    ''' <summary>
    ''' Mirror of btnSelUp_Click stepping one entry downward. The move and save helpers here receive
    ''' no bound, and the Save variants send the same command letters ending in '&lt;'.
    ''' </summary>
    Private Sub btnSelDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelDown.Click

        If Not remotecontrol Then Exit Sub

        Dim i, fil As Integer

        Select Case actualmenu
            Case MENU_MAIN
                Select Case selectedmenufunction
                    Case 2
                        i = ArrayIndex(mode, selectedvalue)
                        ' Positions start at 1, so the first mode has no predecessor. With the
                        ' current mode at position 1 the test fails and the preview stays
                        ' unchanged.
                        If i > 1 Then
                            selectedvalue = mode(i - 1)
                            btnMUpper(1).Text = selectedvalue
                        End If
                    Case 3
                        i = ArrayIndex(mode, actualmode)     ' 1. Wert aktueller Modus
                        fil = FilterIndex(i, GetFilter(SendCommandAndReceiveAnswer("$MOD?")))
                        ' Filter columns start at 1, so stepping down needs fil to be at least 2.
                        ' With fil = 1 nothing is sent and the menu is not redrawn.
                        If fil - 1 > 0 Then
                            ' A down step is also refused when the lower column is empty for this
                            ' mode.
                            If Len(filter(i, fil - 1)) > 0 Then
                                Select Case i
                                    Case CWR, CW
                                        SendCommandAndReceiveAnswer("$FLC<")
                                    Case LSB, USB, SSB
                                        SendCommandAndReceiveAnswer("$FLS<")
                                    Case AM, AMSL, AMSU
                                        SendCommandAndReceiveAnswer("$FLA<")
                                    Case FM
                                        SendCommandAndReceiveAnswer("$FLF<")
                                End Select
                                ShowMenu(actualmenu)
                            End If
                        End If
                End Select

            Case MENU_BAND
                Select Case selectedmenufunction
                    Case 1
                        ' The down helpers take only the slot and the list, unlike
                        ' SelectionMoveUp, which also takes the upper bound.
                        SelectionMoveDown(1, wideband)
                    Case 2
                        SelectionMoveDown(2, hamband)
                    Case 3
                        SelectionMoveDown(3, brcstband)
                End Select

            Case MENU_OPTION
                Select Case selectedmenufunction
                    Case 2
                        SelectionMoveDown(2, attselection)
                    Case 3
                        SelectionMoveDown(3, pampselection)
                End Select

            Case MENU_OPTION_MSPEC
                ' As on the up path, the mode is resolved first because slot meanings on this page
                ' change with the active mode.
                i = ArrayIndex(mode, actualmode)
                Select Case i
                    Case CWR, CW
                        Select Case selectedmenufunction
                            Case 1
                                SelectionSaveDown(1, bfoselection, "$OBF<")
                            Case 2
                                SelectionSaveDown(2, keyerselection, "$OKY<")
                            Case 3
                                SelectionSaveDown(3, speedselection, "$OSP<")
                            Case 4
                                SelectionSaveDown(4, qskselection, "$OQK<")
                            Case 5
                                SelectionSaveDown(5, onoffselection, "$ODC<")
                        End Select
                    Case LSB, USB, SSB
                        Select Case selectedmenufunction
                            Case 1
                                SelectionSaveDown(1, pbtselection, "$OPT<")
                            Case 2
                                ' The same shared eqselection list serves all three SSB EQ bands;
                                ' the '<' command letter selects which band the device changes.
                                SelectionSaveDown(2, eqselection, "$OEL<")
                            Case 3
                                SelectionSaveDown(3, eqselection, "$OEM<")
                            Case 4
                                SelectionSaveDown(4, eqselection, "$OEH<")
                        End Select
                    Case AM, AMSL, AMSU
                        Select Case selectedmenufunction
                            Case 1
                                SelectionSaveDown(1, demodselection, "$ODM<")
                            Case 2
                                SelectionSaveDown(2, onoffselection, "$ONC<")
                            Case 3
                                SelectionSaveDown(3, toneselection, "$OTN<")
                        End Select
                    Case FM
                        Select Case selectedmenufunction
                            Case 1
                                SelectionSaveDown(1, sqlchselection, "$OSQ<")
                            Case 2
                                SelectionSaveDown(2, deempselection, "$ODE<")
                            Case 3
                                SelectionSaveDown(3, onoffselection, "$OAF<")
                        End Select
                End Select

            Case MENU_OPTION_AGC
                Select Case selectedmenufunction
                    Case 1
                        ' The first three AGC slots step the one shared agcselection list
                        ' downward, each with its own command.
                        SelectionSaveDown(1, agcselection, "$OAA<")
                    Case 2
                        SelectionSaveDown(2, agcselection, "$OAS<")
                    Case 3
                        SelectionSaveDown(3, agcselection, "$OAC<")
                    Case 4
                        SelectionSaveDown(4, trsldselection, "$OAD<")
                End Select

            Case MENU_VFO
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveDown(1, onoffselection)
                    Case 2
                        SelectionMoveDown(2, onoffselection)
                    Case 3
                        SelectionMoveDown(3, onoffselection)
                    Case 4
                        SelectionMoveDown(4, onoffselection)
                End Select

            Case MENU_CONFIG_RX1
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveDown(1, antselection)
                End Select
            Case MENU_CONFIG_RX1_AUDIO
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveDown(1, cfgrxoutaselection)
                    Case 2
                        SelectionMoveDown(2, cfgrxoutbselection)
                    Case 3
                        SelectionMoveDown(3, onoffselection)
                    Case 4
                        SelectionMoveDown(4, cfgrxlnoutselection)
                End Select
            Case MENU_CONFIG_RX1_AGC_FAST, MENU_CONFIG_RX1_AGC_MEDIUM, MENU_CONFIG_RX1_AGC_SLOW
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveDown(1, attackselection)
                    Case 2
                        SelectionMoveDown(2, holdselection)
                    Case 3
                        SelectionMoveDown(3, decayselection)
                End Select

            Case MENU_CONFIG_RX2
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveDown(1, psel2selection)
                    Case 2
                        SelectionMoveDown(2, calselection)
                    Case 3
                        SelectionMoveDown(3, testselection)
                End Select

                ' ==
                ' MENU_CONFIG_TX
            Case MENU_CONFIG_TX1
                Select Case selectedmenufunction
                    Case 2
                        ' Slot 1 is again not handled here, matching the up handler.
                        SelectionSaveDown(2, penhselection, "$CTL<")
                    Case 3
                        SelectionSaveDown(3, pwrselection, "$CTP<")
                End Select
            Case MENU_CONFIG_TX1_VOX
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveDown(1, onoffselection)
                    ' Slots 2 and 3 are matched and ignored, mirroring the up handler.
                    Case 2, 3
                    Case 4
                        SelectionMoveDown(4, voxholdselection)
                End Select
            Case MENU_CONFIG_TX1_AUDIO
                Select Case selectedmenufunction
                    Case 3
                        SelectionMoveDown(3, sourceselection)
                    Case 4
                        SelectionMoveDown(4, mgainselection)
                End Select
            Case MENU_CONFIG_TX1_AUDIO_TXEQL
                Select Case selectedmenufunction
                    Case 1
                        SelectionSaveDown(1, eqselection, "$CEL<")
                    Case 2
                        SelectionSaveDown(2, eqselection, "$CEM<")
                    Case 3
                        SelectionSaveDown(3, eqselection, "$CEH<")
                End Select
            Case MENU_CONFIG_TX1_AUDIO_FILTER
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveDown(1, txfillowselection)
                    Case 2
                        SelectionMoveDown(2, txfilhiselection)
                End Select

                ' MENU_CONFIG_TX2
            Case MENU_CONFIG_TX2
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveDown(1, antsselection)
                    Case 2
                        ' Stepped downward with the same pwrselection list as the up path, sent
                        ' with the '$CTT<' command.
                        SelectionSaveDown(2, pwrselection, "$CTT<")
                    Case 3
                        SelectionSaveDown(3, txdelselection, "$CTD<")
                    Case 4
                        SelectionMoveDown(4, onoffselection)
                End Select

            Case MENU_CONFIG_SYST1
                Select Case selectedmenufunction
                    Case 2
                        SelectionMoveDown(2, vfosetselection)
                End Select
            Case MENU_CONFIG_SYST2
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveDown(1, smeterselection)
                End Select
            Case MENU_CONFIG_SYST1_TEST
                Select Case selectedmenufunction
                    Case 3
                        SelectionMoveDown(3, pamonselection)
                End Select
            Case MENU_CONFIG_SYST1_TEST_2TONE
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveDown(1, onoffselection)
                    Case 2
                        SelectionMoveDown(2, tonef1selection)
                    Case 3
                        SelectionMoveDown(3, tonef2selection)
                End Select
            Case MENU_CONFIG_SYST1_TEST_SCAN
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveDown(1, scanselection)
                    Case 2
                        SelectionMoveDown(2, scanf1selection)
                    Case 3
                        SelectionMoveDown(3, scanf2selection)
                    Case 4
                        SelectionMoveDown(4, scanstepselection)
                End Select
            Case MENU_CONFIG_SYST2_REFCLK
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveDown(1, extclkselection)
                    Case 2
                        SelectionMoveDown(2, clksourceselection)
                    Case 3
                        SelectionMoveDown(3, onoffselection)
                End Select
            Case MENU_NOISE
                Select Case selectedmenufunction
                    Case 1
                        SelectionMoveDown(1, onoffselection)
                    Case 2
                        SelectionMoveDown(2, onoffselection)
                End Select
        End Select
        ' Same logging flag and refresh as the up handler, so both directions leave the buffer and
        ' the transceiver display in the same state.
        ClearBuffer(CommLogToolStripMenuItem.Checked And (Not LogCommandsOnlyToolStripMenuItem.Checked Or Not query))
        GetConstantTRXData()

    End Sub
#End Region
#Region "Change control value"
    ''' <summary>
    ''' Sets a control to a given value in one step rather than by repeated up/down commands. It
    ''' returns the device's answer, or an empty string when the value's position gives no valid
    ''' index.
    ''' </summary>
    Private Function AbsoluteSelect(ByVal menufunction As Integer, ByVal array As System.Array, ByVal value As String, ByVal cmd As String) As String
        ' actual is indexed from 0 while function numbers start at 1, so slot 1 is stored at
        ' actual(0). This store happens before the position check, so it takes effect even when
        ' nothing is sent.
        actual(menufunction - 1) = value
        ' DirectCast requires the passed Array to actually be a String(); any other array type
        ' throws InvalidCastException here. Subtracting 1 turns ArrayIndex's 1-based position into
        ' the 0-based position the command uses.
        Dim currentcursorposition As Integer = ArrayIndex(DirectCast(array, String()), value) - 1
        ' A position of 0 or less from ArrayIndex makes this negative, and then no command is
        ' sent.
        If currentcursorposition >= 0 Then
            ' The position is formatted with two digits. For example, cmd "CTP" with the value at
            ' ArrayIndex 3 sends "$CTP:02"; positions of 100 or more produce three digits.
            Return SendCommandAndReceiveAnswer("$" & cmd & ":" & currentcursorposition.ToString("00"))
        End If
        ' Reached only when the position check failed; callers get an empty answer while actual
        ' keeps the new value.
        Return ""
    End Function

#End Region

End Class
