Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions

Namespace FTP

	''' <summary>
	''' Blocking FTP client: a control connection and a passive data connection per listing.
	''' Cancel, from another thread, closes the sockets; the call in progress then throws.
	''' </summary>
	Public Class ClientFTP

		Private Const DefaultPort As Integer = 21
		''' <summary>
		''' Milliseconds allowed for a connect or for one reply.
		''' </summary>
		Private Const SocketTimeout As Integer = 30000

		Private mRemoteHost As String = String.Empty
		Private mRemoteUser As String = String.Empty
		Private mRemotePassword As String = String.Empty
		Private mRemotePath As String = String.Empty

		Private ReadOnly mLock As New Object
		Private mCancel As Boolean
		Private mControl As Socket
		Private mData As Socket
		Private mReader As StreamReader
		Private mStream As NetworkStream
		''' <summary>
		''' The server offers MLST/MLSD (FEAT).
		''' </summary>
		Private mMlsd As Boolean
		Private Shared ReadOnly mEncoding As New UTF8Encoding(False)

		Private Structure Reply
			Public Code As Integer
			Public Text As String
		End Structure

#Region " Proprietà "
		''' <summary>
		''' Host name or address; the server listens on port 21.
		''' </summary>
		Public Property RemoteHost() As String
			Get
				Return mRemoteHost
			End Get
			Set(ByVal value As String)
				mRemoteHost = value
			End Set
		End Property

		Public Property RemoteUser() As String
			Get
				Return mRemoteUser
			End Get
			Set(ByVal value As String)
				mRemoteUser = value
			End Set
		End Property

		Public Property RemotePassword() As String
			Get
				Return mRemotePassword
			End Get
			Set(ByVal value As String)
				mRemotePassword = value
			End Set
		End Property

		''' <summary>
		''' Folder entered after login; empty stays in the login folder.
		''' </summary>
		Public Property RemotePath() As String
			Get
				Return mRemotePath
			End Get
			Set(ByVal value As String)
				mRemotePath = value
			End Set
		End Property
#End Region

#Region " Metodi "
		''' <summary>
		''' Connects, logs in (USER/PASS) and enters RemotePath. Throws with the server's reply
		''' when it refuses.
		''' </summary>
		Public Sub Login()
			Try
				closeSockets()
				Dim s As Socket = connectSocket(mRemoteHost, DefaultPort, True)
				mStream = New NetworkStream(s, False)
				mReader = New StreamReader(mStream, mEncoding)

				Dim r As Reply = readReply()
				If r.Code = 120 Then r = readReply()
				If r.Code <> 220 Then Throw New Exception(r.Text)

				r = command("USER " & mRemoteUser)
				If r.Code = 331 Then r = command("PASS " & mRemotePassword)
				If r.Code <> 230 Then Throw New Exception(r.Text)

				r = command("FEAT")
				mMlsd = r.Code = 211 AndAlso r.Text.ToUpperInvariant.Contains(vbLf & " MLST")

				If Not String.IsNullOrEmpty(mRemotePath) Then
					r = command("CWD " & mRemotePath)
					If r.Code <> 250 Then Throw New Exception(r.Text)
				End If
			Catch ex As Exception
				closeSockets()
				Throw checkCancel(ex)
			End Try
		End Sub

		''' <summary>
		''' Sends QUIT and closes the connection; does nothing when not logged in.
		''' </summary>
		Public Sub Logout()
			If mControl Is Nothing Then Return
			Try
				If Not mCancel Then command("QUIT")
			Catch
			Finally
				closeSockets()
			End Try
		End Sub

		''' <summary>
		''' Aborts the call in progress (from another thread) and every later one until ResetCancel.
		''' </summary>
		Public Sub Cancel()
			SyncLock mLock
				mCancel = True
			End SyncLock
			closeSockets()
		End Sub

		Public Sub ResetCancel()
			SyncLock mLock
				mCancel = False
			End SyncLock
		End Sub

		''' <summary>
		''' Entries of the current folder whose name matches the mask (* and ?, ignoring case),
		''' with their last write time: MLSD where the server offers it, otherwise NLST and MDTM.
		''' </summary>
		Public Function GetList(ByVal mask As String) As FileInfoFTP()
			Try
				Dim list As New List(Of FileInfoFTP)
				' The mask is matched here: not every server expands wildcards.
				Dim re As New Regex("^" & Regex.Escape(mask).Replace("\*", ".*").Replace("\?", ".") & "$", RegexOptions.IgnoreCase)
				If mMlsd Then
					For Each line As String In dataCommand("MLSD")
						Dim f As FileInfoFTP = parseMlsd(line)
						If f IsNot Nothing AndAlso re.IsMatch(f.Name) Then list.Add(f)
					Next
				Else
					For Each line As String In dataCommand("NLST")
						Dim name As String = line.Substring(line.LastIndexOf("/"c) + 1)
						If Not re.IsMatch(name) Then Continue For
						Dim r As Reply = command("MDTM " & name)
						If r.Code = 213 Then
							list.Add(New FileInfoFTP(name, False, parseTime(r.Text.Substring(4).Trim)))
						ElseIf r.Code = 550 Then
							' Not a plain file.
							list.Add(New FileInfoFTP(name, True, DateTime.MinValue))
						Else
							list.Add(New FileInfoFTP(name, False, DateTime.MinValue))
						End If
					Next
				End If
				Return list.ToArray
			Catch ex As Exception
				Throw checkCancel(ex)
			End Try
		End Function

		Public Sub DeleteFile(ByVal name As String)
			Try
				Dim r As Reply = command("DELE " & name)
				If r.Code <> 250 Then Throw New Exception(r.Text)
			Catch ex As Exception
				Throw checkCancel(ex)
			End Try
		End Sub
#End Region

#Region " Privati "
		Private Function connectSocket(ByVal host As String, ByVal port As Integer, ByVal control As Boolean) As Socket
			Dim address As IPAddress = DriverIO.ConnectionBase.ResolveHost(host)
			Dim s As New Socket(address.AddressFamily, SocketType.Stream, ProtocolType.Tcp)
			s.ReceiveTimeout = SocketTimeout
			s.SendTimeout = SocketTimeout
			SyncLock mLock
				If mCancel Then
					s.Close()
					Throw New OperationCanceledException()
				End If
				If control Then mControl = s Else mData = s
			End SyncLock
			Dim ar As IAsyncResult = s.BeginConnect(New IPEndPoint(address, port), Nothing, Nothing)
			If Not ar.AsyncWaitHandle.WaitOne(SocketTimeout) Then
				s.Close()
				Throw New TimeoutException(String.Format("Connection to {0}:{1} timed out.", host, port))
			End If
			s.EndConnect(ar)
			Return s
		End Function

		Private Sub closeSockets()
			Dim c, d As Socket
			SyncLock mLock
				c = mControl
				d = mData
				mControl = Nothing
				mData = Nothing
			End SyncLock
			For Each s As Socket In New Socket() {d, c}
				If s IsNot Nothing Then
					Try
						s.Close()
					Catch
					End Try
				End If
			Next
		End Sub

		''' <summary>
		''' After Cancel any failure becomes an OperationCanceledException.
		''' </summary>
		Private Function checkCancel(ByVal ex As Exception) As Exception
			If mCancel AndAlso Not TypeOf ex Is OperationCanceledException Then
				Return New OperationCanceledException("FTP operation cancelled.", ex)
			End If
			Return ex
		End Function

		Private Function command(ByVal cmd As String) As Reply
			Dim b As Byte() = mEncoding.GetBytes(cmd & vbCrLf)
			mStream.Write(b, 0, b.Length)
			Return readReply()
		End Function

		''' <summary>
		''' One reply, multi-line ones ("123-" ... "123 ") joined with vbLf.
		''' </summary>
		Private Function readReply() As Reply
			Dim line As String = readLine()
			Dim r As Reply
			If line.Length < 3 OrElse Not Integer.TryParse(line.Substring(0, 3), r.Code) Then
				Throw New IOException("Bad FTP reply: " & line)
			End If
			Dim sb As New StringBuilder(line)
			If line.Length > 3 AndAlso line(3) = "-"c Then
				Dim last As String = line.Substring(0, 3) & " "
				Do
					line = readLine()
					sb.Append(vbLf).Append(line)
				Loop Until line.StartsWith(last) OrElse line = last.TrimEnd
			End If
			r.Text = sb.ToString
			Return r
		End Function

		Private Function readLine() As String
			Dim line As String = mReader.ReadLine()
			If line Is Nothing Then Throw New IOException("Connection closed by the FTP server.")
			Return line
		End Function

		''' <summary>
		''' Runs a listing command over a passive data connection and returns its lines.
		''' </summary>
		Private Function dataCommand(ByVal cmd As String) As List(Of String)
			Dim r As Reply = command("PASV")
			If r.Code <> 227 Then Throw New Exception(r.Text)
			Dim m As Match = Regex.Match(r.Text, "(\d+),(\d+),(\d+),(\d+),(\d+),(\d+)")
			If Not m.Success Then Throw New IOException("Bad PASV reply: " & r.Text)
			Dim port As Integer = CInt(m.Groups(5).Value) * 256 + CInt(m.Groups(6).Value)
			' The data connection goes to the host of the control connection (the address in
			' the reply may be one seen only behind a NAT).
			Dim remote As IPEndPoint = DirectCast(mControl.RemoteEndPoint, IPEndPoint)
			Dim lines As New List(Of String)
			Dim d As Socket = connectSocket(remote.Address.ToString, port, False)
			Try
				r = command(cmd)
				If r.Code = 450 OrElse r.Code = 550 Then
					' Nothing to list.
					Return lines
				End If
				If r.Code <> 125 AndAlso r.Code <> 150 Then Throw New Exception(r.Text)
				Using ns As New NetworkStream(d, False), sr As New StreamReader(ns, mEncoding)
					Dim line As String = sr.ReadLine()
					While line IsNot Nothing
						If line.Length > 0 Then lines.Add(line)
						line = sr.ReadLine()
					End While
				End Using
			Finally
				SyncLock mLock
					If mData Is d Then mData = Nothing
				End SyncLock
				d.Close()
			End Try
			r = readReply()
			If r.Code <> 226 AndAlso r.Code <> 250 Then Throw New Exception(r.Text)
			Return lines
		End Function

		''' <summary>
		''' "type=file;modify=20240131120000;size=12; name" → entry (. and .. are skipped).
		''' </summary>
		Private Shared Function parseMlsd(ByVal line As String) As FileInfoFTP
			Dim i As Integer = line.IndexOf(" "c)
			If i < 0 Then Return Nothing
			Dim name As String = line.Substring(i + 1)
			Dim isDir As Boolean = False
			Dim time As DateTime = DateTime.MinValue
			For Each fact As String In line.Substring(0, i).Split(";"c)
				Dim j As Integer = fact.IndexOf("="c)
				If j < 0 Then Continue For
				Dim key As String = fact.Substring(0, j).ToLowerInvariant
				Dim value As String = fact.Substring(j + 1)
				If key = "type" Then
					Select Case value.ToLowerInvariant
						Case "cdir", "pdir"
							Return Nothing
						Case "dir"
							isDir = True
					End Select
				ElseIf key = "modify" Then
					time = parseTime(value)
				End If
			Next
			Return New FileInfoFTP(name, isDir, time)
		End Function

		''' <summary>
		''' "YYYYMMDDHHMMSS[.sss]" in UTC → local time.
		''' </summary>
		Private Shared Function parseTime(ByVal value As String) As DateTime
			Dim t As DateTime
			If value.Length >= 14 AndAlso DateTime.TryParseExact(value.Substring(0, 14), "yyyyMMddHHmmss", CultureInfo.InvariantCulture, DateTimeStyles.AssumeUniversal Or DateTimeStyles.AdjustToUniversal, t) Then
				Return DateTime.SpecifyKind(t, DateTimeKind.Utc).ToLocalTime
			End If
			Return DateTime.MinValue
		End Function
#End Region

	End Class

End Namespace
