' Translates clicks on the front-panel buttons and menu items of the main form into "$"-prefixed
' command strings sent through SendCommandAndReceiveAnswer, and keeps the form state they share
' (actualmenu, selectedmenufunction, memorymode, clarifier, stepactive, volumeactive) in step with
' those commands. Most button handlers return at once unless remotecontrol is set. The backup,
' restore and firmware items open the port for their own use when not connected, probe it with
' "$MOD?", pause tmrGUIQuery during the transfer, and afterwards re-enable polling only if
' connected. The step and volume keys show a short-lived display that tmrStep and tmrVolume hide;
' each key press restarts the timer.
Option Explicit On
Option Strict Off

Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Imports System.Threading.Thread

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Commits selectedvalue for the highlighted function (selectedmenufunction) of the current
	''' menu (actualmenu). In most menus the function number picks one AbsoluteSelect call, whose
	''' last argument is a three-letter command code. Every path ends in the same steps: the
	''' function is cleared, the menu is redrawn, the buffer is cleared and the device data are read
	''' again.
	''' </summary>
	Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

		' Without remote control nothing is sent and the menu state is left as it is.
		If Not remotecontrol Then Exit Sub

		Select Case actualmenu
			Case MENU_MAIN
				Select Case selectedmenufunction
					Case 2   ' select MODE
						' Only the mode and band branches keep AbsoluteSelect's return value.
						' actualmode is later compared with "CW" and "CW-R" by btnBack_Click.
						actualmode = AbsoluteSelect(2, mode, selectedvalue, "MOD")
					Case 3   ' select FREQ NOW - no function in Basic Menu
						selectedmenufunction = 0
					Case Else
				End Select

			Case MENU_BAND   ' select MODE/BAND
				' Sent before the band list is chosen, with a two-digit index one below the
				' function number. For example, function 2 (HAM) sends "$BND:01". Because it comes
				' before the inner Select, the command is sent for any function number, not just 1
				' to 3.
				SendCommandAndReceiveAnswer("$BND:" & (selectedmenufunction - 1).ToString("00"))
				Select Case selectedmenufunction
					Case 1      ' select WIDE
						actualband = AbsoluteSelect(1, wideband, selectedvalue, "BWD")
					Case 2      ' select HAM
						actualband = AbsoluteSelect(2, hamband, selectedvalue, "BHM")
					Case 3      ' select BRCST
						actualband = AbsoluteSelect(3, brcstband, selectedvalue, "BBC")
				End Select

			Case MENU_OPTION   ' select OPTIONS
				Select Case selectedmenufunction
					Case 2      ' select ATT
						AbsoluteSelect(2, attselection, selectedvalue, "OAT")
					Case 3      ' select PREAMP
						AbsoluteSelect(3, pampselection, selectedvalue, "OPA")
				End Select

			Case MENU_VFO   ' select VFO A
				' The VFO menu sends no AbsoluteSelect. ArrayIndex gives the position of
				' selectedvalue in onoffselection: position 1 sends ":00" and position 2 sends
				' ":01". Str puts a leading space before non-negative numbers, which Trim removes,
				' so function 1 with position 2 gives "$VO1:01". Any other position sends nothing.
				Select Case ArrayIndex(onoffselection, selectedvalue)
					Case 1   ' inactive
						SendCommandAndReceiveAnswer("$VO" & Trim(Str(selectedmenufunction)) & ":00")
					Case 2   ' active
						SendCommandAndReceiveAnswer("$VO" & Trim(Str(selectedmenufunction)) & ":01")
				End Select

			Case MENU_CONFIG_RX1   ' select CONFIG -> RX1
				Select Case selectedmenufunction
					Case 1     'select RX1 ANT.
						AbsoluteSelect(1, antselection, selectedvalue, "CAN")
				End Select

			Case MENU_CONFIG_RX1_AUDIO   ' select CONFIG -> RX1 -> AUDIO
				Select Case selectedmenufunction
					Case 1      ' select RX A.OUT
						AbsoluteSelect(1, cfgrxoutaselection, selectedvalue, "VR1")
					Case 2      ' select RX B.OUT
						AbsoluteSelect(2, cfgrxoutbselection, selectedvalue, "VR2")
					Case 3      ' select RX VOIP
						AbsoluteSelect(3, onoffselection, selectedvalue, "VR3")
					Case 4      ' select RX LN.OUT
						AbsoluteSelect(4, cfgrxlnoutselection, selectedvalue, "VR4")
				End Select

			' One branch serves all three AGC speed menus. The middle letter of each command code
			' comes from AGCLetter for the current menu.
			Case MENU_CONFIG_RX1_AGC_FAST, MENU_CONFIG_RX1_AGC_MEDIUM, MENU_CONFIG_RX1_AGC_SLOW   ' select CONFIG -> RX1 -> AGC --- > FAST, MEDIUM, SLOW
				Select Case selectedmenufunction
					Case 1      ' select ATTACK
						AbsoluteSelect(1, attackselection, selectedvalue, "C" & AGCLetter(actualmenu) & "A")
					Case 2      ' select HOLD
						AbsoluteSelect(2, holdselection, selectedvalue, "C" & AGCLetter(actualmenu) & "H")
					Case 3      ' select DECAY
						AbsoluteSelect(3, decayselection, selectedvalue, "C" & AGCLetter(actualmenu) & "D")
				End Select

			Case MENU_CONFIG_RX2   ' select CONFIG -> RX2
				Select Case selectedmenufunction
					Case 1      ' select 2nd RX PS F.
						AbsoluteSelect(1, psel2selection, selectedvalue, "VPF")
					Case 2      ' select 2nd RX CAL F.
						AbsoluteSelect(2, calselection, selectedvalue, "VPC")
					Case 3      ' select 2nd TEST TONE
						AbsoluteSelect(3, testselection, selectedvalue, "VTP")
				End Select

			Case MENU_CONFIG_TX1_VOX   ' select CONFIG -> TX1 -> VOX
				Select Case selectedmenufunction
					Case 1      ' select VOX
						AbsoluteSelect(2, onoffselection, selectedvalue, "OVO")
					Case 4      ' select VOX Hold
						AbsoluteSelect(4, voxholdselection, selectedvalue, "OVH")
				End Select

			Case MENU_CONFIG_TX1_AUDIO   ' select CONFIG -> TX1 -> AUDIO
				Select Case selectedmenufunction
					Case 3      ' select TX SOURCE
						AbsoluteSelect(2, sourceselection, selectedvalue, "CTS")
					Case 4      ' select MIC GAIN
						AbsoluteSelect(4, mgainselection, selectedvalue, "CMG")
				End Select

			Case MENU_CONFIG_TX1_AUDIO_FILTER   ' select CONFIG -> TX1 -> AUDIO -> FILTER
				Select Case selectedmenufunction
					Case 1      ' select TX LOW
						AbsoluteSelect(1, txfillowselection, selectedvalue, "CFL")
					Case 2      ' select TX HIGH
						AbsoluteSelect(2, txfilhiselection, selectedvalue, "CTH")
				End Select

			Case MENU_CONFIG_TX2   ' select CONFIG -> TX2
				Select Case selectedmenufunction
					Case 1      ' select TX AS
						AbsoluteSelect(1, antsselection, selectedvalue, "CTA")
					Case 4      ' select CRSP
						AbsoluteSelect(4, onoffselection, selectedvalue, "CPC")
				End Select

			Case MENU_CONFIG_SYST1   ' select CONFIG -> SYST1
				Select Case selectedmenufunction
					Case 2    'select VFO SET
						AbsoluteSelect(2, vfosetselection, selectedvalue, "VST")
				End Select

			Case MENU_CONFIG_SYST2   ' select CONFIG -> SYST2
				Select Case selectedmenufunction
					Case 1    'select S-METER
						AbsoluteSelect(1, smeterselection, selectedvalue, "CST")
				End Select

			Case MENU_CONFIG_SYST1_TEST   ' select CONFIG -> SYST1 -> TEST
				Select Case selectedmenufunction
					Case 3    ' select PAMON
						AbsoluteSelect(3, pamonselection, selectedvalue, "CBS")
				End Select

			Case MENU_CONFIG_SYST1_TEST_2TONE   ' select CONFIG -> SYST1 -> TEST -> 2TONE
				Select Case selectedmenufunction
					Case 1    ' select 2TONE
						AbsoluteSelect(1, onoffselection, selectedvalue, "CTO")
					Case 2    ' select 2TONE F1
						AbsoluteSelect(2, tonef1selection, selectedvalue, "CT1")
					Case 3    ' select 2TONE F2
						AbsoluteSelect(3, tonef2selection, selectedvalue, "CT2")
				End Select

			Case MENU_CONFIG_SYST1_TEST_SCAN   ' select CONFIG -> SYST1 -> TEST -> SCAN
				Select Case selectedmenufunction
					Case 1    ' select SCAN
						AbsoluteSelect(1, scanselection, selectedvalue, "CSC")
					Case 2    ' select SCAN F1
						AbsoluteSelect(2, scanf1selection, selectedvalue, "CSB")
					Case 3    ' select SCAN F2
						AbsoluteSelect(3, scanf2selection, selectedvalue, "CSE")
					Case 4    ' select SCAN STEP
						AbsoluteSelect(4, scanstepselection, selectedvalue, "CSP")
				End Select

			Case MENU_CONFIG_SYST2_REFCLK   ' select CONFIG -> SYST2 -> REF CLK
				Select Case selectedmenufunction
					Case 1    ' select EXT CLOCK
						AbsoluteSelect(1, extclkselection, selectedvalue, "CCE")
					Case 2    ' select CLOCK SOURCE
						AbsoluteSelect(2, clksourceselection, selectedvalue, "CCS")
					Case 3    ' select REF OUTPUT
						AbsoluteSelect(3, onoffselection, selectedvalue, "CCA")
				End Select

			Case MENU_NOISE   ' select NOISE (ANLYZ)
				Select Case selectedmenufunction
					Case 1    ' select NB1
						AbsoluteSelect(1, onoffselection, selectedvalue, "NB1")
					Case 2    ' select NB2
						AbsoluteSelect(2, onoffselection, selectedvalue, "NB2")
				End Select

		End Select

		' With the function cleared, the redrawn menu shows nothing highlighted, and the next
		' select starts from no function.
		selectedmenufunction = 0
		ShowMenu(actualmenu)
		' The logging flag is True only when comm logging is checked and either commands-only
		' logging is off or query is False. For example, both items checked with query True gives
		' False.
		ClearBuffer(CommLogToolStripMenuItem.Checked And (Not LogCommandsOnlyToolStripMenuItem.Checked Or Not query))
		' The device state is read again after the change, so the display reflects the value just
		' set.
		GetConstantTRXData()

	End Sub

	Private Sub DisconnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisconnectToolStripMenuItem.Click

		DisconnectFromBRIRINEX()

	End Sub

	''' <summary>
	''' The two version strings come back through StringBuilder buffers filled by GetTargetFWVersion
	''' and GetDLLVersion. The six hardware queries are passed to SetHWInfo in the order shown
	''' before the dialog opens modally.
	''' </summary>
	Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

		Dim targetfirmwareversion As New StringBuilder
		Dim dllversion As New StringBuilder

		GetTargetFWVersion(targetfirmwareversion)
		GetDLLVersion(dllversion)
		' read HW info
		frmAboutBox.SetHWInfo(SendCommandAndReceiveAnswer("$CIH?"), SendCommandAndReceiveAnswer("$CIF?"), SendCommandAndReceiveAnswer("$CID?"), SendCommandAndReceiveAnswer("$CIS?"), SendCommandAndReceiveAnswer("$CIO?"), SendCommandAndReceiveAnswer("$CIG?"), dllversion.ToString, targetfirmwareversion.ToString)
		frmAboutBox.ShowDialog()

	End Sub

	''' <summary>
	''' The first-level config submenus go straight back to MENU_CONFIG. MENU_OPTION_MSPEC returns
	''' to MENU_OPTION only in CW or CW-R mode and otherwise stays put. Every other menu except the
	''' main menu is handed to the F5 button's click handler. The current menu is redrawn in all
	''' cases.
	''' </summary>
	Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

		If Not remotecontrol Then Exit Sub

		Select Case actualmenu
			Case MENU_CONFIG_TX1, MENU_CONFIG_RX1, MENU_CONFIG_SYST1
				actualmenu = MENU_CONFIG
				selectedmenufunction = 0
			Case MENU_OPTION_MSPEC
				If actualmode = "CW" Or actualmode = "CW-R" Then
					actualmenu = MENU_OPTION
					selectedmenufunction = 0
				End If
			Case Else
				If actualmenu <> MENU_MAIN Then btnF5.PerformClick() ' treat as BACK
		End Select

		ShowMenu(actualmenu)

	End Sub

	''' <summary>
	''' Connects or disconnects depending on the connected flag, so the one button works both ways.
	''' </summary>
	Private Sub btnOnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOnOff.Click

		If Not connected Then
			ConnectToBRIRINEX()
		Else
			DisconnectFromBRIRINEX()
		End If

	End Sub

	''' <summary>
	''' Only the "&amp;" command is sent. No local state is changed here, unlike the clarifier
	''' toggle.
	''' </summary>
	Private Sub btnMOX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOX.Click

		If Not remotecontrol Then Exit Sub

		SendCommandAndReceiveAnswer("$MOX&")

	End Sub

	''' <summary>
	''' The item flips its own Checked state. The flag is read by every ClearBuffer, OpenPort and
	''' ClosePort call in this form.
	''' </summary>
	Private Sub CommLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommLogToolStripMenuItem.Click

		' toggle logging
		CommLogToolStripMenuItem.Checked = Not CommLogToolStripMenuItem.Checked

	End Sub

	''' <summary>
	''' LOGFILENAME is passed as the argument to notepad.exe, and the process is started without
	''' waiting for it to exit.
	''' </summary>
	Private Sub LogfileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogfileToolStripMenuItem.Click

		Dim myprocess As New Process
		myprocess.StartInfo = New ProcessStartInfo("notepad.exe", LOGFILENAME)
		myprocess.Start()

	End Sub

	''' <summary>
	''' Deleting is only offered while disconnected, and only after a Yes answer to the
	''' confirmation.
	''' </summary>
	Private Sub DeleteLogfileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteLogfileToolStripMenuItem.Click

		If connected Then
			MsgBox("Port must be disconnected first.", MsgBoxStyle.OkOnly, AppTitle)
		Else
			If MsgBox("Delete logfile ?", MsgBoxStyle.YesNo, AppTitle) = vbYes Then
				DeleteLogfile()
			End If
		End If

	End Sub

	''' <summary>
	''' Read together with CommLog and query when the logging flag for ClearBuffer is built.
	''' </summary>
	Private Sub LogCommandsOnlyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogCommandsOnlyToolStripMenuItem.Click

		LogCommandsOnlyToolStripMenuItem.Checked = Not LogCommandsOnlyToolStripMenuItem.Checked

	End Sub

	''' <summary>
	''' Does nothing unless connected. The check mark is flipped first, then "&gt;" is sent for on
	''' and "&lt;" for off, so the menu mark and the command always match.
	''' </summary>
	Private Sub BypassPreselectorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BypassPreselectorToolStripMenuItem.Click

		If Not connected Then Exit Sub

		BypassPreselectorToolStripMenuItem.Checked = Not BypassPreselectorToolStripMenuItem.Checked
		If BypassPreselectorToolStripMenuItem.Checked Then
			SendCommandAndReceiveAnswer("$BYP>")
		Else
			SendCommandAndReceiveAnswer("$BYP<")
		End If


	End Sub

	Private Sub btnFTune_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFTune.Click

		If Not remotecontrol Then Exit Sub

	End Sub


	''' <summary>
	''' Turning the clarifier on also sets its offset to "+0000" and resets clarifierdelta to 0, so
	''' every activation starts from zero offset. Turning it off sends only "&lt;". The display is
	''' refreshed after either path.
	''' </summary>
	Private Sub btnClarif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClarif.Click

		If Not remotecontrol Then Exit Sub

		If clarifier Then
			SendCommandAndReceiveAnswer("$CLR<")
			clarifier = False
		Else
			SendCommandAndReceiveAnswer("$CLR>")
			SendCommandAndReceiveAnswer("$FCR+0000")
			clarifierdelta = 0
			clarifier = True
		End If
		ShowClarifierState()

	End Sub

	''' <summary>
	''' Sends the "&amp;" form of the notch command and keeps no local notch state.
	''' </summary>
	Private Sub btnNotch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotch.Click

		If Not remotecontrol Then Exit Sub

		SendCommandAndReceiveAnswer("$NCH&")

	End Sub

	''' <summary>
	''' Jumps straight to the noise menu with no function highlighted.
	''' </summary>
	Private Sub btnNoise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoise.Click

		If Not remotecontrol Then Exit Sub

		selectedmenufunction = 0
		actualmenu = MENU_NOISE
		ShowMenu(actualmenu)

	End Sub

	''' <summary>
	''' Jumps straight to the config menu with no function highlighted.
	''' </summary>
	Private Sub btnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfig.Click

		If Not remotecontrol Then Exit Sub

		selectedmenufunction = 0
		actualmenu = MENU_CONFIG
		ShowMenu(actualmenu)

	End Sub

	''' <summary>
	''' Sends "&gt;" or "&lt;" to the transmit gain command ($PMT) while transmitting, or to the
	''' receive one ($PMU) otherwise. The answer goes into an Integer, which Option Strict Off
	''' allows. A non-numeric answer throws and is swallowed, so the gauge is then not shown.
	''' </summary>
	Private Sub HandleAFGainKey(ByVal direction As String)

		' AF
		Try
			Dim retval As Integer
			If transmission Then
				retval = SendCommandAndReceiveAnswer("$PMT" & direction)
			Else
				retval = SendCommandAndReceiveAnswer("$PMU" & direction)
			End If

			pbVolume.Visible = True
			' Places the arrow 1.76 pixels per unit from the gauge's left edge, less 2 pixels. For
			' example, an answer of 50 puts it 86 pixels in and 100 puts it 174 pixels in.
			pbArrow.Left = CInt(pbVolume.Left - 2 + retval * 1.76)
			pbArrow.Visible = True
			volumeactive = True

			' Restarting the timer keeps the gauge visible for 2 seconds after the last key press.
			' tmrVolume_Tick then hides it.
			tmrVolume.Stop()
			tmrVolume.Interval = 2000
			tmrVolume.Start()
			tmrVolume.Enabled = True
		Catch
			' ignore
		End Try

	End Sub

	Private Sub btnAFGainUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAFGainUp.Click

		If Not remotecontrol Then Exit Sub

		HandleAFGainKey(">")

	End Sub

	Private Sub btnAFGainDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAFGainDown.Click

		If Not remotecontrol Then Exit Sub

		HandleAFGainKey("<")

	End Sub

	''' <summary>
	''' When not connected, the port is opened just for this backup and probed with "$MOD?". An
	''' empty answer closes it again and reports that no device answered. After the transfer, a port
	''' opened this way is closed again.
	''' </summary>
	Private Sub BackupPersonalityDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupPersonalityDataToolStripMenuItem.Click

		Dim Backupfile As New SaveFileDialog
		Dim ok As Boolean
		Dim filename As New StringBuilder(256)

		If Not connected Then
			ok = OpenPort(port, RXTIMEOUT, waitperiod, CommLogToolStripMenuItem.Checked)
			If ok Then
				' An empty answer is taken as no device present.
				ok = (Len(SendCommandAndReceiveAnswer("$MOD?")) <> 0)
				If Not ok Then ClosePort(CommLogToolStripMenuItem.Checked)
			End If
			If Not ok Then
				MsgBox("No answer from device.", MsgBoxStyle.OkOnly, AppTitle)
				Exit Sub
			End If
		End If

		With Backupfile
			.DefaultExt = "psn"
			.FileName = "*.psn"
			.Filter = "Personality files (*.psn)|*.psn|" & "All files (*.*)|*.*"
			.FilterIndex = 0
			.OverwritePrompt = True
			.Title = "Save Personality File Dialog"
		End With

		If Backupfile.ShowDialog = DialogResult.OK Then
			filename.Append(Backupfile.FileName)

			' Polling is paused so GUI queries do not mix with the transfer on the same port.
			tmrGUIQuery.Enabled = False

			frmProgress.lblAction.Text = "Download in progress..."
			frmProgress.Show()
			' Lets the progress form paint before the blocking file transfer starts.
			Application.DoEvents()
			CreatePersonalityFile(filename)
			frmProgress.Close()

			' Polling resumes only when a normal connection exists. With a port opened only for
			' this backup it stays off.
			tmrGUIQuery.Enabled = connected

		End If

		Backupfile.Dispose()
		Backupfile = Nothing

		If Not connected Then ClosePort(CommLogToolStripMenuItem.Checked)

	End Sub

	''' <summary>
	''' Uses the same temporary port handling as the backup. LoadFile is called with "DNL" and the
	''' logging flag, and its Boolean result picks the message. The progress form is closed before
	''' either message box.
	''' </summary>
	Private Sub RestorePersonalityDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestorePersonalityDataToolStripMenuItem.Click

		Dim Restorefile As New OpenFileDialog
		Dim ok As Boolean
		Dim filename As New StringBuilder(256)

		If Not connected Then
			ok = OpenPort(port, RXTIMEOUT, waitperiod, CommLogToolStripMenuItem.Checked)
			If ok Then
				ok = (Len(SendCommandAndReceiveAnswer("$MOD?")) <> 0)
				If Not ok Then ClosePort(CommLogToolStripMenuItem.Checked)
			End If
			If Not ok Then
				MsgBox("No answer from device.", MsgBoxStyle.OkOnly, AppTitle)
				Exit Sub
			End If
		End If

		With Restorefile
			.DefaultExt = "psn"
			.FileName = "*.psn"
			.Filter = "Personality data files (*.psn)|*.psn|" & "All files (*.*)|*.*"
			.FilterIndex = 0
			.Title = "Restore Personality Data"
		End With


		If Restorefile.ShowDialog = DialogResult.OK Then
			filename.Append(Restorefile.FileName)

			tmrGUIQuery.Enabled = False

			frmProgress.lblAction.Text = "Download in progress..."
			frmProgress.Show()
			Application.DoEvents()
			If LoadFile(filename, "DNL", CommLogToolStripMenuItem.Checked) Then
				frmProgress.Close()
				MsgBox("Personality data successfully restored.", MsgBoxStyle.OkOnly, AppTitle)
			Else
				frmProgress.Close()
				MsgBox("Personality data download not successful.", MsgBoxStyle.OkOnly, AppTitle)
			End If

			tmrGUIQuery.Enabled = connected
		End If

		Restorefile.Dispose()
		Restorefile = Nothing

		If Not connected Then ClosePort(CommLogToolStripMenuItem.Checked)

	End Sub

	''' <summary>
	''' Refuses to run while connected, so the download always uses a port it opens itself and
	''' probes with "$MOD?".
	''' </summary>
	Private Sub FirmwareUpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirmwareUpdateToolStripMenuItem.Click

		Dim Updatefile As New OpenFileDialog
		Dim ok As Boolean
		Dim filename As New StringBuilder(256)

		If connected Then
			MsgBox("Disconnect before downloading firmware.", MsgBoxStyle.OkOnly, AppTitle)
			Exit Sub
		End If
		ok = OpenPort(port, RXTIMEOUT, waitperiod, CommLogToolStripMenuItem.Checked)
		If ok Then
			ok = (Len(SendCommandAndReceiveAnswer("$MOD?")) <> 0)
			If Not ok Then ClosePort(CommLogToolStripMenuItem.Checked)
		End If
		If Not ok Then
			MsgBox("No answer from device.", MsgBoxStyle.OkOnly, AppTitle)
			Exit Sub
		End If

		With Updatefile
			.DefaultExt = "dat"
			.FileName = "*.dat"
			.Filter = "Firmware files (*.dat)|*.dat|" & "All files (*.*)|*.*"
			.FilterIndex = 0
			.Title = "Firmware Download Dialog"
		End With

		If Updatefile.ShowDialog = DialogResult.OK Then

			If connected Then SendCommandAndReceiveAnswer("$VRU<")   ' is needed for older firmware version

			filename.Append(Updatefile.FileName)
			tmrGUIQuery.Enabled = False
			frmProgress.lblAction.Text = "Download in progress..."
			frmProgress.Show()
			Application.DoEvents()
			If LoadFile(filename, "DNL", CommLogToolStripMenuItem.Checked) Then
				frmProgress.Close()
				' On success the parameters are saved to the registry and End stops the
				' application at once. The dispose and port-closing steps below are then never
				' reached.
				MsgBox("Firmware successfully downloaded. Please check display of device and restart. " & "BRIRINEX-Commander will terminate now.", MsgBoxStyle.OkOnly, AppTitle)
				SetParametersToRegistry()
				End
			Else
				frmProgress.Close()
				MsgBox("Firmware download not successful.", MsgBoxStyle.OkOnly, AppTitle)
			End If

			tmrGUIQuery.Enabled = connected
		End If

		Updatefile.Dispose()
		Updatefile = Nothing

		If Not connected Then
			ClosePort(CommLogToolStripMenuItem.Checked)
		Else
			SendCommandAndReceiveAnswer("$VRU>")   ' is needed for older firmware version
		End If

	End Sub

	''' <summary>
	''' Polling is paused while the dialog is open. The band, mode and filter lists and the port
	''' settings are copied into the memory manager before it opens. modified is reset first, and
	''' the memories are read back only if the dialog set it.
	''' </summary>
	Private Sub MemoryManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MemoryManagerToolStripMenuItem.Click

		If Not remotecontrol Then Exit Sub

		tmrGUIQuery.Enabled = False

		' set values
		frmMemoryManager.widevalue = wideband
		frmMemoryManager.hamvalue = hamband
		frmMemoryManager.brcstvalue = brcstband
		frmMemoryManager.vlfvalue = vlfband
		frmMemoryManager.modevalue = mode
		frmMemoryManager.filtervalue = filter
		frmMemoryManager.waitperiod = waitperiod
		frmMemoryManager.logging = CommLogToolStripMenuItem.Checked
		frmMemoryManager.connected = connected
		frmMemoryManager.modified = False
		frmMemoryManager.ShowDialog()
		If frmMemoryManager.modified Then ReadMemories()

		tmrGUIQuery.Enabled = connected

	End Sub

	''' <summary>
	''' Opens the channel dialog at the current channel when already in memory mode, otherwise at
	''' channel 0. A valid choice reads that channel and enters memory mode; cancel leaves memory
	''' mode. If neither flag is set, nothing changes.
	''' </summary>
	Private Sub btnMemory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMemory.Click

		If Not remotecontrol Then Exit Sub

		If memorymode Then
			frmMemSelect.cbChannel.SelectedIndex = memory
		Else
			frmMemSelect.cbChannel.SelectedIndex = 0
		End If
		frmMemSelect.ShowDialog()
		If frmMemSelect.valid Then
			memory = frmMemSelect.cbChannel.SelectedIndex
			' The channel number is formatted with two digits, so channel 7 queries "$M07?". The
			' answer is shown in tbMemory.
			tbMemory.Text = SendCommandAndReceiveAnswer("$M" & Format(memory, "00") & "?")
			SendCommandAndReceiveAnswer("$MES!")
			tbMemory.Visible = True
			' In memory mode the VFO display is disabled and tbMemory shown instead. The cancel
			' branch reverses both.
			EnableVFODisplay(False)
			memorymode = True
		ElseIf frmMemSelect.cancel Then
			SendCommandAndReceiveAnswer("$MEQ!")
			tbMemory.Visible = False
			EnableVFODisplay(True)
			tbMemory.Text = ""
			memorymode = False
			ShowMenu(actualmenu)
		End If

	End Sub

	''' <summary>
	''' Ends the step display once the timer fires: the S-meter labels return, the step text is
	''' cleared and stepactive is reset. The buffer is then cleared and the data re-read, the same
	''' way as after a menu selection.
	''' </summary>
	Private Sub tmrStep_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStep.Tick

		lblStep.Text = ""
		lblSMeter.Visible = True
		lblSMeterDots.Visible = True
		tmrStep.Enabled = False
		stepactive = False
		ClearBuffer(CommLogToolStripMenuItem.Checked And (Not LogCommandsOnlyToolStripMenuItem.Checked Or Not query))
		GetConstantTRXData()

	End Sub

	''' <summary>
	''' Hides the volume gauge and arrow and clears volumeactive once the gauge timer fires.
	''' </summary>
	Private Sub tmrVolume_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrVolume.Tick

		pbArrow.Visible = False
		pbVolume.Visible = False
		tmrVolume.Enabled = False
		volumeactive = False

	End Sub

	''' <summary>
	''' The first press only queries the current step with "$RDW?" and hides the S-meter so the step
	''' label can be shown. Presses while stepactive is still True change the step in the given
	''' direction. The answer is shown with "/rev" appended, and the timer is restarted for 3
	''' seconds.
	''' </summary>
	Private Sub HandleStepKey(ByVal direction As String)

		Dim ret As String
		' answer
		If stepactive Then
			ret = SendCommandAndReceiveAnswer("$RDW" & direction)
		Else
			lblSMeter.Visible = False
			lblSMeterDots.Visible = False
			ret = SendCommandAndReceiveAnswer("$RDW?")
		End If

		lblStep.Text = ret & "/rev"
		stepactive = True
		tmrStep.Stop()
		tmrStep.Interval = 3000
		tmrStep.Start()
		tmrStep.Enabled = True

	End Sub

	Private Sub btnStepDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStepDown.Click

		If Not remotecontrol Then Exit Sub

		HandleStepKey("<")

	End Sub

	Private Sub btnStepUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStepUp.Click

		If Not remotecontrol Then Exit Sub

		HandleStepKey(">")

	End Sub

	''' <summary>
	''' Needs remote control, a connection and VFO mode, and pauses polling while it runs. The
	''' current frequency is read from the "$FRA?" answer and offered in the entry dialog in MHz.
	''' </summary>
	Private Sub TuneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TuneToolStripMenuItem.Click

		If Not remotecontrol Then Exit Sub

		If Not connected Then
			MsgPortMustBeConnectedFirst()
			Exit Sub
		End If
		If memorymode Then
			MsgFuncNotAvailableInMemMode()
			Exit Sub
		End If

		tmrGUIQuery.Enabled = False
		Dim freqdbl As Double
		Dim result As String
		result = SendCommandAndReceiveAnswer("$FRA?")         ' frequency
		' Mid is 1-based. Characters 8 to 16 hold the number and characters 19 to 21 the unit, and
		' a kHz value is divided by 1000, as the dialog takes MHz.
		freqdbl = CDbl(Mid(result, 8, 9))
		If Mid(result, 19, 3) = "kHz" Then freqdbl = freqdbl / 1000

		frmEnterFrequency.tbFreq.Text = CStr(freqdbl)
		frmEnterFrequency.ShowDialog()
		If frmEnterFrequency.valid Then
			If IsNumeric(frmEnterFrequency.tbFreq.Text) Then
				freqdbl = CDbl(frmEnterFrequency.tbFreq.Text)
				' Only values strictly between 0 and 30 are accepted. They are converted to whole
				' hertz, so 14.2 becomes 14200000. On success polling is re-enabled here, because
				' of the early exit.
				If freqdbl > 0.0 And freqdbl < 30.0 Then
					SetAndDisplayFrequency(CInt(1000000 * freqdbl))
					tmrGUIQuery.Enabled = connected
					Exit Sub
				End If
			End If
			' Reached for a non-numeric entry or one out of range. If the dialog was not
			' confirmed, only polling is resumed.
			MsgBox("Illegal frequency or format.", MsgBoxStyle.OkOnly, AppTitle)
		End If

		tmrGUIQuery.Enabled = connected

	End Sub

	Private Sub btnExtras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtras.Click

		If Not remotecontrol Then Exit Sub

	End Sub

	Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click

		If Not remotecontrol Then Exit Sub


	End Sub

End Class
