Imports System.ComponentModel
Imports System.Net
Imports System.Net.Sockets

Namespace DriverIO

	''' <summary>
	''' TCP client link. A reply is what one read returns plus whatever follows within
	''' InterCharTimeout milliseconds.
	''' </summary>
	Public Class TCP
		Inherits ConnectionBase

		''' <summary>
		''' Milliseconds of silence that end a reply.
		''' </summary>
		Private Const InterCharTimeout As Integer = 20
		Private mSocket As Socket
		Private mRemoteClosed As Boolean
		Private mBuffer(4095) As Byte

		Public Sub New(ByVal target As ISynchronizeInvoke)
			MyBase.New(target)
		End Sub

		''' <summary>
		''' True once connected, until the link fails, the other side closes it or Disconnect.
		''' </summary>
		Public ReadOnly Property SocketConnected() As Boolean
			Get
				Dim s As Socket = mSocket
				Return s IsNot Nothing AndAlso Not mRemoteClosed AndAlso s.Connected
			End Get
		End Property

		''' <summary>
		''' The connect waits at most the timeout set (SetTimeout), then fails with "timeout".
		''' </summary>
		Protected Overrides Sub OpenLink(ByVal host As String, ByVal remotePort As Integer, ByVal comPort As Integer, ByVal baud As Integer, ByVal dataBits As Integer, ByVal stopBits As StopBitEnum, ByVal parity As ParityEnum)
			Dim address As IPAddress = ResolveHost(host)
			Dim s As New Socket(address.AddressFamily, SocketType.Stream, ProtocolType.Tcp)
			s.NoDelay = True
			mRemoteClosed = False
			mSocket = s
			Dim ar As IAsyncResult = s.BeginConnect(New IPEndPoint(address, remotePort), Nothing, Nothing)
			Dim wait As Integer = If(ReplyTimeout > 0, ReplyTimeout, System.Threading.Timeout.Infinite)
			If Not ar.AsyncWaitHandle.WaitOne(wait) Then
				s.Close()
				Throw New TimeoutException(String.Format("connection to {0}:{1} not established in {2} ms.", host, remotePort, ReplyTimeout))
			End If
			s.EndConnect(ar)
			If ReplyTimeout > 0 Then s.SendTimeout = ReplyTimeout
		End Sub

		Protected Overrides Sub CloseLink(ByVal reader As System.Threading.Thread)
			Dim s As Socket = mSocket
			If s IsNot Nothing Then
				Try
					If s.Connected Then s.Shutdown(SocketShutdown.Both)
				Catch
				End Try
				s.Close()
			End If
		End Sub

		Protected Overrides Function WaitData() As Byte()
			Return readSocket()
		End Function

		Protected Overrides Function ReadMoreData() As Byte()
			If mSocket.Poll(InterCharTimeout * 1000, SelectMode.SelectRead) Then
				If mSocket.Available = 0 Then
					' Closed by the other side: this reply ends here, the next WaitData fails.
					Return Nothing
				End If
				Return readSocket()
			End If
			Return Nothing
		End Function

		Protected Overrides Sub WriteData(ByVal b As Byte())
			mSocket.Send(b)
		End Sub

		Private Function readSocket() As Byte()
			Dim n As Integer = mSocket.Receive(mBuffer)
			If n = 0 Then
				mRemoteClosed = True
				Throw New System.IO.IOException("Connection closed by the remote host.")
			End If
			Dim b(n - 1) As Byte
			Array.Copy(mBuffer, b, n)
			Return b
		End Function

	End Class

End Namespace
