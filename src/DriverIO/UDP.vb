Imports System.ComponentModel
Imports System.Net
Imports System.Net.Sockets

Namespace DriverIO

	''' <summary>
	''' UDP link to one remote end point. Each datagram is one whole reply.
	''' </summary>
	Public Class UDP
		Inherits ConnectionBase

		Private mSocket As Socket
		Private mBuffer(65535) As Byte

		Public Sub New(ByVal target As ISynchronizeInvoke)
			MyBase.New(target)
		End Sub

		Protected Overrides Sub OpenLink(ByVal host As String, ByVal remotePort As Integer, ByVal comPort As Integer, ByVal baud As Integer, ByVal dataBits As Integer, ByVal stopBits As StopBitEnum, ByVal parity As ParityEnum)
			Dim address As IPAddress = ResolveHost(host)
			Dim s As New Socket(address.AddressFamily, SocketType.Dgram, ProtocolType.Udp)
			mSocket = s
			' Connecting fixes the remote end: only its datagrams are received.
			s.Connect(New IPEndPoint(address, remotePort))
		End Sub

		Protected Overrides Sub CloseLink(ByVal reader As System.Threading.Thread)
			If mSocket IsNot Nothing Then mSocket.Close()
		End Sub

		Protected Overrides Function WaitData() As Byte()
			Do
				Try
					Dim n As Integer = mSocket.Receive(mBuffer)
					Dim b(n - 1) As Byte
					Array.Copy(mBuffer, b, n)
					Return b
				Catch ex As SocketException When ex.SocketErrorCode = SocketError.ConnectionRefused OrElse ex.SocketErrorCode = SocketError.ConnectionReset
					' No one listens at the remote port (ICMP port unreachable): for a datagram
					' link that is no reply, which the reply timeout reports.
				End Try
			Loop
		End Function

		Protected Overrides Function ReadMoreData() As Byte()
			Return Nothing
		End Function

		Protected Overrides Sub WriteData(ByVal b As Byte())
			Try
				mSocket.Send(b)
			Catch ex As SocketException When ex.SocketErrorCode = SocketError.ConnectionRefused
				' The refusal of an earlier datagram was reported here instead: send again.
				mSocket.Send(b)
			End Try
		End Sub

	End Class

End Namespace
