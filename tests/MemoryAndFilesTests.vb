Imports System.IO

''' <summary>
''' The memory manager, personality backup and restore and the firmware update, run through the
''' program's forms with the stand-in radio of stubs/ behind the port, and the file rules they rest on.
''' </summary>
Public Class MemoryAndFilesTests

    ''' <summary>
    ''' Each call gives a new temp path from a GUID, so tests never share or overwrite a file.
    ''' </summary>
    Private Shared Function NewPath(ByVal extension As String) As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & extension)
    End Function

    ''' <summary>Opens Edit > Memory Manager, reads the radio's channels and runs test in it.</summary>
    Private Shared Sub InMemoryManager(ByVal main As frmMain, ByVal test As Action(Of frmMemoryManager))
        ' The failure is held and rethrown after the menu click returns, so a failed assertion
        ' still lets the manager close instead of escaping from the timer's Tick handler with the
        ' form left open.
        Dim failure As Exception = Nothing
        WhenShown("frmMemoryManager", Sub(f)
                                          Dim manager = DirectCast(f, frmMemoryManager)
                                          Try
                                              ' The answer is armed before the button click,
                                              ' because the message box blocks PerformClick until
                                              ' something closes it.
                                              Dim read = WhenMessage(DialogResult.OK)
                                              manager.btnReadFromTRX.PerformClick()
                                              Assert.Equal("Memory data successfully read.", read())
                                              test(manager)
                                          Catch e As Exception
                                              failure = e
                                          End Try
                                          ' Unsaved edits leave one of these flags set, and
                                          ' closing then raises a message box, so a Yes answer is
                                          ' armed before btnClose is clicked.
                                          If CBool(Field(manager, "listmodified")) Or CBool(Field(manager, "channelmodified")) Then WhenMessage(DialogResult.Yes)
                                          manager.btnClose.PerformClick()
                                      End Sub)
        main.MemoryManagerToolStripMenuItem.PerformClick()
        ' The original exception becomes the inner exception, so the assertion's stack survives
        ' the wrap.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Callers pass a valid frequency: an invalid one raises a message box, as the first test
    ''' shows, and nothing here answers it.
    ''' </summary>
    Private Shared Sub EditChannel(ByVal manager As frmMemoryManager, ByVal channel As Integer, ByVal text As String, ByVal rx As String)
        manager.lbChannels.SelectedIndex = channel
        manager.tbText.Text = text
        manager.tbRxFreq.Text = rx
        manager.btnSaveChannel.PerformClick()
    End Sub

    <Fact>
    Public Sub MemoryManagerEditsAChannelAndWritesItToTheRadio()
        Connected(Sub(main)
                      InMemoryManager(main, Sub(manager)
                                                manager.lbChannels.SelectedIndex = 1
                                                manager.tbText.Text = "Beacon"
                                                ' 31 MHz lies above the 30 MHz limit ValidFrequency
                                                ' keeps, so the save is refused with a message.
                                                manager.tbRxFreq.Text = "31"
                                                Dim invalid = WhenMessage(DialogResult.OK)
                                                manager.btnSaveChannel.PerformClick()
                                                Assert.Equal("Invalid frequency.", invalid())
                                                ' Typing a receive frequency fills the transmit box
                                                ' with the same value and picks group 1 and band 2
                                                ' for 7.1 MHz, the same pair the frequency table
                                                ' gives 7.01.
                                                manager.tbRxFreq.Text = "7.1"
                                                Assert.Equal("7.1", manager.tbTxFreq.Text)
                                                Assert.Equal({1, 2}, {manager.cbGroup.SelectedIndex, manager.cbBand.SelectedIndex})
                                                manager.btnSaveChannel.PerformClick()
                                                ' List entries show a two-digit channel number, then
                                                ' the frequency right-aligned with four decimals,
                                                ' then the text.
                                                Assert.StartsWith(" CH 01   7.1000 MHz Beacon", CStr(manager.lbChannels.Items(1)))
                                                Dim written = WhenMessage(DialogResult.OK)
                                                manager.btnWriteToTRX.PerformClick()
                                                Assert.Equal("Memory data successfully downloaded.", written())
                                            End Sub)
                      ' After the manager closes, the channel list in frmMemSelect's default
                      ' instance already carries the written channel.
                      Assert.StartsWith(" CH 01   7.1000 MHz Beacon", CStr(Global.TelneNix.My.MyProject.Forms.frmMemSelect.cbChannel.Items(1)))
                  End Sub)
    End Sub

    <Fact>
    Public Sub MemoryManagerCopiesPastesMovesAndClearsChannels()
        Connected(Sub(main)
                      InMemoryManager(main, Sub(manager)
                                                EditChannel(manager, 2, "Copied", "14.2")
                                                manager.btnCopy.PerformClick()
                                                manager.lbChannels.SelectedIndex = 5
                                                manager.btnPaste.PerformClick()
                                                Assert.StartsWith(" CH 05  14.2000 MHz Copied", CStr(manager.lbChannels.Items(5)))
                                                ' One paste uses up the copied channel, so the
                                                ' button turns off until the next copy.
                                                Assert.False(manager.btnPaste.Enabled)
                                                ' Moving swaps the channel with its neighbour and
                                                ' the selection follows it: channel 5 moves to 4,
                                                ' and 5 no longer holds it.
                                                manager.btnUp.PerformClick()
                                                Assert.Equal(4, manager.lbChannels.SelectedIndex)
                                                Assert.StartsWith(" CH 04  14.2000 MHz Copied", CStr(manager.lbChannels.Items(4)))
                                                Assert.DoesNotContain("Copied", CStr(manager.lbChannels.Items(5)))
                                                manager.btnDown.PerformClick()
                                                Assert.StartsWith(" CH 05  14.2000 MHz Copied", CStr(manager.lbChannels.Items(5)))
                                                manager.btnClear.PerformClick()
                                                Assert.DoesNotContain("Copied", CStr(manager.lbChannels.Items(5)))
                                                ' A cleared channel shows its receive frequency as
                                                ' zero with seven decimals.
                                                Assert.Equal("0.0000000", manager.tbRxFreq.Text)
                                            End Sub)
                  End Sub)
    End Sub

    <Fact>
    Public Sub MemoryManagerSavesAndOpensAMemFile()
        Dim file = NewPath(".mem")
        Connected(Sub(main)
                      InMemoryManager(main, Sub(manager)
                                                EditChannel(manager, 7, "Saved", "0.06")
                                                ' 0.06 MHz falls in group 3, band 0, whose name is
                                                ' 60kHz.
                                                Assert.Equal({3, 0, "60kHz"}, {manager.cbGroup.SelectedIndex, manager.cbBand.SelectedIndex, manager.cbBand.Text})
                                                WhenFileDialog(file)
                                                manager.btnSave.PerformClick()
                                                ' 32 header bytes plus 100 × 1024 = 102400 data
                                                ' bytes give 102432.
                                                Assert.Equal(32 + 100 * 1024, New FileInfo(file).Length)
                                                manager.lbChannels.SelectedIndex = 7
                                                manager.btnClear.PerformClick()
                                                ' The cleared channel leaves the list modified, so
                                                ' opening a file asks first; both watchers run at
                                                ' once, and each matches only its own form type.
                                                WhenMessage(DialogResult.Yes)
                                                WhenFileDialog(file)
                                                manager.btnOpen.PerformClick()
                                                Assert.StartsWith(" CH 07   0.0600 MHz Saved", CStr(manager.lbChannels.Items(7)))
                                            End Sub)
                  End Sub)
    End Sub

    <Fact>
    Public Sub PersonalityIsBackedUpAndRestoredAndADamagedFileRefused()
        Dim file = NewPath(".psn")
        Dim damaged = NewPath(".psn")
        Connected(Sub(main)
                      ' The setting is changed after the backup, so the later query can only
                      ' return the backed-up value if the restore worked.
                      Ask(main, "$OAT:01")
                      WhenFileDialog(file)
                      main.BackupPersonalityDataToolStripMenuItem.PerformClick()
                      Ask(main, "$OAT:04")
                      Dim restored = WhenMessage(DialogResult.OK)
                      WhenFileDialog(file)
                      main.RestorePersonalityDataToolStripMenuItem.PerformClick()
                      Assert.Equal("Personality data successfully restored.", restored())
                      Assert.Equal("5dB", Ask(main, "$OAT?"))

                      ' The header is 32 bytes, so byte 40 lies in the data; flipping its lowest
                      ' bit breaks the data checksum, and the restore is refused.
                      Dim bytes = IO.File.ReadAllBytes(file)
                      bytes(40) = CByte(bytes(40) Xor 1)
                      IO.File.WriteAllBytes(damaged, bytes)
                      Dim refused = WhenMessage(DialogResult.OK)
                      WhenFileDialog(damaged)
                      main.RestorePersonalityDataToolStripMenuItem.PerformClick()
                      Assert.Equal("Personality data download not successful.", refused())
                  End Sub)
    End Sub

    <Fact>
    Public Sub FirmwareWithABadChecksumIsRefusedAndSoIsAnUpdateWhileConnected()
        Dim file = NewPath(".dat")
        ' The data 1, 2, 3, 4 starts at byte 32, so byte 33 holds 2; setting it to 9 leaves the
        ' stored data checksum wrong.
        CreateFileWithHeader(file, {1, 2, 3, 4}, "FW  ", "DATA", "134a", 0)
        Dim bytes = IO.File.ReadAllBytes(file)
        bytes(33) = 9
        IO.File.WriteAllBytes(file, bytes)
        Run(Sub()
                ' Unconnected, the update reads the file and fails on its checksum. Once
                ' connected, it is refused before any file dialog, so none is armed.
                Dim main = OpenMain(False)
                Dim refused = WhenMessage(DialogResult.OK)
                WhenFileDialog(file)
                main.FirmwareUpdateToolStripMenuItem.PerformClick()
                Assert.Equal("Firmware download not successful.", refused())

                main.ConnectToolStripMenuItem.PerformClick()
                Dim connected = WhenMessage(DialogResult.OK)
                main.FirmwareUpdateToolStripMenuItem.PerformClick()
                Assert.Equal("Disconnect before downloading firmware.", connected())
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub FrequencyChoosesGroupAndBand()
        Run(Sub()
                ' The form is never shown; the private method is called through reflection on the
                ' bare instance.
                Dim manager As New frmMemoryManager()
                ' frequency, group, band: VLF, broadcast, the low ham ranges, ham and wide
                For Each c In {("0.06", 3, 0), ("0.137", 3, 3), ("4.8", 2, 1), ("7.2", 2, 3), ("7.01", 1, 2),
                               ("7.035", 1, 2), ("14.2", 1, 4), ("10.2", 0, 13), ("0.3", 0, 2), ("30", 0, 33)}
                    ' The last four slots are ByRef outputs. Reflection writes them back into
                    ' args, where slot 2 receives the group and slot 3 the band.
                    Dim args As Object() = {c.Item1, 0, 0, 0, 0}
                    Invoke(manager, "SetParametersAccordingToFrequency", args)
                    ' The frequency rides in both tuples, so a failure message names the case.
                    Assert.Equal((c.Item1, c.Item2, c.Item3), (c.Item1, CInt(args(2)), CInt(args(3))))
                Next
                manager.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub ChecksumDoubleWordAndValidFrequency()
        Dim a, b As Byte
        ' Over bytes 0 to 1, a is the running sum 1+2 = 3 and b sums the running values 1+3 = 4.
        GetChecksum({1, 2}, 0, 1, a, b)
        Assert.Equal(New Byte() {3, 4}, {a, b})
        ' The range 0 to 2 runs past the two-byte array, and both bytes come back 0.
        GetChecksum({1, 2}, 0, 2, a, b)
        Assert.Equal(New Byte() {0, 0}, {a, b})
        ' Index 1 gives the most significant byte, &H12, and 4 the least, &H78; index 5 is out of
        ' range and gives 0.
        Assert.Equal({&H12, &H34, &H56, &H78, 0}, {1, 2, 3, 4, 5}.Select(Function(n) CInt(DoubleWordByte(&H12345678, n))))
        ' Zero, 30 and the empty string pass; anything above 30 MHz, negative or not a number
        ' fails.
        Assert.True(ValidFrequency("30") And ValidFrequency("0") And ValidFrequency(""))
        Assert.False(ValidFrequency("30.1") Or ValidFrequency("-1") Or ValidFrequency("7,1x"))
    End Sub

    <Fact>
    Public Sub FileHeaderHoldsTypeAddressesAndChecksums()
        Dim file = NewPath(".mem")
        CreateFileWithHeader(file, {1, 2}, "MEM ", "DATA", "133a", &H1110000)
        Dim bytes = IO.File.ReadAllBytes(file)
        ' The first 20 bytes hold the query text, a newline, a space, then the type, the kind and
        ' the version.
        Assert.Equal("$HDR?" & vbCrLf & " MEM DATA133a", Text.Encoding.ASCII.GetString(bytes, 0, 20))
        ' Bytes 20 to 23 hold the address &H1110000 most significant first. Bytes 24 to 27 hold
        ' the total length: 28 + 2 + 2 + 2 = 34.
        Assert.Equal({1, &H11, 0, 0, 0, 0, 0, 34}, bytes.Skip(20).Take(8).Select(Function(x) CInt(x)))
        Dim a, b As Byte
        ' The header checksum covers bytes 0 to 27 and sits in bytes 28 and 29; the data checksum
        ' of {1, 2}, which is 3 and 4, follows, and then the data.
        GetChecksum(bytes, 0, 27, a, b)
        Assert.Equal(New Byte() {a, b, 3, 4, 1, 2}, bytes.Skip(28))
    End Sub

End Class
