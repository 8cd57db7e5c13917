Imports System.Net
Imports System.Net.Sockets
Imports System.ComponentModel
Imports System.Threading

Namespace DriverIO

	''' <summary>
	''' Request/reply transport with one request outstanding at a time. A reader thread collects
	''' each reply as a whole; every event is raised on the thread of the target given to the
	''' constructor, through BeginInvoke.
	''' </summary>
	Public MustInherit Class ConnectionBase

		Public Event Connected(ByVal sender As Object, ByVal e As EventArgs)
		Public Event [Error](ByVal sender As Object, ByVal e As MsgEventArgs)
		Public Event TimeOut(ByVal sender As Object, ByVal e As EventArgs)
		Public Event DataReceived(ByVal sender As Object, ByVal e As DataEventArgs)

		Private Enum EventKind
			Connected
			[Error]
			TimeOut
			DataReceived
		End Enum

		Private Delegate Sub RaiseHandler(ByVal session As Integer, ByVal kind As EventKind, ByVal e As EventArgs)

		''' <summary>
		''' Text form of the bytes: Latin-1 maps every byte to one character and back.
		''' </summary>
		Friend Shared ReadOnly TextEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(28591)

		Private mTarget As ISynchronizeInvoke
		Private ReadOnly mLock As New Object
		Private mTimeout As Integer
		Private mTimer As System.Threading.Timer
		' True while a reply is awaited (from SendAndReceive/Receive to DataReceived/TimeOut).
		Private mWaiting As Boolean
		' Tells one armed wait from the next, so that an old timer callback is ignored.
		Private mWaitId As Integer
		' Advanced by every send and input clear: a reply that began arriving before it is stale.
		Private mRequestId As Integer
		' Advanced by Connect and Disconnect: events and replies of an older session are dropped.
		Private mSession As Integer
		Private mOpen As Boolean
		Private mReader As Thread

		Protected Sub New(ByVal target As ISynchronizeInvoke)
			mTarget = target
		End Sub

#Region " Metodi pubblici "
		''' <summary>
		''' Milliseconds to wait for a reply; 0 or less waits with no limit.
		''' </summary>
		Public Sub SetTimeout(ByVal ms As Integer)
			mTimeout = ms
		End Sub

		Protected ReadOnly Property ReplyTimeout() As Integer
			Get
				Return mTimeout
			End Get
		End Property

		''' <summary>
		''' True raises DataReceived also for a reply that arrives while none is awaited, as on a
		''' serial line, where a modem reports a dropped line (NO CARRIER) by itself.
		''' </summary>
		Protected Overridable ReadOnly Property RaisesUnsolicited() As Boolean
			Get
				Return False
			End Get
		End Property

		''' <summary>
		''' Opens the link on the reader thread; Connected or Error follows. Does nothing while
		''' a session is already open or opening.
		''' </summary>
		Public Sub Connect(ByVal host As String, ByVal remotePort As Integer, ByVal comPort As Integer, ByVal baud As Integer, ByVal dataBits As Integer, ByVal stopBits As StopBitEnum, ByVal parity As ParityEnum)
			Dim reader As Thread
			SyncLock mLock
				If mOpen Then Return
				mOpen = True
				mSession += 1
				Dim session As Integer = mSession
				reader = New Thread(Sub() run(session, host, remotePort, comPort, baud, dataBits, stopBits, parity))
				reader.IsBackground = True
				reader.Name = Me.GetType.Name & " reader"
				mReader = reader
			End SyncLock
			reader.Start()
		End Sub

		''' <summary>
		''' Closes the link. No event of this session is raised afterwards.
		''' </summary>
		Public Sub Disconnect()
			Dim reader As Thread
			SyncLock mLock
				mSession += 1
				mOpen = False
				disarm()
				reader = mReader
				mReader = Nothing
			End SyncLock
			Try
				CloseLink(reader)
			Catch
			End Try
		End Sub

		Public Sub SendAndReceive(ByVal s As String)
			SendAndReceive(TextEncoding.GetBytes(s))
		End Sub

		''' <summary>
		''' Sends and waits for the reply: DataReceived, or TimeOut when the timeout runs out first.
		''' </summary>
		Public Sub SendAndReceive(ByVal b As Byte())
			Dim session As Integer
			SyncLock mLock
				session = mSession
				mRequestId += 1
				arm()
			End SyncLock
			Try
				If Not mOpen Then Throw New InvalidOperationException("Not connected.")
				WriteData(b)
			Catch ex As Exception
				SyncLock mLock
					If session = mSession Then disarm()
				End SyncLock
				post(session, EventKind.Error, New MsgEventArgs(errorMessage(ex)))
			End Try
		End Sub

		''' <summary>
		''' Waits for a (further) reply without sending, with the current timeout.
		''' </summary>
		Public Sub Receive()
			SyncLock mLock
				arm()
			End SyncLock
		End Sub
#End Region

#Region " Da implementare "
		''' <summary>
		''' Opens the link (reader thread); throws on failure.
		''' </summary>
		Protected MustOverride Sub OpenLink(ByVal host As String, ByVal remotePort As Integer, ByVal comPort As Integer, ByVal baud As Integer, ByVal dataBits As Integer, ByVal stopBits As StopBitEnum, ByVal parity As ParityEnum)
		''' <summary>
		''' Closes the link (caller's thread); the reader thread's pending read must end.
		''' </summary>
		Protected MustOverride Sub CloseLink(ByVal reader As Thread)
		''' <summary>
		''' Blocks until the first bytes of a reply arrive and returns them (reader thread); throws
		''' when the link fails or is closed by the other side.
		''' </summary>
		Protected MustOverride Function WaitData() As Byte()
		''' <summary>
		''' Returns the bytes that follow within the transport's gap, or Nothing when the gap
		''' passes in silence and the reply is complete (reader thread).
		''' </summary>
		Protected MustOverride Function ReadMoreData() As Byte()
		Protected MustOverride Sub WriteData(ByVal b As Byte())
#End Region

#Region " Interni "
		''' <summary>
		''' Drops any reply being collected, as if it had not arrived.
		''' </summary>
		Protected Sub DiscardInput()
			SyncLock mLock
				mRequestId += 1
			End SyncLock
		End Sub

		''' <summary>
		''' A dotted address as it is, otherwise the host's first IPv4 address (or its first one).
		''' </summary>
		Friend Shared Function ResolveHost(ByVal host As String) As IPAddress
			Dim address As IPAddress = Nothing
			If IPAddress.TryParse(host, address) Then Return address
			Dim list As IPAddress() = Dns.GetHostAddresses(host)
			For Each a As IPAddress In list
				If a.AddressFamily = AddressFamily.InterNetwork Then Return a
			Next
			If list.Length = 0 Then Throw New SocketException(CInt(SocketError.HostNotFound))
			Return list(0)
		End Function

		''' <summary>
		''' True while the session is the current one (reader thread checks it to stop).
		''' </summary>
		Protected Function IsCurrent(ByVal session As Integer) As Boolean
			SyncLock mLock
				Return session = mSession
			End SyncLock
		End Function

		Private Sub run(ByVal session As Integer, ByVal host As String, ByVal remotePort As Integer, ByVal comPort As Integer, ByVal baud As Integer, ByVal dataBits As Integer, ByVal stopBits As StopBitEnum, ByVal parity As ParityEnum)
			Try
				OpenLink(host, remotePort, comPort, baud, dataBits, stopBits, parity)
				If Not IsCurrent(session) Then
					' Disconnect came while opening.
					CloseLink(Nothing)
					Return
				End If
				post(session, EventKind.Connected, EventArgs.Empty)
				Do
					Dim reply As Byte() = WaitData()
					Dim requestId As Integer
					SyncLock mLock
						requestId = mRequestId
					End SyncLock
					Dim more As Byte() = ReadMoreData()
					While more IsNot Nothing
						Dim old As Integer = reply.Length
						ReDim Preserve reply(old + more.Length - 1)
						Array.Copy(more, 0, reply, old, more.Length)
						more = ReadMoreData()
					End While
					deliver(session, requestId, reply)
				Loop While IsCurrent(session)
			Catch ex As Exception
				Dim current As Boolean
				SyncLock mLock
					current = session = mSession
					If current Then
						mOpen = False
						disarm()
					End If
				End SyncLock
				If current Then post(session, EventKind.Error, New MsgEventArgs(errorMessage(ex)))
			End Try
		End Sub

		Private Sub deliver(ByVal session As Integer, ByVal requestId As Integer, ByVal reply As Byte())
			SyncLock mLock
				' A reply that began before the last send or clear is late data: dropped, and so is
				' one that comes while none is awaited, unless the link raises those.
				If session <> mSession OrElse requestId <> mRequestId Then Return
				If mWaiting OrElse RaisesUnsolicited Then
					disarm()
					post(session, EventKind.DataReceived, New DataEventArgs(reply))
				End If
			End SyncLock
		End Sub

		''' <summary>
		''' Called under mLock.
		''' </summary>
		Private Sub arm()
			disarm()
			mWaiting = True
			mWaitId += 1
			If mTimeout > 0 Then
				mTimer = New System.Threading.Timer(AddressOf timerElapsed, mWaitId, mTimeout, System.Threading.Timeout.Infinite)
			End If
		End Sub

		''' <summary>
		''' Called under mLock.
		''' </summary>
		Private Sub disarm()
			mWaiting = False
			If mTimer IsNot Nothing Then
				mTimer.Dispose()
				mTimer = Nothing
			End If
		End Sub

		Private Sub timerElapsed(ByVal state As Object)
			SyncLock mLock
				If Not mWaiting OrElse CInt(state) <> mWaitId Then Return
				disarm()
				post(mSession, EventKind.TimeOut, EventArgs.Empty)
			End SyncLock
		End Sub

		Private Shared Function errorMessage(ByVal ex As Exception) As String
			Dim se As SocketException = TryCast(ex, SocketException)
			If se Is Nothing AndAlso ex.InnerException IsNot Nothing Then se = TryCast(ex.InnerException, SocketException)
			If ex.GetType Is GetType(TimeoutException) OrElse (se IsNot Nothing AndAlso se.SocketErrorCode = SocketError.TimedOut) Then
				Return "timeout: " & ex.Message
			End If
			Return ex.Message
		End Function

		Private Sub post(ByVal session As Integer, ByVal kind As EventKind, ByVal e As EventArgs)
			If mTarget Is Nothing Then
				raise(session, kind, e)
			Else
				Try
					mTarget.BeginInvoke(New RaiseHandler(AddressOf raise), New Object() {session, kind, e})
				Catch
					' The target is gone (window closed): nobody to tell.
				End Try
			End If
		End Sub

		''' <summary>
		''' Runs on the target's thread; an event of a closed session is not raised.
		''' </summary>
		Private Sub raise(ByVal session As Integer, ByVal kind As EventKind, ByVal e As EventArgs)
			If Not IsCurrent(session) Then Return
			Select Case kind
				Case EventKind.Connected
					RaiseEvent Connected(Me, e)
				Case EventKind.Error
					RaiseEvent [Error](Me, DirectCast(e, MsgEventArgs))
				Case EventKind.TimeOut
					RaiseEvent TimeOut(Me, e)
				Case EventKind.DataReceived
					RaiseEvent DataReceived(Me, DirectCast(e, DataEventArgs))
			End Select
		End Sub
#End Region

	End Class

End Namespace
