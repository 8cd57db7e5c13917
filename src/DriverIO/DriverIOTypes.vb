Namespace DriverIO

	''' <summary>
	''' Stop bits, with the values of the Win32 DCB.
	''' </summary>
	Public Enum StopBitEnum
		One = 0
		Two = 2
	End Enum

	''' <summary>
	''' Parity, in the row order of the parity list of the connection dialog.
	''' </summary>
	Public Enum ParityEnum
		None = 0
		Odd = 1
		Even = 2
		Mark = 3
		Space = 4
	End Enum

	Public Class MsgEventArgs
		Inherits EventArgs

		Private mMessage As String

		Public Sub New(ByVal message As String)
			mMessage = message
		End Sub

		Public ReadOnly Property Message() As String
			Get
				Return mMessage
			End Get
		End Property
	End Class

	''' <summary>
	''' One whole reply: its bytes, and the same bytes as text.
	''' </summary>
	Public Class DataEventArgs
		Inherits EventArgs

		Private mBytes As Byte()

		Public Sub New(ByVal bytes As Byte())
			mBytes = bytes
		End Sub

		Public ReadOnly Property Bytes() As Byte()
			Get
				Return mBytes
			End Get
		End Property

		Public ReadOnly Property Message() As String
			Get
				Return ConnectionBase.TextEncoding.GetString(mBytes)
			End Get
		End Property
	End Class

End Namespace
