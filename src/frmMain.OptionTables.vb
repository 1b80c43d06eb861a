Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'multi cw filter selection (four cw filters, 200-2400Hz, 250-2700Hz 300-3000Hz and VAR
    'multi ssb filter selection (six ssb filters, Tx-new, Tx-old, SSB 1.8kHz, SSB 2.5kHz, VAR1 and VAR 2
    'and PSK band

    'pbt1/pbt2 LO cut/HI cut combinations for SSB & CW and CW Variable filters

    'power level settings (0.1W/0.3W/1W/.../45W/50W)
    'settings for transmission level detection -116/-114/.../-40dBm
    'options for transmitter selection as RX/INDEP
    'ch A settings Rx/A=B
    'ch B settings Tx/B=A
    'Norm/Reverse switching
    'antenna selection as TX/RX-ANT
    'config of receiver A output to be as Rx1/Rx2/Rx3/Rx4/AUTOSEL
    'config of receiver B output to be as A/Rx1/Rx2/Rx3/Rx4
    'config of receiver LINE-IN (25mV/50mV/100mV/200mV)
    'seven VOX attack respond times (1/2/5/10/20/50/100ms)
    'six VOX hold times (10/20/50/100/200/500ms)
    'nine VOX decay times (50/100/200/500ms, 1/2/5/7/10s)
    '4 data decoder selection (PSK31/RTTY/CW/OFF)
    '5 peak voice emphasation settings (Off/3/6/9/12dB)
    '5 VOX hold times (50/100/200/500ms,1s)
    '3 microphone/line in systems (Dynmic/Electret/Line)
    '9 mic gain settings (-30/-24/-18/-12/-6/0/+6/+12/+18dB)
    'two lowcut filters (200/300Hz)
    '3 highcut filters (2400/2700/3000Hz)
    'two selectable antennas (ANT1/ANT2)
    '5 settings for tx antenna delay (10/20/50/100/200ms)
    '8 sets of VFO configurations
    's-meter response fast/slow
    'power amp monitor mode, temp/bias

    'two tone frequency settings (500Hz, 700Hz and 900Hz; 1100Hz 1500Hz 1900Hz and 2200Hz

    'two scan function modes (start/stop)
    '3 VFO-F1 scan selections (Rx1/2/3)
    '3 VFO-F2 scan selections (Rx2/3/4)
    '7 scan steps, 1Hz/3Hz/10Hz/30Hz/100Hz/300Hz/1000Hz

    'three ext-clk settings (1MHz, 5MHz, 10MHz)
    'two clock sources (TCXO/EXT-CLK)
    '4 sets of I/Q passband and Highpass filter settings (BPFLT/HP-1/HP-2/BYPS)
    'S-Meter calibration switch settings (OFF/PSEL2/S-MTR/HP1/HP2/SCALL)
    'internals test mode (OFF/SCFLT/SCALL)

#Region "  Option Tables"
    '##############################################################################
    ' Option Tables
    '##############################################################################
    Private Sub InitTrsldTable() 'trsldselection
        Dim i As Integer
        Dim d As Integer
        i = 1
        d = -116
        ' Steps of 2dB from -116 to -40 inclusive fill 39 entries, index 1 "-116dBm" up to index
        ' 39 "-40dBm". The array must reach at least index 39.
        Do While d <= -40 '-40dBm is the maximum value
            ' Trim drops the leading space that Str puts before positive numbers. The current
            ' range is all negative, so it only matters if the range is moved above zero.
            trsldselection(i) = Trim(Str(d)) & "dBm"
            i = i + 1
            d = d + 2
        Loop
    End Sub

    ''' <summary>
    ''' Like every table here, entries start at index 1 and index 0 is left unset, so ArrayIndex can
    ''' return 0 for "not found". Each Init routine only assigns elements, so its array must already
    ''' be sized before it runs.
    ''' </summary>
    Private Sub InitTxTable() 'txselection
        txselection(1) = "as RX"
        txselection(2) = "INDEP"
    End Sub

    Private Sub InitCh_ATable() 'chaselection
        chaselection(1) = "A=Rx"
        chaselection(2) = "A=B"
    End Sub
    Private Sub InitCh_BTable() 'chbselection
        chbselection(1) = "B=Tx"
        chbselection(2) = "B=A"
    End Sub

    Private Sub InitReversTable() 'reverselection
        reversselection(1) = "NORM"
        reversselection(2) = "REVERS"
    End Sub

    Private Sub InitAntTable() 'antselection
        antselection(1) = "as TX"
        antselection(2) = "RX-ANT"
    End Sub

    Private Sub InitCfgRxOutATable() 'cfgrxoutaselection
        cfgrxoutaselection(1) = "Rx1"
        cfgrxoutaselection(2) = "Rx2"
        cfgrxoutaselection(3) = "Rx3"
        cfgrxoutaselection(4) = "Rx4"
        cfgrxoutaselection(5) = "AUTOSEL"
    End Sub
    ''' <summary>
    ''' Entry 1 is "as ChA", so RxN sits at index N+1 here but at index N in cfgrxoutaselection.
    ''' Positions from the two tables are not interchangeable.
    ''' </summary>
    Private Sub InitCfgRxOutBTable() 'cfgrxoutbselection
        cfgrxoutbselection(1) = "as ChA"
        cfgrxoutbselection(2) = "Rx1"
        cfgrxoutbselection(3) = "Rx2"
        cfgrxoutbselection(4) = "Rx3"
        cfgrxoutbselection(5) = "Rx4"
    End Sub

    Private Sub InitCfgRxLNOutTable() 'cfgrxlnoutselection
        cfgrxlnoutselection(1) = "25mV"
        cfgrxlnoutselection(2) = "50mV"
        cfgrxlnoutselection(3) = "100mV"
        cfgrxlnoutselection(4) = "200mV"
    End Sub

    Private Sub InitAttackTable() 'attackselection
        attackselection(1) = "1ms"
        attackselection(2) = "2ms"
        attackselection(3) = "5ms"
        attackselection(4) = "10ms"
        attackselection(5) = "20ms"
        attackselection(6) = "50ms"
        attackselection(7) = "100ms"
    End Sub

    Private Sub InitHoldTable() 'holdselection
        holdselection(1) = "10ms"
        holdselection(2) = "20ms"
        holdselection(3) = "50ms"
        holdselection(4) = "100ms"
        holdselection(5) = "200ms"
        holdselection(6) = "500ms"
    End Sub

    Private Sub InitDecayTable() 'decayselection
        decayselection(1) = "50ms"
        decayselection(2) = "100ms"
        decayselection(3) = "200ms"
        decayselection(4) = "500ms"
        decayselection(5) = "1s"
        decayselection(6) = "2s"
        decayselection(7) = "5s"
        decayselection(8) = "7s"
        decayselection(9) = "10s"
    End Sub

    Private Sub InitDataRxTable() 'datarxselection
        datarxselection(1) = "PSK31"
        datarxselection(2) = "RTTY"
        datarxselection(3) = "CW"
        datarxselection(4) = "OFF"
    End Sub

    Private Sub InitPEnhTable() 'penhselection
        penhselection(1) = "OFF"
        penhselection(2) = "3dB"
        penhselection(3) = "6dB"
        penhselection(4) = "9dB"
        penhselection(5) = "12dB"
    End Sub

    ''' <summary>
    ''' 16 entries, index 16 is "50W", so the array must reach index 16.
    ''' </summary>
    Private Sub InitPwrTable() 'pwrselection
        pwrselection(1) = "0.1W"
        pwrselection(2) = "0.3W"
        pwrselection(3) = "1W"
        pwrselection(4) = "2W"
        pwrselection(5) = "3W"
        pwrselection(6) = "5W"
        pwrselection(7) = "7W"
        pwrselection(8) = "10W"
        pwrselection(9) = "15W"
        pwrselection(10) = "20W"
        pwrselection(11) = "25W"
        pwrselection(12) = "30W"
        pwrselection(13) = "35W"
        pwrselection(14) = "40W"
        pwrselection(15) = "45W"
        pwrselection(16) = "50W"
    End Sub

    Private Sub InitVoxHoldTable() 'voxholdselection
        voxholdselection(1) = "50ms"
        voxholdselection(2) = "100ms"
        voxholdselection(3) = "200ms"
        voxholdselection(4) = "500ms"
        voxholdselection(5) = "1s"
    End Sub

    Private Sub InitSourceTable() 'sourceselection
        sourceselection(1) = "MIC-DYN"
        sourceselection(2) = "MIC-ELE"
        sourceselection(3) = "LINE_IN"
    End Sub

    ''' <summary>
    ''' Gains above zero are stored without a plus sign, so "6dB" and not "+6dB" must be used when
    ''' looking them up.
    ''' </summary>
    Private Sub InitMGainTable() 'mgainselection
        mgainselection(1) = "-30dB"
        mgainselection(2) = "-24dB"
        mgainselection(3) = "-18dB"
        mgainselection(4) = "-12dB"
        mgainselection(5) = "-6dB"
        mgainselection(6) = "0dB"
        mgainselection(7) = "6dB"
        mgainselection(8) = "12dB"
        mgainselection(9) = "18dB"
    End Sub

    Private Sub InitTxFilLowTable() 'txfillowselection
        txfillowselection(1) = "200Hz"
        txfillowselection(2) = "300Hz"
    End Sub

    Private Sub InitTxFilHiTable() 'txfilhiselection
        txfilhiselection(1) = "2400Hz"
        txfilhiselection(2) = "2700Hz"
        txfilhiselection(3) = "3000Hz"
    End Sub

    Private Sub InitAntsTable() 'antsselection
        antsselection(1) = "ANT1"
        antsselection(2) = "ANT2"
    End Sub

    Private Sub InitTxDelTable() 'txdelselection
        txdelselection(1) = "10ms"
        txdelselection(2) = "20ms"
        txdelselection(3) = "50ms"
        txdelselection(4) = "100ms"
        txdelselection(5) = "200ms"
    End Sub

    Private Sub InitVfoSetTable() 'vfosetselection
        Dim i As Integer
        For i = 1 To 8
            ' Str gives a leading space for positive numbers and Trim removes it, so the entries
            ' read "CfgSet1" to "CfgSet8". The array must reach index 8.
            vfosetselection(i) = "CfgSet" & Trim(Str(i))
        Next i
    End Sub

    Private Sub InitSMeterTable() 'smeterselection
        smeterselection(1) = "SLOW"
        smeterselection(2) = "FAST"
    End Sub

    Private Sub InitPAMonTable() 'pamonselection
        pamonselection(1) = "TEMP"
        pamonselection(2) = "BIAS"
    End Sub

    Private Sub InitToneF1Table() 'tonef1selection
        tonef1selection(1) = "500Hz"
        tonef1selection(2) = "700Hz"
        tonef1selection(3) = "900Hz"
    End Sub

    Private Sub InitToneF2Table() 'tonef2selection
        tonef2selection(1) = "1100Hz"
        tonef2selection(2) = "1500Hz"
        tonef2selection(3) = "1900Hz"
        tonef2selection(4) = "2200Hz"
    End Sub

    ''' <summary>
    ''' Index 1 is STOP and index 2 is START.
    ''' </summary>
    Private Sub InitScanTable() 'scanselection
        scanselection(1) = "STOP"
        scanselection(2) = "START"
    End Sub

    Private Sub InitScanF1Table() 'scanf1selection
        scanf1selection(1) = "Rx1"
        scanf1selection(2) = "Rx2"
        scanf1selection(3) = "Rx3"
    End Sub

    ''' <summary>
    ''' The list starts at Rx2, so the position is one less than the receiver number. In
    ''' scanf1selection the position and the receiver number are the same.
    ''' </summary>
    Private Sub InitScanF2Table() 'scanf2selection
        scanf2selection(1) = "Rx2"
        scanf2selection(2) = "Rx3"
        scanf2selection(3) = "Rx4"
    End Sub

    Private Sub InitScanStepTable() 'scanstepselection
        scanstepselection(1) = "1Hz"
        scanstepselection(2) = "3Hz"
        scanstepselection(3) = "10Hz"
        scanstepselection(4) = "30Hz"
        scanstepselection(5) = "100Hz"
        scanstepselection(6) = "300Hz"
        scanstepselection(7) = "1000Hz"
    End Sub

    Private Sub InitExtClkTable() 'extclkselection
        extclkselection(1) = "1MHz"
        extclkselection(2) = "5MHz"
        extclkselection(3) = "10MHz"
    End Sub

    Private Sub InitClkSourceTable() 'clksourceselection
        clksourceselection(1) = "TCXO"
        clksourceselection(2) = "EXT-CLK"
    End Sub

    Private Sub InitPSel2Table() 'psel2selection
        psel2selection(1) = "BPFLT"
        psel2selection(2) = "HP-1"
        psel2selection(3) = "HP-2"
        psel2selection(4) = "BYPS"
    End Sub

    ''' <summary>
    ''' The last entry is stored as "SC ALL" with a space, as is index 3 of testselection. Lookups
    ''' must use that exact text.
    ''' </summary>
    Private Sub InitCalTable() 'calselection
        calselection(1) = "OFF"
        calselection(2) = "PSEL2"
        calselection(3) = "S-MTR"
        calselection(4) = "HP1"
        calselection(5) = "HP2"
        calselection(6) = "SC ALL"
    End Sub

    Private Sub InitTestTable() 'testselection
        testselection(1) = "OFF"
        testselection(2) = "SC FLT"
        testselection(3) = "SC ALL"
    End Sub

    ''' <summary>
    ''' Fills every choice list in one pass. Each array must already be large enough for the highest
    ''' index its routine writes, or the assignment fails.
    ''' </summary>
    Private Sub InitOptionTables()
        InitModeTable()         'mode
        InitFilterTable()       'filter
        InitBandTables()        'bandselection, bandstackselection, subbandselection
        InitAttTable()          'attselection
        InitPAmpTable()         'pampselection
        InitBFOTable()          'bfoselection
        InitKeyerTable()        'keyerselection
        InitSpeedTable()        'speedselection
        InitQSKTable()          'qskselection
        InitOnOffTable()        'onoffselection
        InitPBTTable()          'pbtr/1pbtselection, filtercwuwbwselectionpbt
        InitEQTable()           'eqselection
        InitDemodTable()        'demodselection
        InitToneTable()         'toneselection
        InitSqlchTable()        'sqlchtypeselection
        InitDeempTable()        'demphfselection
        InitAGCTable()
        InitTrsldTable()        'trsldselection
        InitTxTable()           'txselection
        InitCh_ATable()         'chaselection
        InitCh_BTable()         'chbselection
        InitReversTable()       'reverselection
        InitAntTable()          'antselection
        InitCfgRxOutATable()    'cfgrxoutaselection
        InitCfgRxOutBTable()    'cfgrxoutbselection
        InitCfgRxLNOutTable()   'cfgrxlnoutselection
        InitAttackTable()       'attackselection
        InitHoldTable()         'holdselection
        InitDecayTable()        'decayselection
        InitDataRxTable()       'datarxselection
        InitPEnhTable()         'penhselection
        InitPwrTable()          'pwrselection
        InitVoxHoldTable()      'voxholdselection
        InitSourceTable()       'sourceselection
        InitMGainTable()        'mgainselection
        InitTxFilLowTable()     'txfillowselection
        InitTxFilHiTable()      'txfilhiselection
        InitAntsTable()         'antsselection
        InitTxDelTable()        'txdelselection
        InitVfoSetTable()       'vfosetselection
        InitSMeterTable()       'smeterselection
        InitPAMonTable()        'pamonselection
        InitToneF1Table()       'tonef1selection
        InitToneF2Table()       'tonef2selection
        InitScanTable()         'scanselection
        InitScanF1Table()       'scanf1selection
        InitScanF2Table()       'scanf2selection
        InitScanStepTable()     'scanstepselection
        InitExtClkTable()       'extclkselection
        InitClkSourceTable()    'clksourceselection
        InitPSel2Table()        'psel2selection
        InitCalTable()          'calselection
        InitTestTable()         'testselection
    End Sub

    ''' <summary>
    ''' Returns the filter column, 1 to 13, whose text equals str for the given mode, or 0 when
    ''' nothing matches. Only modes 1 to 9 are searched. Any mode outside that range gives 0
    ''' without reading the filter array.
    ''' </summary>
    Private Function FilterIndex(ByVal mode As Integer, ByVal str As String) As Integer
        Dim i As Integer
        FilterIndex = 0
        If (mode >= 1 And mode <= MAX_MODES) Then
            For i = 1 To MAX_FILTERS
                ' The first match wins, so a duplicate text in one row always maps to the lower
                ' column. The second dimension of filter must reach at least index 13.
                If filter(mode, i) = str Then
                    FilterIndex = i
                    Exit For
                End If
            Next i
        End If
    End Function

    ''' <summary>
    ''' The filter part of a "$MOD?" answer such as "USB 2700Hz", or "" when it has none.
    ''' </summary>
    Private Function GetFilter(ByVal answer As String) As String
        If InStr(answer, " ") = 0 Then Return ""
        Return Mid(answer, InStr(answer, " ") + 1)
    End Function

    ''' <summary>
    ''' Returns the position of str in a 1-based table, or 0 when it is absent. Index 0 is never
    ''' compared, so text stored there cannot be found, and an empty array gives 0.
    ''' </summary>
    Private Function ArrayIndex(ByVal array() As String, ByVal str As String) As Integer
        Dim i As Integer
        ArrayIndex = 0
        For i = 1 To array.Length - 1
            ' The first match wins, so with duplicates the lowest index is returned. The whole
            ' stored text is compared with its unit, e.g. ArrayIndex(pwrselection, "5W") gives 6
            ' but "5" gives 0.
            If array(i) = str Then
                ArrayIndex = i
                Exit For
            End If
        Next i
    End Function

    ''' <summary>
    ''' Maps the three menu codes to the letters F, M and S. Any other code gives an empty string,
    ''' so appending the result adds nothing.
    ''' </summary>
    Private Function AGCLetter(ByVal menu As Integer) As String
        Select Case menu
            Case MENU_CONFIG_RX1_AGC_FAST
                AGCLetter = "F"
            Case MENU_CONFIG_RX1_AGC_MEDIUM
                AGCLetter = "M"
            Case MENU_CONFIG_RX1_AGC_SLOW
                AGCLetter = "S"
            Case Else
                AGCLetter = ""
        End Select
    End Function
#End Region

End Class
