Namespace DriverIO

	''' <summary>
	''' Hayes (AT) modem commands. Remembers the command last built, which the caller sends and
	''' whose reply it awaits, with the timeout that reply deserves.
	''' </summary>
	Public Class Modem

		Public Enum ModemCommands
			None
			Init
			Dial
		End Enum

		Public Enum ModemStatus
			TimeOut
			NoCarrier
			Connected
			NoAnswer
			NoDialTone
			InitError
			Busy
		End Enum

		''' <summary>
		''' Command echo: Disable sends E0.
		''' </summary>
		Public Enum EchoFlags
			Disable
		End Enum

		''' <summary>
		''' Speaker: Default leaves the modem's setting.
		''' </summary>
		Public Enum SpeakerFlags
			[Default]
		End Enum

		''' <summary>
		''' Speaker volume: Default leaves the modem's setting.
		''' </summary>
		Public Enum VolumeFlags
			[Default]
		End Enum

		''' <summary>
		''' Reset to the stored profile; the reply is OK.
		''' </summary>
		Private Const InitString As String = "ATZ"
		Private Const InitTimeout As Integer = 5000
		Private Const DefaultDialTimeout As Integer = 60000

		Private mToneDialing As Boolean = True
		Private mCommand As ModemCommands = ModemCommands.None
		Private mLastCommand As String = String.Empty
		Private mCurrentTimeout As Integer

		''' <summary>
		''' True dials with tones (DT), False with pulses (DP).
		''' </summary>
		Public Property ToneDialing() As Boolean
			Get
				Return mToneDialing
			End Get
			Set(ByVal value As Boolean)
				mToneDialing = value
			End Set
		End Property

		''' <summary>
		''' The init command; reading it makes Init the pending command.
		''' </summary>
		Public ReadOnly Property AT() As String
			Get
				setCommand(ModemCommands.Init, InitString, InitTimeout)
				Return InitString
			End Get
		End Property

		''' <summary>
		''' The dial command, e.g. "ATE0DP0123456"; Dial becomes the pending command.
		''' </summary>
		Public Function Dial(ByVal number As String, ByVal echo As EchoFlags, ByVal speaker As SpeakerFlags, ByVal volume As VolumeFlags) As String
			' Each flag has one value: echo off; speaker and volume as the modem has them.
			Dim s As String = "ATE0"
			If mToneDialing Then s &= "DT" Else s &= "DP"
			s &= number
			setCommand(ModemCommands.Dial, s, DialTimeout)
			Return s
		End Function

		''' <summary>
		''' The command whose reply is awaited; None when there is none.
		''' </summary>
		Public ReadOnly Property Command() As ModemCommands
			Get
				Return mCommand
			End Get
		End Property

		Public Sub ResetCommand()
			mCommand = ModemCommands.None
		End Sub

		''' <summary>
		''' The text of the last command built, as the modem echoes it.
		''' </summary>
		Public ReadOnly Property LastCommand() As String
			Get
				Return mLastCommand
			End Get
		End Property

		''' <summary>
		''' Milliseconds to wait for the reply to the last command.
		''' </summary>
		Public ReadOnly Property CurrentTimeout() As Integer
			Get
				Return mCurrentTimeout
			End Get
		End Property

		''' <summary>
		''' Milliseconds to wait for the outcome of a dial (CONNECT, BUSY ...).
		''' </summary>
		Public ReadOnly Property DialTimeout() As Integer
			Get
				Return DefaultDialTimeout
			End Get
		End Property

		Private Sub setCommand(ByVal cmd As ModemCommands, ByVal text As String, ByVal timeout As Integer)
			mCommand = cmd
			mLastCommand = text
			mCurrentTimeout = timeout
		End Sub

	End Class

End Namespace
