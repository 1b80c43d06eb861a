' Edits a transceiver's 100 memory channels held in one flat byte buffer, loaded from a .mem file
' or read from the radio through the native SerialComm.dll, then saved to a file or sent back to
' the radio. Selecting a list entry decodes that channel's 1024-byte block into the editor
' controls, and SaveChannel encodes the controls back into the same block. The block also carries
' a 40-byte label that ShowChannelList displays. Many handlers set channelmodified or
' listmodified, and SetButtonsState derives every button's enabled state from those flags plus
' loaded and connected. Several handlers fire each other when controls are set in code, so the
' order of assignments matters throughout.
Imports System.Text
Imports System.IO
Public Class frmMemoryManager

    Private Const MAX_CHANNELS As Integer = 100
    Private Const MAX_CHARSPERCHANNEL As Integer = 1024
    Private Const TRXFILE As String = "TRX.mem"

    ''' <summary>
    ''' Channel n occupies bytes n*1024 to n*1024+1023. Within a block: 0-3 are the marker and two
    ''' channel digits, 4-7 the RX and 8-11 the TX frequency, 20-23 the group/band/mode/filter combo
    ''' indices, 24-63 the list label, made of a prefix with the channel digits (24-30), frequency
    ''' text (30-43) and the name (44-63).
    ''' </summary>
    Private channeldata(MAX_CHARSPERCHANNEL * MAX_CHANNELS - 1) As Byte 'data for 100 channels 1024 bytes each
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 1025 bytes. One whole channel block fits, and
    ''' it also serves as the scratch slot when channels are moved.
    ''' </summary>
    Private clipboard(MAX_CHARSPERCHANNEL) As Byte
    Private clipboardvalid As Boolean = False
    ''' <summary>
    ''' These lookup tables must be assigned by the caller before the form loads. Only elements 1 to
    ''' Length-2 are offered in the combos, so combo index k corresponds to element k+1.
    ''' </summary>
    Public widevalue As Array
    Public hamvalue As Array
    Public brcstvalue As Array
    Public vlfvalue As Array
    Public modevalue As Array
    Public filtervalue As Array
    ''' <summary>
    ''' Set to True after a successful download to the radio, so the caller can see that the radio's
    ''' memory changed.
    ''' </summary>
    Public modified As Boolean
    Public waitperiod As Integer
    Public logging As Boolean
    ''' <summary>
    ''' Supplied by the caller; it gates the read and write buttons and the download.
    ''' </summary>
    Public connected As Boolean

    Private channelmodified As Boolean = False
    Private listmodified As Boolean = False
    ''' <summary>
    ''' Index of the channel currently shown in the editor, kept so a pending edit can be saved into
    ''' it after the list selection has already moved.
    ''' </summary>
    Private lastchannel As Integer
    Private loaded As Boolean = False
    Private lastvalidrxfreq As String = "0.000000"
    Private lastvalidtxfreq As String = "0.000000"


    ''' <summary>
    ''' Native helpers that talk to the radio. CreateMemoryFile fills the file named by the path
    ''' with the radio's memory, and LoadFile sends a file with the given command string.
    ''' </summary>
    Private Declare Function CreatePersonalityFile Lib "SerialComm.dll" (ByVal path As System.Text.StringBuilder) As Boolean
    Private Declare Function CreateMemoryFile Lib "SerialComm.dll" (ByVal path As System.Text.StringBuilder) As Boolean
    Private Declare Function LoadFile Lib "SerialComm.dll" (ByVal path As System.Text.StringBuilder, ByVal cmd As String, ByVal logging As Boolean) As Boolean


    Private Sub SetButtonsState()
        btnReadFromTRX.Enabled = connected
        btnWriteToTRX.Enabled = connected And loaded
        btnSaveChannel.Enabled = channelmodified And loaded
        btnSave.Enabled = loaded
        ' Copy, paste and clear need a real list selection; paste also needs data captured by Copy
        ' since the last paste.
        btnCopy.Enabled = loaded And lbChannels.SelectedIndex >= 0 And lbChannels.SelectedIndex < MAX_CHANNELS
        btnPaste.Enabled = btnCopy.Enabled And clipboardvalid
        btnClear.Enabled = btnCopy.Enabled
        btnUp.Enabled = loaded And lbChannels.SelectedIndex > 0
        btnDown.Enabled = loaded And lbChannels.SelectedIndex < MAX_CHANNELS - 1
    End Sub

    ''' <summary>
    ''' Resets a block to zeros, then rewrites only the fixed marker bytes and the two-digit channel
    ''' number. For example, channel 7 gives the digits "0" and "7", which go in bytes 2-3 and again
    ''' in bytes 28-29 of the label prefix.
    ''' </summary>
    Private Sub ClearChannel(ByVal channel As Integer)
        Dim i As Integer
        Dim ch1, ch2 As Char
        ch1 = CChar(Mid(channel.ToString("D2"), 1, 1))
        ch2 = CChar(Mid(channel.ToString("D2"), 2, 1))
        For i = 0 To MAX_CHARSPERCHANNEL - 1
            channeldata(channel * MAX_CHARSPERCHANNEL + i) = 0
        Next
        channeldata(channel * MAX_CHARSPERCHANNEL + 0) = 36
        channeldata(channel * MAX_CHARSPERCHANNEL + 1) = 36
        channeldata(channel * MAX_CHARSPERCHANNEL + 2) = CByte(AscW(ch1))
        channeldata(channel * MAX_CHARSPERCHANNEL + 3) = CByte(AscW(ch2))
        channeldata(channel * MAX_CHARSPERCHANNEL + 24) = 32
        channeldata(channel * MAX_CHARSPERCHANNEL + 25) = 67
        channeldata(channel * MAX_CHARSPERCHANNEL + 26) = 72
        channeldata(channel * MAX_CHARSPERCHANNEL + 27) = 32
        channeldata(channel * MAX_CHARSPERCHANNEL + 28) = CByte(AscW(ch1))
        channeldata(channel * MAX_CHARSPERCHANNEL + 29) = CByte(AscW(ch2))
        channeldata(channel * MAX_CHARSPERCHANNEL + 30) = 32
        listmodified = True
    End Sub

    ''' <summary>
    ''' Skips bytes 0-3 and 28-29, the places that hold the channel number. The destination
    ''' therefore keeps its own number and label prefix while taking everything else, including
    ''' frequencies, indices and name.
    ''' </summary>
    Private Sub CopyChannelData(ByRef source As Array, ByVal sourcechannel As Integer, _
    ByRef destination As Array, ByVal destinationchannel As Integer)
        Dim i As Integer

        'only copy from character position 4 to 27, and from 30 till 1023
        For i = 4 To 27
            destination(destinationchannel * MAX_CHARSPERCHANNEL + i) = source(sourcechannel * MAX_CHARSPERCHANNEL + i)
        Next
        For i = 30 To MAX_CHARSPERCHANNEL - 1
            destination(destinationchannel * MAX_CHARSPERCHANNEL + i) = source(sourcechannel * MAX_CHARSPERCHANNEL + i)
        Next

    End Sub

    Private Sub frmMemoryManager_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetButtonsState()
    End Sub

    Private Sub frmMemoryManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer
        cbMode.Items.Clear()
        ' The loop skips the first and last modevalue entries. Setting SelectedIndex afterwards
        ' fires cbMode_SelectedIndexChanged, which fills cbFilter before its index is set.
        For i = 1 To modevalue.Length - 2
            cbMode.Items.Add(modevalue(i))
        Next
        cbMode.SelectedIndex = 3
        ' Setting the group fires cbGroup_SelectedIndexChanged, which refills cbBand and resets it
        ' to 0. The band index must therefore be assigned after the group.
        cbGroup.SelectedIndex = 1
        cbBand.SelectedIndex = 4
        cbFilter.SelectedIndex = 10
        tbTxFreq.Text = ""
        tbRxFreq.Text = ""
        lbChannels.Enabled = False
        btnSave.Enabled = False
        btnWriteToTRX.Enabled = False
    End Sub

    Private Sub cbGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbGroup.SelectedIndexChanged
        Dim i As Integer
        ' Group numbers 0-3 select the wide, ham, broadcast and VLF tables, matching the group
        ' values chosen by SetParametersAccordingToFrequency.
        Select Case cbGroup.SelectedIndex
            Case 0
                cbBand.Items.Clear()
                For i = 1 To widevalue.Length - 2
                    cbBand.Items.Add(widevalue(i))
                Next
                cbBand.SelectedIndex = 0
            Case 1
                cbBand.Items.Clear()
                For i = 1 To hamvalue.Length - 2
                    cbBand.Items.Add(hamvalue(i))
                Next
                cbBand.SelectedIndex = 0
            Case 2
                cbBand.Items.Clear()
                For i = 1 To brcstvalue.Length - 2
                    cbBand.Items.Add(brcstvalue(i))
                Next
                cbBand.SelectedIndex = 0
            Case 3
                cbBand.Items.Clear()
                For i = 1 To vlfvalue.Length - 2
                    cbBand.Items.Add(vlfvalue(i))
                Next
                cbBand.SelectedIndex = 0
        End Select
    End Sub

    Private Sub cbMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbMode.SelectedIndexChanged
        Dim i As Integer
        cbFilter.Items.Clear()
        ' filtervalue is two-dimensional; row cbMode.SelectedIndex+1 holds that mode's filters.
        ' Empty slots are skipped, so filter indices count only the present entries.
        For i = 1 To filtervalue.GetLength(1) - 2
            If Not IsNothing(filtervalue(cbMode.SelectedIndex + 1, i)) Then
                cbFilter.Items.Add(filtervalue(cbMode.SelectedIndex + 1, i))
            End If
        Next
        cbFilter.SelectedIndex = 0
    End Sub

    Private Sub SaveChannel(ByVal channel As Integer)
        Dim i As Integer, ch As Char
        Dim encoding As System.Text.ASCIIEncoding = New System.Text.ASCIIEncoding()
        Dim freq As Integer
        Dim sfreq As String
        ' Both fields must be non-empty and pass ValidFrequency; otherwise nothing is written and
        ' the pending-edit flag stays set.
        If Not ValidFrequency(tbRxFreq.Text) Or Len(tbRxFreq.Text) = 0 Or _
                Not ValidFrequency(tbTxFreq.Text) Or Len(tbTxFreq.Text) = 0 Then
            MsgBox("Invalid frequency.", , "Error")
            Exit Sub
        End If
        ' Name characters go to bytes 44-63. Mid beyond the text returns "", which CChar turns
        ' into Chr(0), so short names are padded with spaces and anything past 20 characters is
        ' dropped.
        For i = 1 To 20
            ch = CChar(Mid(tbText.Text, i, 1))
            If ch = Chr(0) Then ch = Chr(32)
            channeldata(channel * MAX_CHARSPERCHANNEL + 43 + i) = CByte(AscW(ch))
        Next
        'rx frequency, coded in double word
        freq = CInt(CDbl(tbRxFreq.Text) * 10000000)
        For i = 1 To 4
            ' ShowChannelData reads these four bytes back with byte 4 as the most significant, so
            ' the order produced here must match that.
            channeldata(channel * MAX_CHARSPERCHANNEL + i + 3) = DoubleWordByte(freq, i)
        Next
        freq = CInt(CDbl(tbTxFreq.Text) * 10000000)
        For i = 1 To 4
            channeldata(channel * MAX_CHARSPERCHANNEL + i + 7) = DoubleWordByte(freq, i)
        Next
        ' The label text comes from the TX frequency, because freq was last set from tbTxFreq. 7.1
        ' gives "7.1000", which is padded to " 7.1000" and then "   7.1000 MHz ", 14 characters
        ' for bytes 30-43; 14.2 gives "  14.2000 MHz ".
        sfreq = Format(freq / 10000000, "0.0000")
        If Len(sfreq) < 7 Then
            sfreq = Chr(32) & sfreq
        End If
        sfreq = Chr(32) & Chr(32) & sfreq & " MHz "
        For i = 1 To 14
            channeldata(channel * MAX_CHARSPERCHANNEL + i + 29) = CByte(AscW(Mid(sfreq, i, 1)))
        Next
        ' Each combo index must be 0-255 to fit its byte.
        channeldata(channel * MAX_CHARSPERCHANNEL + 20) = cbGroup.SelectedIndex
        channeldata(channel * MAX_CHARSPERCHANNEL + 21) = cbBand.SelectedIndex
        channeldata(channel * MAX_CHARSPERCHANNEL + 22) = cbMode.SelectedIndex
        channeldata(channel * MAX_CHARSPERCHANNEL + 23) = cbFilter.SelectedIndex
        channelmodified = False
        listmodified = True
        ' Redrawing the list re-selects the channel and fires the selection handler.
        ' channelmodified is already False by then, so no save prompt appears.
        ShowChannelList(lbChannels.SelectedIndex)
        SetButtonsState()
    End Sub

    Private Sub ShowChannelData(ByVal channel As Integer)
        Dim encoding As System.Text.ASCIIEncoding = New System.Text.ASCIIEncoding()
        Dim freq As Double
        tbText.Text = Trim(encoding.GetString(channeldata, channel * MAX_CHARSPERCHANNEL + 44, 20))
        freq = (channeldata(channel * MAX_CHARSPERCHANNEL + 4) * &H1000000 +
                channeldata(channel * MAX_CHARSPERCHANNEL + 5) * &H10000 +
                channeldata(channel * MAX_CHARSPERCHANNEL + 6) * &H100 +
                channeldata(channel * MAX_CHARSPERCHANNEL + 7)) / 10000000
        ' Assigning the RX text fires tbRxFreq_TextChanged, which picks combos from the frequency
        ' and copies RX into TX. The TX text and the stored indices are written afterwards and
        ' override both, and the final line clears the flag those handlers set.
        tbRxFreq.Text = freq.ToString("0.0000000")
        lastvalidrxfreq = tbRxFreq.Text
        freq = (channeldata(channel * MAX_CHARSPERCHANNEL + 8) * &H1000000 +
                channeldata(channel * MAX_CHARSPERCHANNEL + 9) * &H10000 +
                channeldata(channel * MAX_CHARSPERCHANNEL + 10) * &H100 +
                channeldata(channel * MAX_CHARSPERCHANNEL + 11)) / 10000000
        tbTxFreq.Text = freq.ToString("0.0000000")
        lastvalidtxfreq = tbTxFreq.Text
        ' Order is needed: the group must precede the band and the mode must precede the filter,
        ' because the first of each pair repopulates the second.
        cbGroup.SelectedIndex = channeldata(channel * MAX_CHARSPERCHANNEL + 20)
        cbBand.SelectedIndex = channeldata(channel * MAX_CHARSPERCHANNEL + 21)
        cbMode.SelectedIndex = channeldata(channel * MAX_CHARSPERCHANNEL + 22)
        cbFilter.SelectedIndex = channeldata(channel * MAX_CHARSPERCHANNEL + 23)
        channelmodified = False
    End Sub

    Private Sub ShowChannelList(ByVal channel As Integer)
        Dim i As Integer
        Dim encoding As System.Text.ASCIIEncoding = New System.Text.ASCIIEncoding()
        lbChannels.Items.Clear()
        For i = 0 To MAX_CHANNELS - 1
            ' The 40 bytes from offset 24 form the visible entry: the number prefix, the frequency
            ' text and the name.
            lbChannels.Items.Add(encoding.GetString(channeldata, i * MAX_CHARSPERCHANNEL + 24, 40))
        Next
        ' Assigning SelectedIndex raises lbChannels_SelectedIndexChanged, which loads that channel
        ' into the editor.
        lbChannels.SelectedIndex = channel
    End Sub

    Private Sub ReadChannelsFromFile(ByVal path As String)
        Dim file As New FileInfo(path)
        Dim stream As FileStream
        Dim header(32) As Byte
        stream = file.OpenRead
        ' The file is only read if its length is exactly the channel data plus the header. With
        ' any other length channeldata keeps its previous content, yet the list is still redrawn
        ' and loaded is set.
        If stream.Length = MAX_CHANNELS * MAX_CHARSPERCHANNEL + HEADERSIZE Then ' there is a 32 byte header
            stream.Read(header, 0, HEADERSIZE)
            stream.Read(channeldata, 0, MAX_CHANNELS * MAX_CHARSPERCHANNEL)
        End If
        stream.Close()
        ShowChannelList(0)
        loaded = True
        listmodified = False
    End Sub

    Private Sub btnReadFromTRX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadFromTRX.Click
        Dim memoryfile As StringBuilder = New StringBuilder(TRXFILE)

        If loaded And (listmodified Or channelmodified) Then
            If MsgBox("Data modified. Read from transceiver without saving ?", MsgBoxStyle.YesNo, "Modified Data") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        frmProgress.lblAction.Text = "Reading memories..."
        frmProgress.Show()
        ' Lets the progress form paint before the blocking native call.
        Application.DoEvents()

        If CreateMemoryFile(memoryfile) Then
            ' A relative name, so the radio data is written to and read from the current working
            ' directory.
            ReadChannelsFromFile(TRXFILE)
            frmProgress.Close()
            MsgBox("Memory data successfully read.", , "Read Memory Data")
        Else
            frmProgress.Close()
            MsgBox("Memory data read error.", , "Read Memory Data")
        End If

    End Sub

    Private Sub lbChannels_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbChannels.SelectedIndexChanged
        If channelmodified And loaded Then
            If MsgBox("Channel data modified. Save ?", MsgBoxStyle.YesNo, "Modified Data") = MsgBoxResult.Yes Then
                ' The pending edit belongs to lastchannel, the channel that was shown, not the
                ' newly selected one. lastchannel is therefore updated only at the end of this
                ' handler.
                SaveChannel(lastchannel)
            End If
        End If
        ShowChannelData(lbChannels.SelectedIndex)
        lbChannels.Enabled = True
        btnSaveChannel.Enabled = False
        lastchannel = lbChannels.SelectedIndex
    End Sub

    Private Sub SetParametersAccordingToFrequency(ByVal f As String, ByRef mode As Integer, ByRef group As Integer, ByRef band As Integer, ByRef filter As Integer)
        Dim i As Integer, freq As Double
        ' Non-numeric text leaves all four ByRef values unchanged. The tests run in a fixed order
        ' (exact VLF spots, broadcast ranges, lower ham segments, upper ham segments, then wide),
        ' and the first match wins. For example, 7.1 misses broadcast (7.2-7.45) and the lower ham
        ' segment (7-7.035), then matches upper ham band 2 with mode 4, group 1 and filter 9.
        If IsNumeric(f) Then
            freq = CDbl(f)
            'check vlf
            mode = 1
            group = 3   'vlf
            filter = 6
            band = -1
            If freq = 0.06 Then band = 0
            If freq = 0.075 Then band = 1
            If freq = 0.0775 Then band = 2
            If freq = 0.137 Then band = 3
            If band >= 0 Then Exit Sub
            'check brcst
            mode = 5
            group = 2
            filter = 5
            band = -1 'brcst
            If freq >= 3.9 And freq < 4 Then band = 0
            If freq >= 4.75 And freq < 5.06 Then band = 1
            If freq >= 5.9 And freq < 6.2 Then band = 2
            If freq >= 7.2 And freq < 7.45 Then band = 3
            If freq >= 9.4 And freq < 9.9 Then band = 4
            If freq >= 11.6 And freq < 12.1 Then band = 5
            If freq >= 15.1 And freq < 15.8 Then band = 6
            If freq >= 17.48 And freq < 17.9 Then band = 7
            If freq >= 21.45 And freq < 21.85 Then band = 8
            If freq >= 25.6 And freq < 26.1 Then band = 9
            If band >= 0 Then Exit Sub
            'check hamb
            mode = 1
            group = 1
            filter = 6
            band = -1  'hamb
            If freq >= 1.81 And freq < 1.84 Then band = 0
            If freq >= 3.5 And freq < 3.6 Then band = 1
            If freq >= 7 And freq < 7.035 Then band = 2
            If freq >= 10.1 And freq < 10.15 Then band = 3
            If freq >= 14 And freq < 14.112 Then band = 4
            If freq >= 18.068 And freq < 18.111 Then band = 5
            If freq >= 21 And freq < 21.151 Then band = 6
            If freq >= 24.89 And freq < 24.931 Then band = 7
            If freq >= 28 And freq < 28.225 Then band = 8
            If band >= 0 Then Exit Sub
            'check ham
            mode = 4
            group = 1
            filter = 9
            band = -1  'ham
            If freq >= 1.84 And freq < 2 Then band = 0
            If freq >= 3.6 And freq < 3.8 Then band = 1
            If freq >= 7.035 And freq < 7.2 Then band = 2
            If freq >= 14.112 And freq < 14.35 Then band = 4
            If freq >= 18.111 And freq < 18.168 Then band = 5
            If freq >= 21.151 And freq < 21.45 Then band = 6
            If freq >= 24.931 And freq < 24.99 Then band = 7
            If freq >= 28.225 And freq < 29.7 Then band = 8
            If band >= 0 Then Exit Sub
            'check wide
            mode = 3
            group = 0
            filter = 9  '100
            band = -1 'wide
            ' For 1 or more the loop finds the first integer i above freq and uses band i+2. For
            ' example, 5.5 stops at i=6, giving band 8; anything 30 or higher ends at i=31, giving
            ' band 33.
            If freq < 0.05 Then
                band = 0
            ElseIf freq < 0.1 Then
                band = 1
            ElseIf freq < 0.5 Then
                band = 2
            ElseIf freq < 1 Then
                band = 3
            Else
                For i = 2 To 31
                    If freq < i Or i = 31 Then
                        band = i + 2
                        Exit Sub
                    End If
                Next
            End If
            If band >= 0 Then Exit Sub
            'default
            mode = 0
            group = 0
            filter = 0
            band = 0
        End If
    End Sub

    Private Sub tbRxFreq_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRxFreq.TextChanged
        Dim band, group As Integer, mode, filter As Integer
        SetParametersAccordingToFrequency(tbRxFreq.Text, mode, group, band, filter)
        ' The mode is set before the filter and the group before the band, since the first of each
        ' pair refills the second combo. Copying into tbTxFreq means that editing RX overwrites
        ' any separate TX value.
        cbMode.SelectedIndex = mode
        cbGroup.SelectedIndex = group
        cbBand.SelectedIndex = band
        cbFilter.SelectedIndex = filter
        tbTxFreq.Text = tbRxFreq.Text
        channelmodified = True
        SetButtonsState()
    End Sub

    Private Sub tbTxFreq_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTxFreq.TextChanged
        channelmodified = True
        SetButtonsState()
    End Sub

    Private Sub btnSaveChannel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveChannel.Click
        SaveChannel(lbChannels.SelectedIndex)
    End Sub

    ''' <summary>
    ''' A single handler marks the channel as edited for any combo or name change, including changes
    ''' made in code by ShowChannelData, which resets the flag afterwards.
    ''' </summary>
    Private Sub cb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBand.SelectedIndexChanged, cbGroup.SelectedIndexChanged, cbFilter.SelectedIndexChanged, cbMode.SelectedIndexChanged, tbText.TextChanged
        channelmodified = True
        SetButtonsState()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If loaded And (listmodified Or channelmodified) Then
            If MsgBox("Data modified. Close without saving ?", MsgBoxStyle.YesNo, "Modified Data") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Me.Close()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim fileopen As New Windows.Forms.OpenFileDialog
        If loaded And (listmodified Or channelmodified) Then
            If MsgBox("Data modified. Read from file without saving ?", MsgBoxStyle.YesNo, "Modified Data") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        With fileopen
            .DefaultExt = "mem"
            .FileName = "*.mem"
            ' Loading replaces all 100 channels at once and discards any unsaved edits, which is
            ' why the prompt above comes first.
            .Filter = "BRIRINEX memory files (*.mem)|*.mem|All files (*.*)|*.*"
            .FilterIndex = 0
            .Title = "Load from File"
        End With
        If fileopen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ReadChannelsFromFile(fileopen.FileName)
        End If
        SetButtonsState()
        fileopen.Dispose()
        fileopen = Nothing
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim filesave As New Windows.Forms.SaveFileDialog
        ' Commits the editor into the buffer first so the file includes the pending edit.
        If channelmodified Then SaveChannel(lbChannels.SelectedIndex)
        With filesave
            .DefaultExt = "mem"
            .FileName = "*.mem"
            .Filter = "BRIRINEX memory files (*.mem)|*.mem|All files (*.*)|*.*"
            .FilterIndex = 0
            .OverwritePrompt = True
            .Title = "Save Memory File Dialog"
        End With
        If filesave.ShowDialog = Windows.Forms.DialogResult.OK Then
            frmProgress.lblAction.Text = "Writing memories..."
            frmProgress.Show()
            Application.DoEvents()

            ' Writes the whole 100-channel buffer behind a header built by CreateFileWithHeader.
            ' Only listmodified is cleared afterwards.
            CreateFileWithHeader(filesave.FileName, channeldata, "MEM ", "DATA", TARGETFIRMWAREVERSION, 17891328)
            frmProgress.Close()
            listmodified = False
        End If
        filesave.Dispose()
        filesave = Nothing
    End Sub

    Private Sub btnWriteToTRX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteToTRX.Click
        Dim memoryfile As StringBuilder = New StringBuilder(TRXFILE)
        If Not connected Then
            MsgBox("Port must be connected first.", , "Download Memory Data")
            Exit Sub
        End If
        If channelmodified Then SaveChannel(lbChannels.SelectedIndex)

        frmProgress.lblAction.Text = "Writing memories..."
        frmProgress.Show()
        Application.DoEvents()

        ' The buffer is first written to the working-directory file, which LoadFile then sends
        ' with the "DND" command.
        CreateFileWithHeader(TRXFILE, channeldata, "MEM ", "DATA", TARGETFIRMWAREVERSION, 17891328)
        If LoadFile(memoryfile, "DND", logging) Then
            frmProgress.Close()
            MsgBox("Memory data successfully downloaded.", , "Download Memory Data")
            modified = True
        Else
            frmProgress.Close()
            MsgBox("Memory data download not successful.", , "Download Memory Data")
        End If
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Dim i As Integer
        For i = 0 To MAX_CHARSPERCHANNEL - 1
            ' Copies the full block, including the number bytes; CopyChannelData skips those again
            ' when pasting.
            clipboard(i) = channeldata(lbChannels.SelectedIndex * MAX_CHARSPERCHANNEL + i)
        Next
        clipboardvalid = True
        ShowChannelList(lbChannels.SelectedIndex)
        SetButtonsState()
    End Sub

    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        CopyChannelData(clipboard, 0, channeldata, lbChannels.SelectedIndex)
        ' Clearing the flag allows only one paste per copy.
        clipboardvalid = False
        listmodified = True
        ShowChannelList(lbChannels.SelectedIndex)
        SetButtonsState()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If lbChannels.SelectedIndex >= 0 And lbChannels.SelectedIndex < MAX_CHANNELS Then
            ClearChannel(lbChannels.SelectedIndex)
            ShowChannelList(lbChannels.SelectedIndex)
        End If
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        ' Swaps two channels by a three-step rotation through the clipboard buffer, so afterwards
        ' that buffer holds the moved neighbour's data. Because number bytes are not copied, each
        ' position keeps its own channel number.
        CopyChannelData(channeldata, lbChannels.SelectedIndex - 1, clipboard, 0)
        CopyChannelData(channeldata, lbChannels.SelectedIndex, channeldata, lbChannels.SelectedIndex - 1)
        CopyChannelData(clipboard, 0, channeldata, lbChannels.SelectedIndex)
        ' Moves the selection with the channel and fires the selection handler to show it.
        lbChannels.SelectedIndex = lbChannels.SelectedIndex - 1
        ShowChannelList(lbChannels.SelectedIndex)
        SetButtonsState()
        listmodified = True
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        ' Mirror of btnUp_Click toward the next channel; SetButtonsState disables this button on
        ' the last channel, so index+1 stays in range.
        CopyChannelData(channeldata, lbChannels.SelectedIndex + 1, clipboard, 0)
        CopyChannelData(channeldata, lbChannels.SelectedIndex, channeldata, lbChannels.SelectedIndex + 1)
        CopyChannelData(clipboard, 0, channeldata, lbChannels.SelectedIndex)
        lbChannels.SelectedIndex = lbChannels.SelectedIndex + 1
        ShowChannelList(lbChannels.SelectedIndex)
        SetButtonsState()
        listmodified = True
    End Sub
End Class
