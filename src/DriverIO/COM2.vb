Imports System.ComponentModel
Imports System.Threading

Namespace DriverIO

	''' <summary>
	''' Serial link over RS232. A reply is what one read returns plus whatever follows before
	''' ReadIntervalTimeout milliseconds of silence.
	''' </summary>
	Public Class COM2
		Inherits ConnectionBase

		''' <summary>
		''' Longest single wait of the reader thread while idle, so that it sees a close.
		''' </summary>
		Private Const IdleReadTimeout As Integer = 100
		Private mRS As New RS232
		Private mReadIntervalTimeout As Integer = 1
		Private mClosing As Boolean
		Private mBuffer(4095) As Byte

		Public Sub New(ByVal target As ISynchronizeInvoke)
			MyBase.New(target)
		End Sub

		Public ReadOnly Property RS() As RS232
			Get
				Return mRS
			End Get
		End Property

		''' <summary>
		''' Milliseconds of silence that end a reply.
		''' </summary>
		Public Property ReadIntervalTimeout() As Integer
			Get
				Return mReadIntervalTimeout
			End Get
			Set(ByVal value As Integer)
				mReadIntervalTimeout = value
			End Set
		End Property

		Protected Overrides ReadOnly Property RaisesUnsolicited() As Boolean
			Get
				Return True
			End Get
		End Property

		''' <summary>
		''' Drops what has been received and not yet delivered.
		''' </summary>
		Public Sub ClearInputBuffer()
			DiscardInput()
			Try
				mRS.DiscardInBuffer()
			Catch
			End Try
		End Sub

		Protected Overrides Sub OpenLink(ByVal host As String, ByVal remotePort As Integer, ByVal comPort As Integer, ByVal baud As Integer, ByVal dataBits As Integer, ByVal stopBits As StopBitEnum, ByVal parity As ParityEnum)
			mClosing = False
			mRS.Open(comPort, baud, dataBits, stopBits, parity)
		End Sub

		''' <summary>
		''' The reader thread is let go before the port closes, so that no read is left on it.
		''' </summary>
		Protected Overrides Sub CloseLink(ByVal reader As Thread)
			mClosing = True
			If reader IsNot Nothing AndAlso reader IsNot Thread.CurrentThread Then reader.Join(2000)
			mRS.Close()
		End Sub

		Protected Overrides Function WaitData() As Byte()
			Do
				If mClosing OrElse Not mRS.IsOpen Then Throw New System.IO.IOException("Port closed.")
				Dim n As Integer = mRS.Read(mBuffer, 0, mBuffer.Length, IdleReadTimeout)
				If n > 0 Then Return copy(n)
			Loop
		End Function

		Protected Overrides Function ReadMoreData() As Byte()
			If mClosing Then Return Nothing
			Dim n As Integer = mRS.Read(mBuffer, 0, mBuffer.Length, Math.Max(0, mReadIntervalTimeout))
			If n > 0 Then Return copy(n)
			Return Nothing
		End Function

		Protected Overrides Sub WriteData(ByVal b As Byte())
			mRS.Write(b)
		End Sub

		Private Function copy(ByVal n As Integer) As Byte()
			Dim b(n - 1) As Byte
			Array.Copy(mBuffer, b, n)
			Return b
		End Function

	End Class

End Namespace
