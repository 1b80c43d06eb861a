' Holds the form-wide state of frmMain in one partial class: arrays of text boxes, labels and
' buttons, string tables that match numeric setting codes to text, and flags and counters for
' remote control, connection, querying, menus, the dial, step, volume, memory and clarifier. Each
' field is declared with Dim at class level, so it is private to the form, and the other parts of
' the partial class read and write it directly. The constructor builds the designer controls, and
' the Dispose override releases the component container before the base form cleans up.
Imports System.IO.Ports
Imports System.Timers
Imports System.ComponentModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A Visual Basic array bound is its highest index, not its size, so tbFreq1(7) holds eight
    ''' boxes at indices 0 through 7, and lblFreq(3) holds four labels.
    ''' </summary>
    Dim tbFreq1(7) As TextBox
    Dim lblFreq(3) As Label
    Dim lblRx(3) As Label

    Dim btnMUpper(5) As Button
    Dim btnMLower(5) As Button

    ' G-Mode equivalent string arrays to describe settings
    Dim filter(9, 14) As String
    ''' <summary>
    ''' mode(10) has 11 slots at indices 0 to 10, one for each code in the hex range 00 to 0A noted
    ''' beside it.
    ''' </summary>
    Dim mode(10) As String                      '00...10
    Dim wideband(35) As String                  '00...2B
    Dim hamband(10) As String                   '00...0A
    Dim brcstband(11) As String                 '00...0B
    Dim vlfband(5) As String                    '00...05
    Dim agcmode(4) As String                    '00...04
    Dim pwrselection(17) As String              '02...13
    Dim attselection(7) As String               '00...07
    Dim pampselection(4) As String              '00...04
    Dim bfoselection(11) As String              '00...0B
    Dim keyerselection(5) As String
    Dim speedselection(14) As String
    Dim qskselection(3) As String               '00...03
    Dim onoffselection(3) As String             '00,01,FF
    Dim pbtselection(16) As String              '00...0F
    Dim eqselection(14) As String               ' 00...EF MSB = OFF, EF = OFF
    Dim demodselection(3) As String             '00...03
    Dim toneselection(4) As String              '00...EF
    Dim sqlchselection(30) As String            '00...1E
    Dim deempselection(6) As String             '00...06
    Dim agcselection(4) As String               '00...04
    Dim trsldselection(40) As String            '00...28
    Dim txselection(3) As String                '00...02
    Dim chaselection(3) As String               '00...02
    Dim chbselection(3) As String               '00...02
    Dim reversselection(3) As String            '00...02
    Dim antselection(3) As String               '00...02
    Dim cfgrxoutaselection(6) As String         '00...06
    Dim cfgrxoutbselection(6) As String         '00...06
    Dim cfgrxlnoutselection(5) As String        '00...05
    Dim attackselection(8) As String            '00...08
    Dim holdselection(7) As String              '00...07
    Dim decayselection(10) As String            '00...0A
    Dim datarxselection(5) As String            '00...05
    Dim penhselection(7) As String              '00...07
    Dim voxholdselection(6) As String           '00...06
    Dim sourceselection(4) As String            '00...04
    Dim mgainselection(10) As String            '00...0A
    Dim txfillowselection(3) As String          '00...02
    Dim txfilhiselection(4) As String
    Dim antsselection(3) As String              '00...02
    Dim txdelselection(6) As String             '00...06
    Dim vfosetselection(9) As String            '00...09
    Dim smeterselection(3) As String            '00...02
    Dim pamonselection(3) As String             '00...02
    Dim tonef1selection(4) As String
    Dim tonef2selection(5) As String
    Dim scanselection(3) As String              '00...02
    Dim scanf1selection(4) As String
    Dim scanf2selection(4) As String
    Dim scanstepselection(8) As String
    Dim extclkselection(4) As String
    Dim clksourceselection(3) As String         '00...02
    Dim psel2selection(5) As String
    Dim calselection(7) As String
    Dim testselection(4) As String

    ' Setup remote control flag, port number
    Dim remotecontrol As Boolean = False
    Dim connected As Boolean = False
    Dim query As Boolean = False
    Dim port As Integer = 1

    ''' <summary>
    ''' actualmenu starts at -1, which is below the lowest index of any array declared here.
    ''' </summary>
    Dim actualmenu As Integer = -1
    Dim selectedmenufunction As Integer = 0

    ' Set query interval
    Dim guiqueryinterval As Integer = 1000

    Dim dialstate As Integer = 0
    Dim dialangle As Double = Pi

    ''' <summary>
    ''' actual(5) gives six string slots, at indices 0 to 5.
    ''' </summary>
    Dim actual(5) As String

    Dim stepactive As Boolean = False
    Dim volumeactive As Boolean = False

    Dim memorymode As Boolean = False

    Dim clarifierdelta As Integer = 0

    ''' <summary>
    ''' InitializeComponent creates the designer controls, so any code that uses them must run after
    ''' this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only when disposing is True and the designer created a
            ' container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally, the base form is still disposed if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
