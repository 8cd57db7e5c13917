' STAND-IN: a Modbus field device (and, on a serial line, a Hayes dial-up modem in front of it) for
' running and testing the program without real hardware. It is not part of the program.
'
'   mono ModbusDevice.exe --slave 1 --tcp 5020
'   mono ModbusDevice.exe --slave 1 --udp 5021
'   mono ModbusDevice.exe --slave 1 --rtu ./peer [--modem] [--dial connect|noanswer|busy|nodialtone]
'   any of them with --urtu gp|pc to answer function 20 (read file record)
'
' It serves one slave address; requests for another address get no reply. Each table holds 10000
' elements (protocol addresses 0-9999): holding and input register n hold n, coil and discrete input
' n are on when n is odd. Functions 1, 2, 3, 4, 5, 6, 15, 16 and 20; an address outside the tables
' gets exception 2, an unknown function exception 1. Every request and every write is printed.
' On the serial line (a socat pty pair) frames are RTU with CRC; a frame with a bad CRC is ignored.
' With --modem the line starts in command mode: it echoes, answers every AT command with OK and a
' dial with CONNECT 9600 (or what --dial says); typing "nocarrier" on standard input drops the line
' with NO CARRIER, and so does the program closing its end of the line.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Module Program
	Private Const Dimensione As Integer = 10000
	' Seconds from 2000-01-01 to 2026-01-01, the time of the first uRTU GP sample.
	Private Const InizioGP As Long = 820540800

	Private mSlave As Byte = 1
	Private mUrtu As String = String.Empty
	Private mModem As Boolean
	Private mDial As String = "connect"
	Private mHolding(Dimensione - 1) As UShort
	Private mInput(Dimensione - 1) As UShort
	Private mCoils(Dimensione - 1) As Boolean
	Private mDiscrete(Dimensione - 1) As Boolean
	Private ReadOnly mLock As New Object

	Public Sub Main(ByVal args() As String)
		Dim modo As String = String.Empty
		Dim dove As String = String.Empty
		For i As Integer = 0 To Dimensione - 1
			mHolding(i) = CUShort(i)
			mInput(i) = CUShort(i)
			mCoils(i) = (i Mod 2 = 1)
			mDiscrete(i) = (i Mod 2 = 1)
		Next
		Dim a As Integer = 0
		While a < args.Length
			Select Case args(a)
				Case "--slave" : a += 1 : mSlave = CByte(args(a))
				Case "--tcp", "--udp", "--rtu" : modo = args(a).Substring(2) : a += 1 : dove = args(a)
				Case "--urtu" : a += 1 : mUrtu = args(a).ToLower
				Case "--modem" : mModem = True
				Case "--dial" : a += 1 : mDial = args(a).ToLower
				Case Else
					Console.Error.WriteLine("unknown argument " & args(a))
					Environment.Exit(2)
			End Select
			a += 1
		End While
		Select Case modo
			Case "tcp" : ServeTcp(CInt(dove))
			Case "udp" : ServeUdp(CInt(dove))
			Case "rtu" : ServeRtu(dove)
			Case Else
				Console.Error.WriteLine("usage: ModbusDevice --slave n (--tcp port | --udp port | --rtu path) [--modem] [--dial connect|noanswer|busy|nodialtone] [--urtu gp|pc]")
				Environment.Exit(2)
		End Select
	End Sub

	Private Sub Stampa(ByVal testo As String)
		Console.WriteLine(Now.ToString("HH:mm:ss.fff") & " " & testo)
		Console.Out.Flush()
	End Sub

#Region " Modbus "

	''' <summary>
	''' Answers one PDU (function code first). Returns the reply PDU.
	''' </summary>
	Public Function Rispondi(ByVal pdu() As Byte) As Byte()
		Dim fc As Byte = pdu(0)
		Try
			SyncLock mLock
				Select Case fc
					Case 1, 2 : Return LeggiBit(pdu, If(fc = 1, mCoils, mDiscrete))
					Case 3, 4 : Return LeggiRegistri(pdu, If(fc = 3, mHolding, mInput))
					Case 5
						Dim ind As Integer = Parola(pdu, 1)
						Dim v As Integer = Parola(pdu, 3)
						If v <> &HFF00 AndAlso v <> 0 Then Return Eccezione(fc, 3)
						If ind >= Dimensione Then Return Eccezione(fc, 2)
						mCoils(ind) = (v = &HFF00)
						Stampa("write coil " & ind & " = " & If(mCoils(ind), 1, 0))
						Return pdu.Take(5).ToArray
					Case 6
						Dim ind As Integer = Parola(pdu, 1)
						If ind >= Dimensione Then Return Eccezione(fc, 2)
						mHolding(ind) = CUShort(Parola(pdu, 3))
						Stampa("write holding register " & ind & " = " & mHolding(ind))
						Return pdu.Take(5).ToArray
					Case 15
						Dim ind As Integer = Parola(pdu, 1)
						Dim n As Integer = Parola(pdu, 3)
						If n < 1 OrElse n > 1968 OrElse pdu(5) <> (n + 7) \ 8 Then Return Eccezione(fc, 3)
						If ind + n > Dimensione Then Return Eccezione(fc, 2)
						For i As Integer = 0 To n - 1
							mCoils(ind + i) = ((pdu(6 + i \ 8) >> (i Mod 8)) And 1) = 1
							Stampa("write coil " & (ind + i) & " = " & If(mCoils(ind + i), 1, 0))
						Next
						Return pdu.Take(5).ToArray
					Case 16
						Dim ind As Integer = Parola(pdu, 1)
						Dim n As Integer = Parola(pdu, 3)
						If n < 1 OrElse n > 123 OrElse pdu(5) <> n * 2 Then Return Eccezione(fc, 3)
						If ind + n > Dimensione Then Return Eccezione(fc, 2)
						For i As Integer = 0 To n - 1
							mHolding(ind + i) = CUShort(Parola(pdu, 6 + i * 2))
							Stampa("write holding register " & (ind + i) & " = " & mHolding(ind + i))
						Next
						Return pdu.Take(5).ToArray
					Case 20 : Return LeggiFile(pdu)
					Case Else
						Return Eccezione(fc, 1)
				End Select
			End SyncLock
		Catch ex As IndexOutOfRangeException
			' A request shorter than its function needs.
			Return Eccezione(fc, 3)
		End Try
	End Function

	Private Function Parola(ByVal b() As Byte, ByVal i As Integer) As Integer
		Return b(i) * 256 + b(i + 1)
	End Function

	Private Function Eccezione(ByVal fc As Byte, ByVal codice As Byte) As Byte()
		Stampa("exception " & codice & " for function " & fc)
		Return New Byte() {CByte(fc Or &H80), codice}
	End Function

	Private Function LeggiBit(ByVal pdu() As Byte, ByVal tabella() As Boolean) As Byte()
		Dim ind As Integer = Parola(pdu, 1)
		Dim n As Integer = Parola(pdu, 3)
		If n < 1 OrElse n > 2000 Then Return Eccezione(pdu(0), 3)
		If ind + n > Dimensione Then Return Eccezione(pdu(0), 2)
		Dim r((n + 7) \ 8 + 1) As Byte
		r(0) = pdu(0)
		r(1) = CByte((n + 7) \ 8)
		For i As Integer = 0 To n - 1
			If tabella(ind + i) Then r(2 + i \ 8) = r(2 + i \ 8) Or CByte(1 << (i Mod 8))
		Next
		Return r
	End Function

	Private Function LeggiRegistri(ByVal pdu() As Byte, ByVal tabella() As UShort) As Byte()
		Dim ind As Integer = Parola(pdu, 1)
		Dim n As Integer = Parola(pdu, 3)
		If n < 1 OrElse n > 125 Then Return Eccezione(pdu(0), 3)
		If ind + n > Dimensione Then Return Eccezione(pdu(0), 2)
		Dim r(n * 2 + 1) As Byte
		r(0) = pdu(0)
		r(1) = CByte(n * 2)
		For i As Integer = 0 To n - 1
			r(2 + i * 2) = CByte(tabella(ind + i) >> 8)
			r(3 + i * 2) = CByte(tabella(ind + i) And &HFF)
		Next
		Return r
	End Function

	''' <summary>
	''' Function 20. A file is a run of records of a fixed number of registers (uRTU GP: file 0
	''' 8 registers, file 1 16; uRTU PC: file 0 7, file 1 25, file 2 120); a sub-request asks
	''' for a length of registers from the start of a record on. Register r of record n holds
	''' (n Mod 3000) * 10 + r Mod 10, except the GP timestamps: seconds from 2000-01-01, low word
	''' first, in registers 0-1 and 4-5 of file 0 (sample 2n + j is 2026-01-01 plus 2n + j
	''' minutes) and 0-1 of file 1 (record n is 2026-01-01 plus n hours).
	''' </summary>
	Private Function LeggiFile(ByVal pdu() As Byte) As Byte()
		Dim lunghezze() As Integer
		Dim massimi() As Integer
		Select Case mUrtu
			Case "gp" : lunghezze = {8, 16} : massimi = {65536, 32768}
			Case "pc" : lunghezze = {7, 25, 120} : massimi = {4320, 30, 1440}
			Case Else : Return Eccezione(pdu(0), 1)
		End Select
		Dim fine As Integer = 2 + pdu(1)
		If pdu(1) < 7 OrElse pdu(1) > 245 OrElse pdu(1) Mod 7 <> 0 Then Return Eccezione(pdu(0), 3)
		Dim risposta As New List(Of Byte)
		Dim i As Integer = 2
		While i < fine
			Dim file As Integer = Parola(pdu, i + 1)
			Dim record As Integer = Parola(pdu, i + 3)
			Dim n As Integer = Parola(pdu, i + 5)
			Stampa("read file " & file & " record " & record & " length " & n)
			If pdu(i) <> 6 Then Return Eccezione(pdu(0), 2)
			If file >= lunghezze.Length Then Return Eccezione(pdu(0), 2)
			Dim lung As Integer = lunghezze(file)
			If record + (n + lung - 1) \ lung > massimi(file) Then Return Eccezione(pdu(0), 2)
			risposta.Add(CByte(1 + n * 2))
			risposta.Add(6)
			For k As Integer = 0 To n - 1
				Dim v As Integer = ValoreFile(file, record + k \ lung, k Mod lung)
				risposta.Add(CByte((v >> 8) And &HFF))
				risposta.Add(CByte(v And &HFF))
			Next
			i += 7
		End While
		If risposta.Count > 251 Then Return Eccezione(pdu(0), 3)
		risposta.Insert(0, CByte(risposta.Count))
		risposta.Insert(0, pdu(0))
		Return risposta.ToArray
	End Function

	Private Function ValoreFile(ByVal file As Integer, ByVal record As Integer, ByVal reg As Integer) As Integer
		If mUrtu = "gp" Then
			Dim secondi As Long = -1
			If file = 0 AndAlso (reg Mod 4) < 2 Then secondi = InizioGP + (2L * record + reg \ 4) * 60
			If file = 1 AndAlso reg < 2 Then secondi = InizioGP + record * 3600L
			If secondi >= 0 Then
				If reg Mod 2 = 0 Then Return CInt(secondi And &HFFFF) Else Return CInt((secondi >> 16) And &HFFFF)
			End If
		End If
		Return (record Mod 3000) * 10 + reg Mod 10
	End Function

	Private Function Esadecimale(ByVal b() As Byte, ByVal n As Integer) As String
		Return BitConverter.ToString(b, 0, n)
	End Function

#End Region

#Region " TCP and UDP "

	Private Sub ServeTcp(ByVal porta As Integer)
		Dim server As New TcpListener(IPAddress.Loopback, porta)
		server.Start()
		Stampa("Modbus TCP slave " & mSlave & " on 127.0.0.1:" & porta)
		Do
			Dim client As TcpClient = server.AcceptTcpClient()
			Stampa("client connected")
			Dim t As New Thread(Sub() ClienteTcp(client))
			t.IsBackground = True
			t.Start()
		Loop
	End Sub

	Private Sub ClienteTcp(ByVal client As TcpClient)
		Try
			Using s As NetworkStream = client.GetStream()
				Do
					Dim testa(5) As Byte
					If Not LeggiTutto(s, testa, 6) Then Exit Do
					Dim n As Integer = Parola(testa, 4)
					If n < 2 OrElse n > 254 Then Exit Do
					Dim resto(n - 1) As Byte
					If Not LeggiTutto(s, resto, n) Then Exit Do
					Dim richiesta() As Byte = testa.Concat(resto).ToArray
					Dim risposta() As Byte = RispondiIp(richiesta)
					If risposta IsNot Nothing Then s.Write(risposta, 0, risposta.Length)
				Loop
			End Using
		Catch ex As IOException
		End Try
		client.Close()
		Stampa("client disconnected")
	End Sub

	Private Function LeggiTutto(ByVal s As Stream, ByVal b() As Byte, ByVal n As Integer) As Boolean
		Dim letti As Integer = 0
		While letti < n
			Dim k As Integer = s.Read(b, letti, n - letti)
			If k <= 0 Then Return False
			letti += k
		End While
		Return True
	End Function

	''' <summary>
	''' A whole TCP/UDP frame: the 6-byte header (transaction, protocol, length), the unit id
	''' and the PDU. The reply keeps the transaction id.
	''' </summary>
	Private Function RispondiIp(ByVal richiesta() As Byte) As Byte()
		Stampa("<= " & Esadecimale(richiesta, richiesta.Length))
		If richiesta.Length < 8 OrElse richiesta(6) <> mSlave Then Return Nothing
		Dim pdu() As Byte = Rispondi(richiesta.Skip(7).ToArray)
		Dim r(6 + pdu.Length) As Byte
		r(0) = richiesta(0)
		r(1) = richiesta(1)
		r(4) = CByte((pdu.Length + 1) >> 8)
		r(5) = CByte((pdu.Length + 1) And &HFF)
		r(6) = mSlave
		pdu.CopyTo(r, 7)
		Stampa("=> " & Esadecimale(r, r.Length))
		Return r
	End Function

	Private Sub ServeUdp(ByVal porta As Integer)
		Dim server As New UdpClient(New IPEndPoint(IPAddress.Loopback, porta))
		Stampa("Modbus UDP slave " & mSlave & " on 127.0.0.1:" & porta)
		Do
			Dim da As New IPEndPoint(IPAddress.Any, 0)
			Dim richiesta() As Byte
			Try
				richiesta = server.Receive(da)
			Catch ex As SocketException
				Continue Do
			End Try
			Dim risposta() As Byte = RispondiIp(richiesta)
			If risposta IsNot Nothing Then server.Send(risposta, risposta.Length, da)
		Loop
	End Sub

#End Region

#Region " RTU and modem "

	Private mLinea As FileStream
	Private mDati As Boolean
	Private mEco As Boolean = True
	Private ReadOnly mCoda As New Queue(Of Byte)

	Private Sub ServeRtu(ByVal percorso As String)
		Dim t As New Thread(AddressOf Comandi)
		t.IsBackground = True
		t.Start()
		Stampa("Modbus RTU slave " & mSlave & " on " & percorso & If(mModem, " behind a modem (dial: " & mDial & ")", ""))
		Do
			Try
				mLinea = New FileStream(percorso, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
			Catch ex As IOException
				Thread.Sleep(200)
				Continue Do
			Catch ex As UnauthorizedAccessException
				Thread.Sleep(200)
				Continue Do
			End Try
			' A new line finds the modem reset: command mode, echo on, no partial command.
			mDati = Not mModem
			mEco = True
			mRiga.Clear()
			Dim lettore As New Thread(AddressOf Leggi)
			lettore.IsBackground = True
			lettore.Start()
			Dim frame As New List(Of Byte)
			Dim ultimo As DateTime = Now
			Do While lettore.IsAlive OrElse mCoda.Count > 0
				Dim b As Integer = -1
				SyncLock mCoda
					If mCoda.Count > 0 Then b = mCoda.Dequeue()
				End SyncLock
				If b >= 0 Then
					If mDati Then
						frame.Add(CByte(b))
						ultimo = Now
						If frame.Count > 3 AndAlso RtuCompleto(frame) Then
							FrameRtu(frame.ToArray)
							frame.Clear()
						End If
					Else
						ComandoModem(CByte(b))
					End If
				Else
					' A silence of 50 ms ends a frame that never became complete.
					If frame.Count > 0 AndAlso (Now - ultimo).TotalMilliseconds > 50 Then
						FrameRtu(frame.ToArray)
						frame.Clear()
					End If
					Thread.Sleep(2)
				End If
			Loop
			Try
				mLinea.Close()
			Catch ex As IOException
			End Try
			If mModem AndAlso mDati Then Stampa("line dropped by the other end: NO CARRIER")
			Stampa("line closed; waiting for " & percorso)
			Thread.Sleep(500)
		Loop
	End Sub

	Private Sub Leggi()
		Dim b(255) As Byte
		Try
			Do
				Dim n As Integer = mLinea.Read(b, 0, b.Length)
				If n <= 0 Then Exit Do
				SyncLock mCoda
					For i As Integer = 0 To n - 1
						mCoda.Enqueue(b(i))
					Next
				End SyncLock
			Loop
		Catch ex As Exception
		End Try
	End Sub

	Private Sub Scrivi(ByVal b() As Byte)
		Try
			mLinea.Write(b, 0, b.Length)
			mLinea.Flush()
		Catch ex As Exception
			Stampa("write failed: " & ex.Message)
		End Try
	End Sub

	''' <summary>
	''' The length of a request follows from its function code; a frame with a bad CRC is
	''' dropped.
	''' </summary>
	Private Function RtuCompleto(ByVal f As List(Of Byte)) As Boolean
		Dim attesa As Integer
		Select Case f(1)
			Case 1 To 6 : attesa = 8
			Case 15, 16 : If f.Count < 7 Then Return False Else attesa = 9 + f(6)
			Case 20 : attesa = 5 + f(2)
			Case Else : Return False
		End Select
		Return f.Count >= attesa
	End Function

	Private Sub FrameRtu(ByVal f() As Byte)
		Stampa("<= " & Esadecimale(f, f.Length))
		If f.Length < 4 Then Return
		Dim crc() As Byte = Crc16(f, f.Length - 2)
		If crc(0) <> f(f.Length - 2) OrElse crc(1) <> f(f.Length - 1) Then
			Stampa("bad CRC: ignored")
			Return
		End If
		If f(0) <> mSlave Then Return
		Dim pdu() As Byte = Rispondi(f.Skip(1).Take(f.Length - 3).ToArray)
		Dim r(pdu.Length + 2) As Byte
		r(0) = mSlave
		pdu.CopyTo(r, 1)
		Crc16(r, r.Length - 2).CopyTo(r, r.Length - 2)
		Stampa("=> " & Esadecimale(r, r.Length))
		Scrivi(r)
	End Sub

	Public Function Crc16(ByVal b() As Byte, ByVal n As Integer) As Byte()
		Dim crc As Integer = &HFFFF
		For i As Integer = 0 To n - 1
			crc = crc Xor b(i)
			For k As Integer = 1 To 8
				If (crc And 1) = 1 Then crc = (crc >> 1) Xor &HA001 Else crc >>= 1
			Next
		Next
		Return New Byte() {CByte(crc And &HFF), CByte(crc >> 8)}
	End Function

	Private mRiga As New StringBuilder

	''' <summary>
	''' Command mode: echo, collect a line up to CR, answer it. As a modem does, the line is taken
	''' from "AT" on (what comes before is ignored); its commands are a letter and digits each,
	''' and D dials the rest of the line.
	''' </summary>
	Private Sub ComandoModem(ByVal b As Byte)
		If mEco Then Scrivi(New Byte() {b})
		If b = 13 Then
			Dim riga As String = mRiga.ToString.ToUpper
			mRiga.Clear()
			Dim inizio As Integer = riga.IndexOf("AT")
			If inizio < 0 Then Return
			riga = riga.Substring(inizio).Trim
			Stampa("modem <= " & riga)
			Dim i As Integer = 2
			While i < riga.Length
				Dim c As Char = riga(i)
				i += 1
				If c = "D"c Then
					Componi()
					Return
				End If
				Dim n As String = String.Empty
				While i < riga.Length AndAlso Char.IsDigit(riga(i))
					n &= riga(i)
					i += 1
				End While
				If c = "E"c Then mEco = (n = "1")
				If c = "Z"c Then mEco = True
			End While
			RispostaModem("OK")
		ElseIf b <> 10 Then
			mRiga.Append(ChrW(b))
		End If
	End Sub

	''' <summary>
	''' The outcome of a dial, after a while; CONNECT puts the line in data mode.
	''' </summary>
	Private Sub Componi()
		Thread.Sleep(300)
		' The line feed that followed the dial's CR belongs to the command, not to the data.
		SyncLock mCoda
			If mCoda.Count > 0 AndAlso mCoda.Peek = 10 Then mCoda.Dequeue()
		End SyncLock
		Select Case mDial
			Case "noanswer" : RispostaModem("NO ANSWER")
			Case "busy" : RispostaModem("BUSY")
			Case "nodialtone" : RispostaModem("NO DIALTONE")
			Case Else
				RispostaModem("CONNECT 9600")
				mDati = True
		End Select
	End Sub

	Private Sub RispostaModem(ByVal testo As String)
		Stampa("modem => " & testo)
		Scrivi(Encoding.ASCII.GetBytes(vbCrLf & testo & vbCrLf))
	End Sub

	''' <summary>
	''' Standard input: "nocarrier" drops a modem line.
	''' </summary>
	Private Sub Comandi()
		Do
			Dim riga As String = Console.ReadLine()
			If riga Is Nothing Then Return
			If riga.Trim.ToLower = "nocarrier" AndAlso mModem AndAlso mDati Then
				mDati = False
				RispostaModem("NO CARRIER")
			End If
		Loop
	End Sub

#End Region

End Module

