' STAND-IN for the WtOPCSvr OPC server toolkit, a Windows DLL that OPC.vb declares with Declare lines.
' Mono cannot marshal the Object (VARIANT) arguments of those functions, so when the program is built
' off Windows (constant MONO) the Declare lines are left out and this file is compiled in their place.
' It is a part of Module OPC, so both the unqualified calls in OPC.vb and the calls written as
' OPC.UpdateTag, OPC.NumbrClientConnections ... bind to it. Only the functions the program calls are here.
'
' It keeps the tag table (handles from 1, name, value, quality, writable) and serves
' OPC clients over a loopback text protocol on the TCP port named by the environment variable
' WTOPCSVR_PORT (without it, no client can connect). One command a line, replies end with a line feed,
' fields are separated by a tab, values are written with invariant formatting and the quality is the
' OPC quality number (192 good, 0 bad, 8 not connected, 64 uncertain, 20 last known value):
'   list                  one line "name<TAB>value<TAB>quality" a tag, in handle order, then "end"
'   read <item>           "name<TAB>value<TAB>quality"; an item not in the table first runs the
'                         unknown-item callback (path "", item), as an OPC server asks the application
'   write <item> <value>  the value is the rest of the line, converted to the type of the tag's value
'                         (the program asks for native values); runs the write callback, then "ok"
'   subscribe <item>      runs the unknown-item callback (path "", item), then "ok"
'   unsubscribe <item>    runs the item-removed callback (handle, "", item), then "ok"
'   quit                  "bye", then the connection is closed
' A failing command answers one line "error <reason>": unknown command, missing item, missing value,
' unknown item, read-only item, bad type, or the write callback's device error number.
' RequestDisconnect sends "disconnect" to every client, which leaves (quit, or closing) when it will. A
' connected client counts in NumbrClientConnections; when it leaves, the disconnect callback runs with the
' number still connected.
' Callbacks and commands run on the thread that called InitWTOPCsvr (the UI thread), through its
' SynchronizationContext.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Partial Module OPC

#Region " Tag table "

	Private Class TagOPC
		Public Handle As Integer
		Public Nome As String
		Public Valore As Object
		Public Qualita As Short
		Public Scrivibile As Boolean
	End Class

	Private mTag As New SortedDictionary(Of Integer, TagOPC)
	Private mUltimoHandle As Integer

	Private mWriteCallback As WriteDelegate
	Private mConvertToNative As Boolean
	Private mUnknownItemCallback As UnknownItemDelegate
	Private mItemRemovedCallback As ItemRemovedDelegate
	Private mDisconnectCallback As DisconnectDelegate

	' The vendor name is shown by OPC browsers; the loopback protocol has none.
	Public Function SetVendorInfo(ByVal VendorInfo As String) As Integer
		Return 1
	End Function

	''' <summary>
	''' Starts the loopback listener when WTOPCSVR_PORT is set. 0 = ok.
	''' </summary>
	Public Function InitWTOPCsvr(ByRef CLSID_Svr As Byte, ByVal ServerRate As Integer) As Integer
		mContesto = SynchronizationContext.Current
		Dim testo As String = Environment.GetEnvironmentVariable("WTOPCSVR_PORT")
		If String.IsNullOrEmpty(testo) Then Return 0
		Dim porta As Integer
		If Not Integer.TryParse(testo, porta) OrElse porta < 1 OrElse porta > 65535 Then Return 1
		Try
			mListener = New TcpListener(IPAddress.Loopback, porta)
			mListener.Start()
		Catch ex As SocketException
			mListener = Nothing
			Return ex.ErrorCode
		End Try
		Dim t As New Thread(AddressOf Accetta)
		t.IsBackground = True
		t.Start(mListener)
		Return 0
	End Function

	''' <summary>
	''' Stops the listener and closes the clients. 0 = ok.
	''' </summary>
	Public Function UninitWTOPCsvr() As Integer
		If mListener IsNot Nothing Then
			mListener.Stop()
			mListener = Nothing
		End If
		ChiudiClient()
		Return 0
	End Function

	' The loopback server needs no registration: registering and unregistering succeed.
	Public Function UpdateRegistry(ByRef CLSID_Svr As Byte, ByVal Name As String, ByVal Descr As String, ByVal ExePath As String) As Integer
		Return 1
	End Function

	Public Function UnregisterServer(ByRef CLSID_Svr As Byte, ByVal Name As String) As Integer
		Return 1
	End Function

	''' <summary>
	''' Returns the new tag's handle, or 0 when a tag of that name exists.
	''' </summary>
	Public Function CreateTag(ByVal name As String, ByVal value As Object, ByVal initialQuality As Short, ByVal isWritable As Integer) As Integer
		SyncLock mTag
			If TagDalNome(name) IsNot Nothing Then Return 0
			mUltimoHandle += 1
			Dim t As New TagOPC
			t.Handle = mUltimoHandle
			t.Nome = name
			t.Valore = Variante(value)
			t.Qualita = initialQuality
			t.Scrivibile = isWritable <> 0
			mTag.Add(t.Handle, t)
			Return t.Handle
		End SyncLock
	End Function

	Public Function UpdateTag(ByVal tagHandle As Integer, ByVal value As Object, ByVal quality As Short) As Integer
		SyncLock mTag
			Dim t As TagOPC = Nothing
			If Not mTag.TryGetValue(tagHandle, t) Then Return 0
			t.Valore = Variante(value)
			t.Qualita = quality
			Return 1
		End SyncLock
	End Function

	Public Function ReadTag(ByVal TagHandle As Integer, ByRef Value As Object) As Integer
		SyncLock mTag
			Dim t As TagOPC = Nothing
			If Not mTag.TryGetValue(TagHandle, t) Then Return 0
			Value = t.Valore
			Return 1
		End SyncLock
	End Function

	''' <summary>
	''' The loopback protocol pushes no updates (clients read the values), so there is nothing to
	''' suspend: 1 for a known tag.
	''' </summary>
	Public Function SuspendTagUpdates(ByVal TagHandle As Integer, ByVal OnOff As Integer) As Integer
		SyncLock mTag
			If mTag.ContainsKey(TagHandle) Then Return 1
			Return 0
		End SyncLock
	End Function

	Public Function RemoveTag(ByVal TagHandle As Integer) As Integer
		SyncLock mTag
			If mTag.Remove(TagHandle) Then Return 1
			Return 0
		End SyncLock
	End Function

	' The toolkit's licence call: this stand-in accepts no authorization (0 = not accepted).
	Public Function Deactivate30MinTimer(ByVal Authorization As String) As Integer
		Return 0
	End Function

	Public Function EnableWriteNotification(ByVal Callback As WriteDelegate, ByVal ConvertToNative As Integer) As Integer
		mWriteCallback = Callback
		mConvertToNative = ConvertToNative <> 0
		Return 1
	End Function

	Public Function EnableUnknownItemNotification(ByVal Callback As UnknownItemDelegate) As Integer
		mUnknownItemCallback = Callback
		Return 1
	End Function

	Public Function EnableItemRemovalNotification(ByVal Callback As ItemRemovedDelegate) As Integer
		mItemRemovedCallback = Callback
		Return 1
	End Function

	Public Function EnableDisconnectNotification(ByVal Callback As DisconnectDelegate) As Integer
		mDisconnectCallback = Callback
		Return 1
	End Function

	' An enumeration value travels as its number, as it does in a VARIANT.
	Private Function Variante(ByVal value As Object) As Object
		If TypeOf value Is [Enum] Then Return Convert.ChangeType(value, [Enum].GetUnderlyingType(value.GetType()))
		Return value
	End Function

	' Call with mTag locked.
	Private Function TagDalNome(ByVal nome As String) As TagOPC
		For Each t As TagOPC In mTag.Values
			If t.Nome = nome Then Return t
		Next
		Return Nothing
	End Function

#End Region

#Region " Clients "

	Private Class ClientOPC
		Public Socket As TcpClient
		Public Writer As StreamWriter
	End Class

	Private mListener As TcpListener
	Private mContesto As SynchronizationContext
	Private mClient As New List(Of ClientOPC)

	Public Function NumbrClientConnections() As Integer
		SyncLock mClient
			Return mClient.Count
		End SyncLock
	End Function

	''' <summary>
	''' Asks every connected client to leave: it is sent "disconnect". The client decides: it stays
	''' connected, and counted, until it quits or closes the connection.
	''' </summary>
	Public Sub RequestDisconnect()
		For Each c As ClientOPC In Elenco()
			Try
				Scrivi(c, "disconnect")
			Catch ex As Exception
			End Try
		Next
	End Sub

	Private Function Elenco() As ClientOPC()
		SyncLock mClient
			Return mClient.ToArray()
		End SyncLock
	End Function

	Private Sub ChiudiClient()
		For Each c As ClientOPC In Elenco()
			c.Socket.Close()
		Next
	End Sub

	Private Sub Accetta(ByVal listener As Object)
		Dim l As TcpListener = DirectCast(listener, TcpListener)
		Do
			Dim socket As TcpClient
			Try
				socket = l.AcceptTcpClient()
			Catch ex As Exception
				Exit Do
			End Try
			Dim c As New ClientOPC
			c.Socket = socket
			c.Writer = New StreamWriter(socket.GetStream(), New UTF8Encoding(False))
			c.Writer.NewLine = vbLf
			SyncLock mClient
				mClient.Add(c)
			End SyncLock
			Dim t As New Thread(AddressOf Servi)
			t.IsBackground = True
			t.Start(c)
		Loop
	End Sub

	Private Sub Servi(ByVal client As Object)
		Dim c As ClientOPC = DirectCast(client, ClientOPC)
		Try
			Dim reader As New StreamReader(c.Socket.GetStream(), New UTF8Encoding(False))
			Do
				Dim riga As String = reader.ReadLine()
				If riga Is Nothing Then Exit Do
				If riga.Trim().ToLowerInvariant() = "quit" Then
					Scrivi(c, "bye")
					Exit Do
				End If
				Dim risposta As String = Nothing
				mContesto.Send(Sub(stato) risposta = Esegui(riga), Nothing)
				Scrivi(c, risposta)
			Loop
		Catch ex As Exception
			' The connection was closed or broken: the client has left.
		Finally
			c.Socket.Close()
			Dim rimasti As Integer
			SyncLock mClient
				mClient.Remove(c)
				rimasti = mClient.Count
				' Posted under the lock, so the callbacks arrive in the order the clients left.
				mContesto.Post(Sub(stato) mDisconnectCallback(rimasti), Nothing)
			End SyncLock
		End Try
	End Sub

	Private Sub Scrivi(ByVal c As ClientOPC, ByVal testo As String)
		SyncLock c
			c.Writer.WriteLine(testo)
			c.Writer.Flush()
		End SyncLock
	End Sub

	''' <summary>
	''' Runs one client command (on the UI thread) and returns the reply lines.
	''' </summary>
	Private Function Esegui(ByVal riga As String) As String
		Dim parti() As String = riga.Trim().Split(New Char() {" "c, ControlChars.Tab}, 3, StringSplitOptions.RemoveEmptyEntries)
		If parti.Length = 0 Then Return "error unknown command"
		Dim comando As String = parti(0).ToLowerInvariant()
		Try
			If comando = "list" Then
				Dim sb As New StringBuilder
				SyncLock mTag
					For Each t As TagOPC In mTag.Values
						sb.Append(RigaTag(t)).Append(vbLf)
					Next
				End SyncLock
				Return sb.Append("end").ToString()
			End If

			If comando <> "read" AndAlso comando <> "write" AndAlso comando <> "subscribe" AndAlso comando <> "unsubscribe" Then Return "error unknown command"
			If parti.Length < 2 Then Return "error missing item"
			Dim item As String = parti(1)
			Dim tag As TagOPC

			Select Case comando
				Case "read"
					tag = CercaOAggiungi(item)
					If tag Is Nothing Then Return "error unknown item"
					SyncLock mTag
						Return RigaTag(tag)
					End SyncLock

				Case "write"
					If parti.Length < 3 Then Return "error missing value"
					tag = CercaOAggiungi(item)
					If tag Is Nothing Then Return "error unknown item"
					If Not tag.Scrivibile Then Return "error read-only item"
					Dim valore As Object = parti(2).Trim()
					If mConvertToNative AndAlso Not ConvertiNativo(CStr(valore), tag.Valore, valore) Then Return "error bad type"
					Dim deviceError As Integer = 0
					mWriteCallback(tag.Handle, valore, deviceError)
					If deviceError <> 0 Then Return "error " & deviceError
					Return "ok"

				Case "subscribe"
					mUnknownItemCallback("", item)
					SyncLock mTag
						If TagDalNome(item) Is Nothing Then Return "error unknown item"
					End SyncLock
					Return "ok"

				Case Else
					SyncLock mTag
						tag = TagDalNome(item)
					End SyncLock
					If tag Is Nothing Then Return "error unknown item"
					mItemRemovedCallback(tag.Handle, "", item)
					Return "ok"
			End Select
		Catch ex As Exception
			Return "error " & ex.Message.Replace(vbCr, " ").Replace(vbLf, " ")
		End Try
	End Function

	' An item not in the table is first asked of the application, as an OPC server does.
	Private Function CercaOAggiungi(ByVal item As String) As TagOPC
		Dim tag As TagOPC
		SyncLock mTag
			tag = TagDalNome(item)
		End SyncLock
		If tag Is Nothing Then
			mUnknownItemCallback("", item)
			SyncLock mTag
				tag = TagDalNome(item)
			End SyncLock
		End If
		Return tag
	End Function

	Private Function RigaTag(ByVal t As TagOPC) As String
		Dim testo As String
		If t.Valore Is Nothing Then
			testo = String.Empty
		ElseIf TypeOf t.Valore Is IFormattable Then
			testo = DirectCast(t.Valore, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
		Else
			testo = t.Valore.ToString()
		End If
		Return t.Nome & vbTab & testo & vbTab & t.Qualita
	End Function

	''' <summary>
	''' The written text converted to the type of the tag's value (invariant formatting), as the
	''' toolkit does when the write notification asks for native values. A tag without a value, or
	''' with a String, gets the text. A Boolean takes True/False or a number (not 0 = True).
	''' </summary>
	Private Function ConvertiNativo(ByVal testo As String, ByVal attuale As Object, ByRef valore As Object) As Boolean
		If attuale Is Nothing OrElse TypeOf attuale Is String Then
			valore = testo
			Return True
		End If
		Try
			If TypeOf attuale Is Boolean Then
				Dim b As Boolean
				Dim d As Double
				If Boolean.TryParse(testo, b) Then
					valore = b
				ElseIf Double.TryParse(testo, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
					valore = d <> 0
				Else
					Return False
				End If
			Else
				valore = Convert.ChangeType(testo, attuale.GetType(), CultureInfo.InvariantCulture)
			End If
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

#End Region

End Module
