' Holds the main form's constants, state and native bindings for driving a radio over a serial
' link through SerialComm.dll. Menu identifiers are numbered by level, selection limits give the
' size of each option list, and mode codes 1 to 9 name operating modes. The native functions open,
' clear and close the port, load files and exchange commands. The instance
' SendCommandAndReceiveAnswer wraps the native function of the same name: it holds a mutex so
' exchanges cannot overlap, and it decides per call whether the DLL logs the exchange.
Option Strict On
Imports System.Text
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' WithEvents lets handler methods attach to these controls' events through Handles clauses.
	''' </summary>
	Friend WithEvents pbArrow As System.Windows.Forms.PictureBox
	Friend WithEvents tmrVolume As System.Windows.Forms.Timer

	Private Const AppTitle As String = "BRIRINEX-Commander"
	Private Const Pi As Double = 3.1415926

	''' <summary>
	''' Top-level menu identifiers step by ten, and their submenus add units to them, so MENU_OPTION
	''' 20 has children 21 and 22, and MENU_VFO 30 has children 31 and 32.
	''' </summary>
	Private Const MENU_MAIN As Integer = 0
	Private Const MENU_BAND As Integer = 10
	Private Const MENU_OPTION As Integer = 20
	Private Const MENU_OPTION_AGC As Integer = 21
	Private Const MENU_OPTION_MSPEC As Integer = 22
	Private Const MENU_VFO As Integer = 30
	Private Const MENU_VFO_SET As Integer = 31
	Private Const MENU_VFO_SPLIT As Integer = 32
	Private Const MENU_NOISE As Integer = 1

	''' <summary>
	''' Config identifiers nest by decimal place: thousands for the root, hundreds for the section,
	''' tens for the group and units for the leaf. For example, MENU_CONFIG_RX1_AGC_MEDIUM is 1000 +
	''' 100 + 20 + 2 = 1122.
	''' </summary>
	Private Const MENU_CONFIG As Integer = 1000
	Private Const MENU_CONFIG_RX1 As Integer = 1100
	Private Const MENU_CONFIG_RX1_AUDIO As Integer = 1110
	Private Const MENU_CONFIG_RX1_AGC As Integer = 1120
	Private Const MENU_CONFIG_RX1_AGC_FAST As Integer = 1121
	Private Const MENU_CONFIG_RX1_AGC_MEDIUM As Integer = 1122
	Private Const MENU_CONFIG_RX1_AGC_SLOW As Integer = 1123
	Private Const MENU_CONFIG_RX1_DATA As Integer = 1130
	Private Const MENU_CONFIG_RX2 As Integer = 1200
	Private Const MENU_CONFIG_TX1 As Integer = 1300
	Private Const MENU_CONFIG_TX1_VOX As Integer = 1310
	Private Const MENU_CONFIG_TX1_AUDIO As Integer = 1320
	Private Const MENU_CONFIG_TX1_AUDIO_TXEQL As Integer = 1321
	Private Const MENU_CONFIG_TX1_AUDIO_FILTER As Integer = 1322
	Private Const MENU_CONFIG_TX2 As Integer = 1400
	Private Const MENU_CONFIG_SYST1 As Integer = 1500
	Private Const MENU_CONFIG_SYST1_TEST As Integer = 1510
	Private Const MENU_CONFIG_SYST1_TEST_2TONE As Integer = 1511
	Private Const MENU_CONFIG_SYST1_TEST_SCAN As Integer = 1512
	Private Const MENU_CONFIG_SYST2 As Integer = 1600
	Private Const MENU_CONFIG_SYST2_REFCLK As Integer = 1610
	''' <summary>
	''' MAX_MODES equals the count of the nine mode codes declared below, CWR = 1 through FM = 9.
	''' </summary>
	Private Const MAX_MODES As Integer = 9
	Private Const MAX_FILTERS As Integer = 13
	Private Const MAX_WIDEBANDS As Integer = 34
	Private Const MAX_HAMBANDS As Integer = 9
	Private Const MAX_BRCSTBANDS As Integer = 10
	Private Const MAX_AGCMODES As Integer = 3
	Private Const MAX_PWRSELECTIONS As Integer = 16
	Private Const MAX_ATTSELECTIONS As Integer = 6
	Private Const MAX_PAMPSELECTIONS As Integer = 3
	Private Const MAX_BFOSELECTIONS As Integer = 10
	Private Const MAX_KEYERSELECTIONS As Integer = 4
	Private Const MAX_SPEEDSELECTIONS As Integer = 13
	Private Const MAX_QSKSELECTIONS As Integer = 2
	Private Const MAX_ONOFFSELECTIONS As Integer = 2
	Private Const MAX_PBTSELECTIONS As Integer = 15
	Private Const MAX_EQSELECTIONS As Integer = 13
	Private Const MAX_DEMODSELECTIONS As Integer = 2
	Private Const MAX_TONESELECTIONS As Integer = 3
	Private Const MAX_SQLCHSELECTIONS As Integer = 29
	Private Const MAX_DEEMPSELECTIONS As Integer = 5
	Private Const MAX_AGCSELECTIONS As Integer = 3
	Private Const MAX_TRSLDSELECTIONS As Integer = 39
	Private Const MAX_TXSELECTIONS As Integer = 2
	Private Const MAX_CHSELECTIONS As Integer = 2
	Private Const MAX_REVERSSELECTIONS As Integer = 2
	Private Const MAX_ANTSELECTIONS As Integer = 2
	Private Const MAX_CFGRXOUTASELECTIONS As Integer = 5
	Private Const MAX_CFGRXOUTBSELECTIONS As Integer = 5
	Private Const MAX_CFGRXLNOUTSELECTIONS As Integer = 4
	Private Const MAX_ATTACKSELECTIONS As Integer = 7
	Private Const MAX_HOLDSELECTIONS As Integer = 6
	Private Const MAX_DECAYSELECTIONS As Integer = 9
	Private Const MAX_DATARXSELECTIONS As Integer = 4
	Private Const MAX_PENHSELECTIONS As Integer = 6
	Private Const MAX_VOXHOLDSELECTIONS As Integer = 5
	Private Const MAX_SOURCESELECTIONS As Integer = 3
	Private Const MAX_MGAINSELECTIONS As Integer = 9
	Private Const MAX_TXFILLOWSELECTIONS As Integer = 2
	Private Const MAX_TXFILHISELECTIONS As Integer = 3
	Private Const MAX_ANTSSELECTIONS As Integer = 2
	Private Const MAX_TPWRSELECTIONS As Integer = 8
	Private Const MAX_TXDELSELECTIONS As Integer = 5
	Private Const MAX_VFOSETSELECTIONS As Integer = 8
	Private Const MAX_SMETERSELECTIONS As Integer = 2
	Private Const MAX_PAMONSELECTIONS As Integer = 2
	Private Const MAX_TONEF1SELECTIONS As Integer = 3
	Private Const MAX_TONEF2SELECTIONS As Integer = 4
	Private Const MAX_SCANSELECTIONS As Integer = 2
	Private Const MAX_SCANF1SELECTIONS As Integer = 3
	Private Const MAX_SCANF2SELECTIONS As Integer = 3
	Private Const MAX_SCANSTEPSELECTIONS As Integer = 7
	Private Const MAX_EXTCLKSELECTIONS As Integer = 3
	Private Const MAX_CLKSOURCESELECTIONS As Integer = 2
	Private Const MAX_PSEL2SELECTIONS As Integer = 4
	Private Const MAX_CALSELECTIONS As Integer = 6
	Private Const MAX_TESTSELECTIONS As Integer = 3

	''' <summary>
	''' Mode codes start at 1, not 0.
	''' </summary>
	Private Const CWR As Integer = 1
	Private Const CW As Integer = 2
	Private Const LSB As Integer = 3
	Private Const USB As Integer = 4
	Private Const SSB As Integer = 5
	Private Const AM As Integer = 6
	Private Const AMSL As Integer = 7
	Private Const AMSU As Integer = 8
	Private Const FM As Integer = 9

	Private Const LOGFILENAME As String = "BRIRINEX-Commander_Log.txt"
	Private Const RXTIMEOUT As Integer = 40

	Private lblClar As System.Windows.Forms.Label
	Private lblDelta As System.Windows.Forms.Label

	Private actualmode As String
	Private actualband As String
	Private bandchar As Char
	Private transmission As Boolean

	Private dialy As Integer
	Private dialdirection As Integer
	Private dialstepsize As Integer
	''' <summary>
	''' Passed as the wait argument on each call of the SendCommandAndReceiveAnswer wrapper.
	''' </summary>
	Private waitperiod As Integer
	Private selectedvalue As String
	Private clarifier As Boolean
	Private memory As Integer


#Region " DLL declarations"


	''' <summary>
	''' ExactSpelling makes the loader look for this exact export name, with no A or W suffix.
	''' CharSet.Ansi marshals each StringBuilder as a single-byte character buffer sized by its
	''' capacity, which the native code can write into. SetLastError keeps the native error code
	''' available through Marshal.GetLastWin32Error.
	''' </summary>
	<DllImport("SerialComm.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
	Private Shared Sub GetTargetFWVersion(ByVal sBuffer As StringBuilder)
	End Sub


	<DllImport("SerialComm.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
	Private Shared Sub GetDLLVersion(ByVal sBuffer As StringBuilder)
	End Sub

	<DllImport("SerialComm.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
	Private Shared Function OpenPort(ByVal port As Integer, ByVal rxtimeout As Integer, _
		 ByVal waitperiod As Integer, ByVal logging As Boolean) As Boolean
	End Function

	<DllImport("SerialComm.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
	Private Shared Function ClearBuffer(ByVal logging As Boolean) As Integer
	End Function

	''' <summary>
	''' This declaration and the private wrapper below share a name. Overload resolution picks
	''' between them by argument list: five arguments call native code, and one string calls the
	''' wrapper.
	''' </summary>
	<DllImport("SerialComm.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
	Private Shared Function SendCommandAndReceiveAnswer(ByVal sBuffer As StringBuilder, _
		 ByVal length As Integer, ByVal answer As StringBuilder, ByVal waitperiod As Integer, _
		 ByVal logging As Boolean) As Integer
	End Function

	<DllImport("SerialComm.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
	Private Shared Function CreatePersonalityFile(ByVal path As StringBuilder) As Boolean
	End Function

	''' <summary>
	''' VBByRefStr passes cmd by reference as a VB-style string, so changes the native code makes to
	''' it are copied back into the caller's variable.
	''' </summary>
	<DllImport("SerialComm.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
	Private Shared Function LoadFile(ByVal path As StringBuilder, _
		 <MarshalAs(UnmanagedType.VBByRefStr)> ByRef cmd As String, _
		 ByVal logging As Boolean) As Boolean
	End Function

	<DllImport("SerialComm.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
	Private Shared Sub DeleteLogfile()
	End Sub

	<DllImport("SerialComm.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
	Private Shared Function ClosePort(ByVal logging As Boolean) As Integer
	End Function

	<DllImport("user32", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
	Public Shared Function HideCaret(ByVal hwnd As Integer) As Integer
	End Function

#End Region

	''' <summary>
	''' The one place that talks to the radio: sends cmd and returns the answer text. The answer
	''' buffer holds 256 characters, more than the DLL ever writes.
	''' </summary>
	Private Function SendCommandAndReceiveAnswer(ByVal cmd As String) As String
		' The capacity set here is the size of the buffer the native call fills with the answer.
		Dim answer As New StringBuilder(256)
		' The mutex blocks the caller until any other holder releases it, so only one
		' command-and-answer exchange runs on the port at a time.
		mutex.WaitOne()
		' Len(cmd) is the character count, which for ANSI text is also the byte count. The logging
		' flag uses non-short-circuit Boolean And/Or. With CommLog and LogCommandsOnly both
		' checked, a query gives True And (False Or False) = False, so it is not logged, while a
		' non-query gives True And (False Or True) = True.
		SendCommandAndReceiveAnswer(New StringBuilder(cmd), Len(cmd), answer, waitperiod, _
			CommLogToolStripMenuItem.Checked And (Not LogCommandsOnlyToolStripMenuItem.Checked Or Not query))
		' Releasing the mutex here lets the next waiting exchange proceed.
		mutex.ReleaseMutex()
		' The answer is read up to the first null character the native code wrote into the buffer.
		Return answer.ToString()
	End Function

End Class
