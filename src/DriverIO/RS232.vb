Imports System.IO.Ports

Namespace DriverIO

	''' <summary>
	''' Serial port "COM" &amp; n, over System.IO.Ports.SerialPort.
	''' </summary>
	Public Class RS232

		Private mPort As SerialPort

		Private Shared Function portName(ByVal port As Integer) As String
			Return "COM" & port.ToString
		End Function

		''' <summary>
		''' True when the port exists and can be opened now.
		''' </summary>
		Public Shared Function IsPortAvailable(ByVal port As Integer) As Boolean
			Dim sp As New SerialPort(portName(port))
			Try
				sp.Open()
				sp.Close()
				Return True
			Catch
				Return False
			Finally
				sp.Dispose()
			End Try
		End Function

		' Dtr and Rts are raised once the port is open.
		Public WriteOnly Property Dtr() As Boolean
			Set(ByVal value As Boolean)
				mPort.DtrEnable = value
			End Set
		End Property

		Public WriteOnly Property Rts() As Boolean
			Set(ByVal value As Boolean)
				mPort.RtsEnable = value
			End Set
		End Property

		Public ReadOnly Property IsOpen() As Boolean
			Get
				Return mPort IsNot Nothing AndAlso mPort.IsOpen
			End Get
		End Property

		Public Sub Open(ByVal port As Integer, ByVal baud As Integer, ByVal dataBits As Integer, ByVal stopBits As StopBitEnum, ByVal parity As ParityEnum)
			Dim sb As System.IO.Ports.StopBits = If(stopBits = StopBitEnum.Two, System.IO.Ports.StopBits.Two, System.IO.Ports.StopBits.One)
			Dim sp As New SerialPort(portName(port), baud, CType(parity, System.IO.Ports.Parity), dataBits, sb)
			sp.Open()
			mPort = sp
		End Sub

		Public Sub Close()
			Dim sp As SerialPort = mPort
			mPort = Nothing
			If sp IsNot Nothing Then
				sp.Close()
				sp.Dispose()
			End If
		End Sub

		Public Sub Write(ByVal b As Byte())
			mPort.Write(b, 0, b.Length)
		End Sub

		''' <summary>
		''' Reads what has arrived, waiting at most timeout ms for the first byte; 0 when none came.
		''' </summary>
		Public Function Read(ByVal buffer As Byte(), ByVal offset As Integer, ByVal count As Integer, ByVal timeout As Integer) As Integer
			mPort.ReadTimeout = timeout
			Try
				Return mPort.Read(buffer, offset, count)
			Catch ex As TimeoutException
				Return 0
			End Try
		End Function

		''' <summary>
		''' Drops the bytes received and not yet read.
		''' </summary>
		Public Sub DiscardInBuffer()
			If IsOpen Then mPort.DiscardInBuffer()
		End Sub

	End Class

End Namespace
