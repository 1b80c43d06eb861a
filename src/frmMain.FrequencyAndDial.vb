' Drives the receiver's main frequency readout and tuning dial through a command-and-answer link,
' and also holds startup helpers for registry settings and lookup tables. Eight read-only text
' boxes show the frequency one decimal digit each. GetFreq1 reads them back as Hz, the mouse
' handlers add an offset, and SetAndDisplayFrequency sends the new value, then rewrites the digits
' from the receiver's answer through DisplayFrequency and WriteFreq1. The shared dialstate field
' coordinates the digit and dial handlers with the tmrDial and tmrGUIQuery timers.
' CreateControlArrays must run before any handler fires, because every handler indexes the arrays
' it fills.
Imports Microsoft.Win32
Imports System.Math
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Shared mutex As New Mutex()

    Private Sub MsgFuncNotAvailableInMemMode()
        MsgBox("Function not available in memory mode.", MsgBoxStyle.OkOnly, AppTitle)
    End Sub

    Private Sub MsgPortMustBeConnectedFirst()
        MsgBox("Port must be connected first.", MsgBoxStyle.OkOnly, AppTitle)
    End Sub

    ''' <summary>
    ''' lblFreq(0) is skipped here, so only the three secondary frequency labels follow state, while
    ''' all four lblRx labels do.
    ''' </summary>
    Private Sub EnableVFODisplay(ByVal state As Boolean)
        'Enables or disables the VFO display
        Dim i As Integer
        For i = 0 To 7
            tbFreq1(i).Enabled = state
        Next
        For i = 0 To 3
            If i <> 0 Then lblFreq(i).Enabled = state
            lblRx(i).Enabled = state
        Next
        lblDot.Enabled = state
        lblMHz.Enabled = state
    End Sub

    ''' <summary>
    ''' Sends one query per channel, built as "$M" plus a two-digit channel plus "?", so channel 7
    ''' sends "$M07?". The answers are added in order, so a combo box index equals its channel
    ''' number.
    ''' </summary>
    Private Sub ReadMemories()
        Dim ch As Integer

        frmProgress.lblAction.Text = "Reading memories..."
        frmProgress.Show()
        ' DoEvents lets the progress form paint before the loop blocks the UI thread with serial
        ' round trips.
        Application.DoEvents()

        frmMemSelect.cbChannel.Items.Clear()
        For ch = 0 To MAX_CHANNELS - 1
            frmMemSelect.cbChannel.Items.Add(SendCommandAndReceiveAnswer("$M" + Format(ch, "00") + "?"))
        Next

        frmProgress.Close()
    End Sub

    ''' <summary>
    ''' The sign is written by the code and the number is taken as Abs, because Str puts a leading
    ''' space on positives. For example, -35 becomes "Rx  -35 Hz" and zero shows as "+0".
    ''' </summary>
    Private Sub ShowClarifierState()
        If clarifier Then
            lblClar.Text = "Clar"
            If clarifierdelta >= 0 Then
                lblDelta.Text = "Rx  +" + Trim(Str(Abs(clarifierdelta))) + " Hz"
            Else
                lblDelta.Text = "Rx  -" + Trim(Str(Abs(clarifierdelta))) + " Hz"
            End If
        Else
            lblClar.Text = ""
            lblDelta.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' diff is subtracted, so a positive diff lowers the angle. The wrap test is strict, so an
    ''' angle of exactly 2π is kept as it is.
    ''' </summary>
    Private Sub SetDialAngle(ByVal diff As Double)
        dialangle = dialangle - diff
        ' The angle is kept in radians within one turn. Only one wrap is applied per call, so a
        ' single diff must stay below a full turn.
        If dialangle > 2 * Pi Then
            dialangle = dialangle - 2 * Pi
        ElseIf dialangle < 0 Then
            dialangle = dialangle + 2 * Pi
        End If
    End Sub

    ''' <summary>
    ''' f is in Hz. The set command's answer is ignored and the display is rebuilt from the "$FRA?"
    ''' read-back, so it shows what the receiver reports rather than the requested value.
    ''' </summary>
    Private Sub SetAndDisplayFrequency(ByVal f As Integer)
        SendCommandAndReceiveAnswer("$FR1:" + Trim(Str(f)))
        DisplayFrequency(SendCommandAndReceiveAnswer("$FRA?"), 0, "Rx")
    End Sub

#Region "Click functions"

    Private Sub SetFreq1BackgroundColor(ByVal color As Color)
        Dim i As Integer
        For i = 0 To 7
            tbFreq1(i).BackColor = color
        Next
    End Sub

    ''' <summary>
    ''' Finds which digit box raised an event by reference comparison. Index 0 is the 10 MHz digit
    ''' and index 7 the 1 Hz digit, matching the weights in GetFreq1. A sender outside the array
    ''' falls through and yields the Integer default 0.
    ''' </summary>
    Private Function Freq1CtrlIndex(ByVal sender As Object) As Integer
        Dim txtctrl As TextBox = DirectCast(sender, TextBox)
        Dim i As Integer
        For i = 0 To 7
            If tbFreq1(i) Is txtctrl Then Return i
        Next
    End Function

    ''' <summary>
    ''' Hovering a digit highlights it and gives it focus so it receives wheel events. The caret is
    ''' placed after the single character and hidden through its window handle. dialstate 1 is what
    ''' the digit wheel handler requires.
    ''' </summary>
    Private Sub tbFreq1MouseEnterHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        If remotecontrol Then
            If Not memorymode Then
                tbFreq1(Freq1CtrlIndex(sender)).BackColor = Color.LightGray
                tbFreq1(Freq1CtrlIndex(sender)).Focus()
                tbFreq1(Freq1CtrlIndex(sender)).Select(1, 0)
                HideCaret(tbFreq1(Freq1CtrlIndex(sender)).Handle)
                dialstate = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Focus moves to btnSelect so a leaving digit stops receiving wheel events, and dialstate
    ''' returns to idle.
    ''' </summary>
    Public Sub tbFreq1MouseLeaveHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        If remotecontrol Then
            If Not memorymode Then
                tbFreq1(Freq1CtrlIndex(sender)).BackColor = Color.White
                btnSelect.Focus()
                dialstate = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each wheel event moves the frequency by exactly one unit of the hovered digit, whatever the
    ''' size of e.Delta.
    ''' </summary>
    Public Sub tbFreq1MouseWheelHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim mult, p, Frequency As Integer
        mult = 1
        If remotecontrol Then
            If dialstate = 1 And Not memorymode Then
                ' Resets the poll interval to the configured guiqueryinterval.
                tmrGUIQuery.Interval = guiqueryinterval
                ' mult becomes 10 to the power of (7 - index). For example, digit 5 gives 100, so
                ' 14200000 becomes 14200100 on an upward notch.
                For p = 1 To 7 - Freq1CtrlIndex(sender)
                    mult = mult * 10
                Next
                mult = mult * Sign(e.Delta)
                ' The new value is not clamped, so stepping below zero or past eight digits is
                ' passed to the receiver as it is.
                Frequency = CInt(Val(GetFreq1) + mult)
                SetAndDisplayFrequency(Frequency)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Places the dot on a 37 px circle around pbDial's centre. Angle 0 gives x = 0 and y = 37,
    ''' which is straight below the centre because screen y grows downward, and π/2 puts it to the
    ''' right. Half the dot's size is subtracted so the dot's centre lies on the circle.
    ''' </summary>
    Private Sub SetDialdot(ByVal angle As Double)
        Dim x, y As Integer

        x = CInt(37 * Sin(angle))
        y = CInt(37 * Cos(angle))

        pbDialdot.Location = New Point(CInt(pbDial.Left + pbDial.Width / 2 + x - pbDialdot.Width / 2), CInt(pbDial.Top + pbDial.Height / 2 + y - pbDialdot.Height / 2))
    End Sub

    ''' <summary>
    ''' Also handles clicks on the dot itself, so a click on either control switches drag mode.
    ''' </summary>
    Private Sub pbDial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDial.Click, pbDialdot.Click
        If remotecontrol Then
            If Not memorymode And Not clarifier Then
                ' dialstate is 0 when idle, 1 over a digit, 2 over the dial, and 3 in drag mode.
                ' Each click toggles between 2 and 3. Polling is stopped while dragging and
                ' restored only if connected; ending drag mode also stops the dial.
                If dialstate = 2 Then
                    tmrGUIQuery.Enabled = False
                    ' Gold digits mark drag mode and green digits mark plain hover, so the user
                    ' can see which mode is active.
                    SetFreq1BackgroundColor(Color.Gold)
                    pbDial.Cursor = Cursors.NoMoveVert
                    dialstate = 3
                Else
                    SetFreq1BackgroundColor(Color.LightGreen)
                    pbDial.Cursor = Cursors.Default
                    dialstate = 2
                    tmrDial.Enabled = False
                    tmrGUIQuery.Enabled = connected
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nothing changes while dragging, so the pointer can cross the edge of the dial without ending
    ''' a drag. In clarifier mode the offset label is highlighted instead of the digits, and
    ''' memorymode is not checked for that case.
    ''' </summary>
    Private Sub pbDial_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDial.MouseEnter, pbDialdot.MouseEnter
        If remotecontrol Then
            If dialstate <> 3 Then
                If clarifier Then
                    lblDelta.BackColor = Color.LightGreen
                    dialstate = 2
                ElseIf Not memorymode Then
                    SetFreq1BackgroundColor(Color.LightGreen)
                    dialstate = 2
                End If
                ' Focus goes to pbDial so that its wheel handler receives the wheel events.
                pbDial.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both branches return dialstate to idle and differ only in which control loses its highlight.
    ''' Drag mode survives leaving the dial.
    ''' </summary>
    Private Sub pbDial_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDial.MouseLeave, pbDialdot.MouseLeave
        If remotecontrol Then
            If dialstate <> 3 Then
                If clarifier Then
                    lblDelta.BackColor = Color.White
                    dialstate = 0
                Else
                    SetFreq1BackgroundColor(Color.White)
                    dialstate = 0
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Outside drag mode this only records a reference Y. In drag mode the distance from that
    ''' reference sets the speed and direction of tmrDial. Both values pass through the same
    ''' conversion, so only their difference matters.
    ''' </summary>
    Private Sub pbDial_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbDial.MouseMove
        Dim delta As Integer
        Dim mousepos As New Point

        If remotecontrol Then
            If Not memorymode Then
                mousepos = PointToClient(New Point(e.X, e.Y))
                If dialstate <> 3 Then
                    dialy = mousepos.Y
                Else
                    delta = mousepos.Y - dialy
                    ' A dead zone of 2 px on either side of the reference stops the dial, so small
                    ' hand movements do not tune.
                    If Abs(delta) < 3 Then
                        tmrDial.Enabled = False
                        pbDial.Cursor = Cursors.NoMoveVert
                    Else
                        If delta > 0 Then
                            pbDial.Cursor = Cursors.PanSouth
                        Else
                            pbDial.Cursor = Cursors.PanNorth
                        End If
                        ' Moving down gives a positive delta and a direction of -1, so dragging
                        ' down lowers the frequency and dragging up raises it.
                        dialdirection = -Sign(delta)
                        ' Speed grows with distance. A delta of 3 gives 167 ms per tick, 10 gives
                        ' 50 ms, and 100 gives 5 ms.
                        tmrDial.Interval = CInt(500 / Abs(delta))
                        tmrDial.Enabled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub pbDial_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbDial.MouseWheel, pbDialdot.MouseWheel
        Dim Frequency As Integer
        Dim steps As Integer

        ' Each notch moves dialstepsize/500. For example, 100000 gives 200 Hz and 1000 gives 2 Hz,
        ' with CInt rounding the result.
        steps = CInt(dialstepsize / 500)

        If remotecontrol Then
            If dialstate = 2 Then
                If clarifier Then
                    ' The offset moves in 5 Hz steps and only while the step keeps it within ±500,
                    ' so from the limit it can still move back toward zero.
                    If Abs(clarifierdelta + Sign(e.Delta) * 5) <= 500 Then
                        clarifierdelta = clarifierdelta + Sign(e.Delta) * 5
                        If clarifierdelta >= 0 Then
                            ' Format with "0000" pads the magnitude and keeps a minus sign for
                            ' negatives, so 35 sends "$FCR+0035" and -35 sends "$FCR-0035".
                            SendCommandAndReceiveAnswer("$FCR+" + Format(clarifierdelta, "0000"))
                        Else
                            SendCommandAndReceiveAnswer("$FCR" + Format(clarifierdelta, "0000"))
                        End If
                        ShowClarifierState()
                    End If
                ElseIf Not memorymode Then
                    steps = steps * Sign(e.Delta)
                    Frequency = CInt(Val(GetFreq1) + steps)
                    SetAndDisplayFrequency(Frequency)
                    ' Each notch turns the dot by 0.0125663704 rad, and 500 notches make about 2π.
                    ' So one full visual turn matches dialstepsize, in line with the step computed
                    ' above.
                    SetDialAngle(0.0125663704 * Sign(e.Delta))
                    SetDialdot(dialangle)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each tick moves dialstepsize/360 in dialdirection and turns the dot by one degree (π/180),
    ''' so 360 ticks make one turn. For example, a step size of 10000 gives 28 Hz per tick after
    ''' rounding, so a turn only approximates the step size when it isn't divisible by 360.
    ''' </summary>
    Private Sub tmrDial_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDial.Tick
        Dim stepsize As Integer
        If remotecontrol Then
            stepsize = CInt(dialstepsize / 360 * dialdirection)
            SetAndDisplayFrequency(CInt(Val(GetFreq1) + stepsize))
            SetDialAngle(dialdirection * 0.017453292222222222)
            SetDialdot(dialangle)
        End If
    End Sub

#End Region

#Region "Frequency Control Functions"

    Private Sub ClearFreq1()
        Dim i As Integer
        For i = 7 To 0 Step -1
            tbFreq1(i).Text = ""
        Next
    End Sub

    ''' <summary>
    ''' Values of 30 or less are read as MHz and larger values as Hz. For example, "14.2" becomes
    ''' 14200000 and fills digits 0 to 7 with 1,4,2,0,0,0,0,0. Non-numeric text leaves the display
    ''' unchanged.
    ''' </summary>
    Private Sub WriteFreq1(ByVal freq As String)
        Dim n, f, i As Integer

        If Not IsNumeric(freq) Then Exit Sub
        If CDbl(freq) <= 30 Then
            n = CInt(CDbl(freq) * 1000000)
        Else
            n = CType(freq, Integer)
        End If

        ' Digits are taken from the ones place upward, and only eight are written, so higher
        ' digits are dropped. Only a zero in the top box is blanked, so 7.1 MHz shows as a blank
        ' followed by 7100000.
        For i = 7 To 0 Step -1
            f = n Mod 10
            If i = 0 And f = 0 Then
                tbFreq1(i).Text = ""
            Else
                tbFreq1(i).Text = CStr(f)
            End If
            n = CInt(Int(n / 10))
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the value in Hz by weighting box i by 10 to the power of (7 - i). Val of a blank
    ''' box is 0, so a blanked leading digit counts as zero. The result is returned as text with
    ''' Str's leading space trimmed.
    ''' </summary>
    Private Function GetFreq1() As String
        Dim v As Integer
        Dim s As Integer = 0
        Dim m As Integer = 1
        Dim i As Integer

        For i = 7 To 0 Step -1
            v = CInt(Val(tbFreq1(i).Text) * m)
            s = s + v
            m = m * 10
        Next

        Return Trim(Str(s))
    End Function

    ''' <summary>
    ''' Shows an answer such as "FRA  = 14.200000  MHz" or "FRA  =   500.000  kHz": characters 8
    ''' to 16 hold the number and 19 to 21 the unit. Line 0 is the eight digits, lines 1 to 3 are
    ''' lblFreq(index); label goes to lblRx(index).
    ''' </summary>
    Private Sub DisplayFrequency(ByVal answer As String, ByVal index As Integer, ByVal label As String)
        ' Secondary lines show the answer text from character 8 onward without parsing it.
        If index > 0 Then
            lblFreq(index).Text = Trim(Mid(answer, 8))
        ElseIf Len(answer) = 0 Then
            ClearFreq1()
        ElseIf Mid(answer, 19, 3) = "kHz" Then
            ' WriteFreq1 takes values above 30 as Hz
            WriteFreq1(CStr(Val(Mid(answer, 8, 9)) * 1000))
        Else
            ' A MHz value such as "14.200000" is 30 or less, so WriteFreq1 takes it as MHz.
            WriteFreq1(Trim(Mid(answer, 8, 9)))
        End If
        lblRx(index).Text = label
    End Sub

#End Region

    ''' <summary>
    ''' Each control is made a child of the form and raised to the front. All of them start
    ''' invisible.
    ''' </summary>
    Private Sub CreateControlArrays()
        'Creates arrays for the 8 VFO digits, the 4 frequency labels and the 4 Rx labels
        Dim i As Integer
        Dim j As Integer
        Dim l As Integer = 0

        For i = 0 To 7
            tbFreq1(i) = New TextBox
            With tbFreq1(i)
                ' Once set, j and l stay at 10, so digits from index 2 onward are shifted 10 px
                ' and digits from index 5 onward 20 px. This groups the boxes as 2, 3 and 3,
                ' splitting the MHz, kHz and Hz digits.
                If i > 1 Then j = 10
                If i > 4 Then l = 10
                .Location = New Point(17 * i + 100 + j + l, 62)
                .Size = New Size(18, 18)
                ' The new font keeps the control's default family and style and only changes the
                ' size.
                .Font = New Font(tbFreq1(i).Font.FontFamily, 16, tbFreq1(i).Font.Style)
                .BackColor = Color.White
                .Visible = False
                .ReadOnly = True
                .BringToFront()
                .Parent = Me

                AddHandler .MouseEnter, AddressOf tbFreq1MouseEnterHandler
                AddHandler .MouseLeave, AddressOf tbFreq1MouseLeaveHandler
                AddHandler .MouseWheel, AddressOf tbFreq1MouseWheelHandler

            End With
            tbFreq1(i).Parent.Controls.Add(tbFreq1(i))
            tbFreq1(i).BringToFront()
        Next

        For i = 0 To 3
            lblFreq(i) = New Label
            With lblFreq(i)
                ' There is no case for index 0, so the main label keeps its default font and
                ' location and only gets a larger size below.
                Select Case i
                    Case 1
                        .Font = New Font(lblFreq(i).Font.FontFamily, 14.25, lblFreq(i).Font.Style)
                        .Location = New Point(147, 98)
                    Case 2
                        .Font = New Font(lblFreq(i).Font.FontFamily, 14.25, lblFreq(i).Font.Style)
                        .Location = New Point(147, 126)
                    Case 3
                        .Font = New Font(lblFreq(i).Font.FontFamily, 14.25, lblFreq(i).Font.Style)
                        .Location = New Point(147, 154)
                End Select
                If i = 0 Then
                    .Size = New Size(193, 28)
                Else
                    .Size = New Size(150, 24)
                End If
                .BackColor = Color.White
                .Visible = False
            End With
            lblFreq(i).Parent = Me
            lblFreq(i).Parent.Controls.Add(lblFreq(i))
            lblFreq(i).BringToFront()

            lblRx(i) = New Label
            With lblRx(i)
                .Font = New Font(lblRx(i).Font.FontFamily, 10, lblRx(i).Font.Style)
                ' Row y positions are 74, 102, 130 and 158 after rounding, so they line up with
                ' the frequency rows 28 px apart.
                .Location = New Point(315, CInt(74 + 28.1 * i))
                .Size = New Size(40, 20)
                .BackColor = Color.White
                .Visible = False
                .Parent = Me
            End With
            lblRx(i).Parent.Controls.Add(lblRx(i))
            lblRx(i).BringToFront()
        Next

        lblDelta = New Label
        With lblDelta
            .Font = New Font(lblDelta.Font.FontFamily, 10, lblDelta.Font.Style)
            .Location = New Point(220, 183)
            .Size = New Size(80, 24)
            .BackColor = Color.White
            .Visible = False
            .Parent = Me
        End With
        lblDelta.Parent.Controls.Add(lblDelta)
        lblDelta.BringToFront()

        lblClar = New Label
        With lblClar
            .Font = New Font(lblClar.Font.FontFamily, 10, lblClar.Font.Style)
            .Location = New Point(315, 183)
            .Size = New Size(35, 20)
            .BackColor = Color.White
            .Visible = False
            .Parent = Me
        End With
        lblClar.Parent.Controls.Add(lblClar)
        lblClar.BringToFront()

        ' Creates five button pairs 68 px apart. The 21 px upper button at y 222 and the lower one
        ' at y 236 overlap by 7 px. All start disabled and hidden.
        For i = 0 To 4
            btnMUpper(i) = New Button
            With btnMUpper(i)
                .Location = New Point(15 + i * 68, 222)
                .Size = New Size(67, 21)
                .FlatStyle = FlatStyle.Flat
                .FlatAppearance.BorderColor = Color.White
                .BackColor = Color.White
                .Enabled = False
                .Visible = False
                .Parent = Me
            End With
            btnMUpper(i).Parent.Controls.Add(btnMUpper(i))
            btnMUpper(i).BringToFront()

            btnMLower(i) = New Button
            With btnMLower(i)
                .Location = New Point(15 + i * 68, 236)
                .Size = New Size(67, 28)
                .FlatStyle = FlatStyle.Flat
                .FlatAppearance.BorderColor = Color.White
                .BackColor = Color.White
                .Enabled = False
                .Visible = False
                .Parent = Me
            End With
            btnMLower(i).Parent.Controls.Add(btnMLower(i))
            btnMLower(i).BringToFront()
        Next

    End Sub

    ''' <summary>
    ''' Opens the key under HKEY_LOCAL_MACHINE for writing and creates it if it is absent. Writing
    ''' there can fail without sufficient rights, and any failure is reported by a message box. Menu
    ''' check states are stored as 1 or 0.
    ''' </summary>
    Private Sub SetParametersToRegistry()
        Dim rkey As RegistryKey = Nothing
        Dim regpath As String = "SOFTWARE\\Galsaria Informatik\\BRIRINEX-Commander"
        Dim value As Integer

        Try
            rkey = Registry.LocalMachine.OpenSubKey(regpath, True)
            If rkey Is Nothing Then
                rkey = Registry.LocalMachine.CreateSubKey(regpath)
            End If

            rkey.SetValue("GUIQueryInterval", guiqueryinterval)
            If CommLogToolStripMenuItem.Checked Then
                value = 1
            Else
                value = 0
            End If
            rkey.SetValue("LogComm", value)
            If LogCommandsOnlyToolStripMenuItem.Checked Then
                value = 1
            Else
                value = 0
            End If
            rkey.SetValue("LogCmdOnly", value)

            rkey.SetValue("FrmLeft", Me.Left)
            rkey.SetValue("FrmTop", Me.Top)

            rkey.SetValue("FullQueryMode", value)

        Catch e As Exception
            MsgBox("Error writing Parameters to Registry.", MsgBoxStyle.OkOnly, AppTitle)
        Finally
            ' Closing in Finally releases the key handle whether the writes succeed or throw.
            If rkey IsNot Nothing Then rkey.Close()
        End Try

    End Sub

    ''' <summary>
    ''' When the key is absent, the fields and window position are left unchanged. When a value is
    ''' missing, the poll interval defaults to 1000 ms and the window is centred on the primary
    ''' screen, using half the difference between screen and form size.
    ''' </summary>
    Private Sub GetParametersFromRegistry()
        Dim rkey As RegistryKey = Nothing

        Try
            rkey = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Galsaria Informatik\\BRIRINEX-Commander", False)
            If rkey IsNot Nothing Then
                guiqueryinterval = CInt(rkey.GetValue("GUIQueryInterval", 1000))
                CommLogToolStripMenuItem.Checked = (rkey.GetValue("LogComm") = 1)
                LogCommandsOnlyToolStripMenuItem.Checked = (rkey.GetValue("LogCmdOnly") = 1)
                Me.Left = CInt(rkey.GetValue("FrmLeft", (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2))
                Me.Top = CInt(rkey.GetValue("FrmTop", (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2))
            End If

        Catch e As Exception
            MsgBox("Error reading Parameters from Registry.", MsgBoxStyle.OkOnly, AppTitle)
        Finally
            If rkey IsNot Nothing Then rkey.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Maps a step label to Hz by exact, case-sensitive match. Any other text gives 0.
    ''' </summary>
    Private Function StepSize(ByVal msg As String) As Integer
        If msg = "500Hz" Then
            Return 500
        ElseIf msg = "1kHz" Then
            Return 1000
        ElseIf msg = "2kHz" Then
            Return 2000
        ElseIf msg = "5kHz" Then
            Return 5000
        ElseIf msg = "10kHz" Then
            Return 10000
        ElseIf msg = "20kHz" Then
            Return 20000
        ElseIf msg = "50kHz" Then
            Return 50000
        ElseIf msg = "100kHz" Then
            Return 100000
        Else
            Return 0
        End If
    End Function

#Region "Initialize Tables"

    ''' <summary>
    ''' The tables are 1-based and index 0 is not set. These mode numbers are also the row numbers
    ''' of the filter table.
    ''' </summary>
    Private Sub InitModeTable()
        mode(1) = "CW-R"
        mode(2) = "CW"
        mode(3) = "LSB"
        mode(4) = "USB"
        mode(5) = "SSB"
        mode(6) = "AM"
        mode(7) = "AM-SL"
        mode(8) = "AM-SU"
        mode(9) = "FM"
    End Sub

    Private Sub InitFilterTable()
        Dim i As Integer

        filter(1, 1) = "50Hz"
        filter(1, 2) = "75Hz"
        filter(1, 3) = "100Hz"
        filter(1, 4) = "150Hz"
        filter(1, 5) = "200Hz"
        filter(1, 6) = "300Hz"
        filter(1, 7) = "500Hz"
        filter(1, 8) = "700Hz"
        filter(1, 9) = "1000Hz"
        filter(1, 10) = "1200Hz"

        ' Indices 0 to MAX_FILTERS are copied. Row numbers match the mode indices, so CW
        ' shares the CW-R list.
        For i = 0 To MAX_FILTERS
            filter(2, i) = filter(1, i)
        Next

        filter(3, 1) = "300Hz"
        filter(3, 2) = "500Hz"
        filter(3, 3) = "700Hz"
        filter(3, 4) = "1000Hz"
        filter(3, 5) = "1200Hz"
        filter(3, 6) = "1500Hz"
        filter(3, 7) = "1800Hz"
        filter(3, 8) = "2000Hz"
        filter(3, 9) = "2200Hz"
        filter(3, 10) = "2400Hz"
        filter(3, 11) = "2700Hz"
        filter(3, 12) = "3000Hz"
        filter(3, 13) = "3500Hz"

        ' USB and SSB reuse the LSB list, up to MAX_FILTERS entries.
        For i = 0 To MAX_FILTERS
            filter(4, i) = filter(3, i)
            filter(5, i) = filter(3, i)
        Next

        filter(6, 1) = "3000Hz"
        filter(6, 2) = "3500Hz"
        filter(6, 3) = "4000Hz"
        filter(6, 4) = "4500Hz"
        filter(6, 5) = "5000Hz"
        filter(6, 6) = "6000Hz"
        filter(6, 7) = "7000Hz"
        filter(6, 8) = "8000Hz"
        filter(6, 9) = "9000Hz"
        filter(6, 10) = "10000Hz"

        For i = 0 To MAX_FILTERS
            filter(7, i) = filter(6, i)
            filter(8, i) = filter(6, i)
        Next

        ' FM has only five filter entries, and the rows above fill between 10 and 13.
        filter(9, 1) = "6000Hz"
        filter(9, 2) = "7000Hz"
        filter(9, 3) = "8000Hz"
        filter(9, 4) = "9000Hz"
        filter(9, 5) = "10000Hz"
    End Sub

    Private Sub InitBandTables()
        Dim i As Integer

        wideband(1) = "10kHz"
        wideband(2) = "50kHz"
        wideband(3) = "100kHz"
        wideband(4) = "500kHz"
        ' Entries 5 to 34 read "1MHz", "2MHz" and so on.
        For i = 1 To 30
            wideband(i + 4) = Trim(Str(i)) + "MHz"
        Next

        hamband(1) = "160m"
        hamband(2) = "80m"
        hamband(3) = "40m"
        hamband(4) = "30m"
        hamband(5) = "20m"
        hamband(6) = "17m"
        hamband(7) = "15m"
        hamband(8) = "12m"
        hamband(9) = "10m"

        brcstband(1) = "75m"
        brcstband(2) = "60m"
        brcstband(3) = "49m"
        brcstband(4) = "41m"
        brcstband(5) = "31m"
        brcstband(6) = "25m"
        brcstband(7) = "19m"
        brcstband(8) = "16m"
        brcstband(9) = "13m"
        brcstband(10) = "11m"

        vlfband(1) = "60kHz"
        vlfband(2) = "75kHz"
        vlfband(3) = "77.5kHz"
        vlfband(4) = "137kHz"

    End Sub

    Private Sub InitAttTable()
        attselection(1) = "0dB"
        attselection(2) = "5dB"
        attselection(3) = "10dB"
        attselection(4) = "15dB"
        attselection(5) = "20dB"
        attselection(6) = "25dB"
    End Sub

    Private Sub InitPAmpTable()
        pampselection(1) = "0dB"
        pampselection(2) = "5dB"
        pampselection(3) = "10dB"
    End Sub

    ''' <summary>
    ''' i runs from 3 to 12 and fills entries 1 to 10, so entry 1 is "300Hz" and entry 10 is
    ''' "1200Hz".
    ''' </summary>
    Private Sub InitBFOTable()
        Dim i As Integer

        For i = 3 To 3 + 9
            bfoselection(i - 2) = Trim(Str(100 * i)) + "Hz"
        Next
    End Sub

    Private Sub InitKeyerTable()
        keyerselection(1) = "STNDRD"
        keyerselection(2) = "LAMBIC"
        keyerselection(3) = "LAMB-R"
        keyerselection(4) = "KEYBRD"
    End Sub

    Private Sub InitSpeedTable()
        speedselection(1) = "6WPM"
        speedselection(2) = "8WPM"
        speedselection(3) = "10WPM"
        speedselection(4) = "12WPM"
        speedselection(5) = "14WPM"
        speedselection(6) = "16WPM"
        speedselection(7) = "18WPM"
        speedselection(8) = "20WPM"
        speedselection(9) = "24WPM"
        speedselection(10) = "27WPM"
        speedselection(11) = "30WPM"
        speedselection(12) = "35WPM"
        speedselection(13) = "40WPM"
    End Sub

    Private Sub InitQSKTable()
        qskselection(1) = "SMI-BK"
        qskselection(2) = "FUL-BK"
    End Sub

    ''' <summary>
    ''' Fills 15 entries from "-200Hz" at 1 to "500Hz" at 15, with "0Hz" at entry 5. Trim removes
    ''' the space Str puts on non-negative values.
    ''' </summary>
    Private Sub InitPBTTable()
        Dim samplepoint As Integer = 1
        Dim cnt As Integer
        For cnt = -200 To 500 Step 50
            pbtselection(samplepoint) = Trim(Str(cnt)) + "Hz"
            samplepoint = samplepoint + 1
        Next
    End Sub

    Private Sub InitOnOffTable()
        onoffselection(1) = "OFF"
        onoffselection(2) = "ON"
    End Sub

    ''' <summary>
    ''' Fills 13 entries in 3 dB steps from "-18dB" at 1 to "18dB" at 13, with "0dB" at entry 7.
    ''' </summary>
    Private Sub InitEQTable()
        Dim samplepoint As Integer = 1
        Dim cnt As Integer
        For cnt = -18 To 18 Step 3
            eqselection(samplepoint) = Trim(Str(cnt)) + "dB"
            samplepoint = samplepoint + 1
        Next
    End Sub

    Private Sub InitDemodTable()
        demodselection(1) = "ENVEL"
        demodselection(2) = "SYNCH"
    End Sub

    Private Sub InitToneTable()
        toneselection(1) = "FLAT"
        toneselection(2) = "SPEECH"
        toneselection(3) = "MUSIC"
    End Sub

    ''' <summary>
    ''' Fills 29 entries in 2 dB steps, from "-116dBm" at 1 to "-60dBm" at 29.
    ''' </summary>
    Private Sub InitSqlchTable()
        Dim samplepoint As Integer = 1
        Dim cnt As Integer
        For cnt = -116 To -60 Step 2
            sqlchselection(samplepoint) = Trim(Str(cnt)) + "dBm"
            samplepoint = samplepoint + 1
        Next
    End Sub

    Private Sub InitDeempTable()
        deempselection(1) = "OFF"
        deempselection(2) = "-3dB"
        deempselection(3) = "-6dB"
        deempselection(4) = "-9dB"
        deempselection(5) = "-12dB"
    End Sub

    Private Sub InitAGCTable()
        agcselection(1) = "FAST"
        agcselection(2) = "MEDIUM"
        agcselection(3) = "SLOW"
    End Sub

#End Region

End Class
