Imports System.IO
Imports System.Threading
Imports Landador.Driver
Imports Landador.Finestre

''' <summary>
''' Serial RTU connections and the dial-up modem: the program on one end of a socat pty pair (COMn
''' in the working folder, stubs/serial-pair.sh), the device stand-in or the test itself on the
''' other end.
''' </summary>
<Collection("Programma")>
Public Class SerialeTests
	Private ReadOnly p As Programma

	Public Sub New(ByVal programma As Programma)
		p = programma
	End Sub

#Region " Polling "
	<Fact>
	Public Sub ASerialConnectionPollsTheDeviceInRtu()
		p.Nuovo()
		Using coppia As New CoppiaSeriale(5), dev As New StandIn("--slave 1 --rtu " & coppia.Peer), opc As New ClienteOPC
			Dim log As Long = InizioLog()
			Apri({"[Connessione0]", "Name=S", "ConnType=2", "COMPort=5", "BaudRate=9600", "ReadIntervalTimeout=5", "WatchTime=1", "NumDisp=1",
				"[Dispositivo0-0]", "Name=D", "Address=1", "Retries=1", "Timeout=300", "WatchTime=1", "NumVar=3",
				"[Variabile0-0-0]", "Name=R3", "Type=4", "Address=3", "DataType=1",
				"[Variabile0-0-1]", "Name=C2", "Type=0", "Address=2", "DataType=0",
				"[Variabile0-0-2]", "Name=X", "Type=4", "Address=20000", "DataType=1"})
			p.Esegui(Sub() p.Form.msStart.PerformClick())
			AttendiTag(opc, "S.D.R3", "2")
			AttendiTag(opc, "S.D.C2", "True")
			' Register 20000 is outside the device's tables: exception 2, logged.
			AttendiLog(log, "Modbus Error: ""Illegal Data Address""")
			Assert.Equal("ok", opc.Comando("write S.D.R3 77"))
			dev.Attendi(Function(r) r.Contains("write holding register 2 = 77"))
			AttendiTag(opc, "S.D.R3", "77")
			' No reply: retried, then the device is offline; once it answers again it is read again.
			dev.Dispose()
			AttendiLog(log, "Retry N. 1")
			AttendiLog(log, """D"": offline")
			Using dev2 As New StandIn("--slave 1 --rtu " & coppia.Peer)
				AttendiTag(opc, "S.D.R3", "2")
			End Using
		End Using
	End Sub

	<Fact>
	Public Sub AModemConnectionDialsWhenAskedAndPollsUntilHungUp()
		p.Nuovo()
		' A new serial connection from the dialog keeps its modem.
		p.Dialogo(Of frmConnessioni)(Sub() p.Form.msAddConnessione.PerformClick(),
			Sub(f)
				f.txtNome.Text = "N"
				f.cmbTipoConnessione.SelectedIndex = 2
				f.txtModemTelephon.Text = "0123456"
				f.chkModemEnabled.Checked = True
				f.btnOK.PerformClick()
			End Sub)
		Assert.True(p.Esegui(Function() modConnessioni.ConnessioneDalNome("N").IsModem))
		p.Nuovo()
		Using coppia As New CoppiaSeriale(6), dev As New StandIn("--slave 1 --rtu " & coppia.Peer & " --modem"), opc As New ClienteOPC
			Apri(ConnessioneModem(0, "M", 1, 0).Where(Function(r) Not r.StartsWith("Modem")).ToArray)
			' The connection's port, from the dialog's list of the ports that open, and a modem number.
			Dim porte As New List(Of Integer)
			p.Dialogo(Of frmConnessioni)(Sub()
											 p.Form.TV.SelectedNode = modConnessioni.ConnessioneDalNome("M")
											 p.Form.ActiveControl = p.Form.TV
											 p.Form.msEditProprietà.PerformClick()
										 End Sub,
				Sub(f)
					porte.AddRange(f.cmbPortaCOM.Items.Cast(Of Integer))
					f.cmbPortaCOM.Text = "6"
					f.txtModemTelephon.Text = "0123456"
					f.chkModemEnabled.Checked = True
					f.btnOK.PerformClick()
				End Sub)
			Assert.Contains(6, porte)
			p.Esegui(Sub() p.Form.msStart.PerformClick())
			Thread.Sleep(1500)
			Assert.DoesNotContain(dev.Righe, Function(r) r.Contains("modem <="))
			Assert.Equal("False", opc.Tag("M.Connected")(0))

			Assert.Equal("ok", opc.Comando("write M.Connect 1"))
			AttendiTag(opc, "M.Connected", "True")
			AttendiTag(opc, "M.D.R3", "2")
			Assert.Contains(dev.Righe, Function(r) r.EndsWith("modem <= ATZ"))
			Assert.Contains(dev.Righe, Function(r) r.EndsWith("modem <= ATE0DP0123456"))

			Assert.Equal("ok", opc.Comando("write M.Connect 0"))
			AttendiTag(opc, "M.Connected", "False")
			dev.Attendi(Function(r) r.Contains("NO CARRIER"))
		End Using
	End Sub
#End Region

#Region " Modem "
	<Fact>
	Public Sub ModemLineFailuresAreLoggedAndRetriedAfterTheWatchTime()
		p.Nuovo()
		Using coppia As New CoppiaSeriale(7), opc As New ClienteOPC
			Apri(ConnessioneModem(0, "M", 7, 0))
			p.Esegui(Sub() p.Form.msStart.PerformClick())
			Dim log As Long
			Using dev As New StandIn("--slave 1 --rtu " & coppia.Peer & " --modem")
				Assert.Equal("ok", opc.Comando("write M.Connect 1"))
				AttendiTag(opc, "M.Connected", "True")
				' Read once, the variable is not due again for a minute: the line is idle.
				AttendiTag(opc, "M.D.R3", "2")
				log = InizioLog()
				dev.Scrivi("nocarrier")
				AttendiLog(log, "Modem status: NoCarrier")
				AttendiTag(opc, "M.Connected", "False")
				log = InizioLog()
				AttendiLog(log, """M"" - Connecting.")
			End Using
			For Each esito As String() In {New String() {"busy", "Busy"}, New String() {"noanswer", "NoAnswer"}}
				Using dev As New StandIn("--slave 1 --rtu " & coppia.Peer & " --modem --dial " & esito(0))
					Assert.Equal("ok", opc.Comando("write M.Connect 1"))
					AttendiLog(log, "Modem status: " & esito(1))
					log = InizioLog()
					AttendiLog(log, """M"" - Connecting.")
					Assert.Equal("False", opc.Tag("M.Connected")(0))
				End Using
			Next
		End Using
	End Sub

	''' <summary>
	''' The test is the modem: a slow echo is waited past, ERROR and NO DIALTONE end the call, and so
	''' does an init with no reply; each time the connection is ready again after the watch time.
	''' </summary>
	<Fact>
	Public Sub ModemRepliesAreReadAsAModemGivesThem()
		p.Nuovo()
		Using coppia As New CoppiaSeriale(8), modem As New ModemDiProva(coppia.Peer), opc As New ClienteOPC
			Apri(ConnessioneModem(0, "M", 8, 0))
			p.Esegui(Sub() p.Form.msStart.PerformClick())

			Assert.Equal("ok", opc.Comando("write M.Connect 1"))
			Assert.Equal("ATZ", modem.Comando())
			modem.Invia("ATZ" & vbCr)
			Thread.Sleep(300)
			modem.Invia(vbCrLf & "OK" & vbCrLf)
			Assert.Equal("ATE0DP0123456", modem.Comando())
			modem.Invia("ATE0DP0123456" & vbCr)
			Thread.Sleep(300)
			modem.Invia(vbCrLf & "CONNECT 9600" & vbCrLf)
			AttendiTag(opc, "M.Connected", "True")
			Assert.Equal("ok", opc.Comando("write M.Connect 0"))
			AttendiTag(opc, "M.Connected", "False")
			' The hang-up ends the pty pair; serial-pair.sh makes it anew.
			Thread.Sleep(500)

			Dim log As Long = InizioLog()
			Assert.Equal("ok", opc.Comando("write M.Connect 1"))
			Assert.Equal("ATZ", modem.Comando())
			modem.Invia(vbCrLf & "ERROR" & vbCrLf)
			AttendiLog(log, "Modem status: InitError")
			log = InizioLog()
			AttendiLog(log, """M"" - Connecting.")

			Assert.Equal("ok", opc.Comando("write M.Connect 1"))
			Assert.Equal("ATZ", modem.Comando())
			modem.Invia(vbCrLf & "OK" & vbCrLf)
			Assert.StartsWith("ATE0D", modem.Comando())
			modem.Invia(vbCrLf & "NO DIALTONE" & vbCrLf)
			AttendiLog(log, "Modem status: NoDialTone")
			log = InizioLog()
			AttendiLog(log, """M"" - Connecting.")

			Assert.Equal("ok", opc.Comando("write M.Connect 1"))
			Dim inviato As DateTime = Now
			Assert.Equal("ATZ", modem.Comando())
			AttendiLog(log, "Modem status: TimeOut")
			Assert.InRange((Now - inviato).TotalSeconds, 4.5, 9)
		End Using
	End Sub

	''' <summary>
	''' A session with a time limit (1 minute) is hung up when it runs out; a dial that gets no
	''' outcome ends with a timeout after a minute. Both run side by side, on two connections.
	''' </summary>
	<Fact>
	Public Sub ModemSessionTimeAndDialTimeoutEndTheCall()
		p.Nuovo()
		Using coppiaA As New CoppiaSeriale(9), dev As New StandIn("--slave 1 --rtu " & coppiaA.Peer & " --modem"),
			  coppiaB As New CoppiaSeriale(8), modem As New ModemDiProva(coppiaB.Peer), opc As New ClienteOPC
			Dim log As Long = InizioLog()
			Apri(ConnessioneModem(0, "A", 9, 1).Concat(ConnessioneModem(1, "B", 8, 0)).ToArray)
			p.Esegui(Sub() p.Form.msStart.PerformClick())
			Assert.Equal("ok", opc.Comando("write A.Connect 1"))
			Assert.Equal("ok", opc.Comando("write B.Connect 1"))
			Assert.Equal("ATZ", modem.Comando())
			modem.Invia(vbCrLf & "OK" & vbCrLf)
			Assert.StartsWith("ATE0D", modem.Comando())
			Dim composto As DateTime = Now
			AttendiTag(opc, "A.Connected", "True")
			Dim connesso As DateTime = Now

			AttendiLog(log, "Modem disconnected due timeout modem connection.", 75000)
			Assert.InRange((Now - connesso).TotalSeconds, 58, 70)
			Assert.Equal("False", opc.Tag("A.Connected")(0))
			AttendiLog(log, "Modem status: TimeOut", 75000)
			Assert.InRange((Now - composto).TotalSeconds, 58, 75)
		End Using
	End Sub
#End Region

#Region " RTU frames "
	<Fact>
	Public Sub RtuRequestsCarryTheCrcAndSetTheReplyLength()
		p.Esegui(Sub()
					 Dim f As Byte() = DriverProtocollo.GetReadCommand(TipiConnessione.ConnCOM, 1, DriverProtocollo.ProtocolArea.OutputRegister, DriverProtocollo.ProtocolDataType.TYPE_INT, 1, 3, 0)
					 Assert.Equal("01-03-00-00-00-03-05-CB", BitConverter.ToString(f))
					 ' Slave, function, byte count, 2 per register, CRC.
					 Assert.Equal(11, DriverProtocollo.LunghezzaRisposta)
					 f = DriverProtocollo.GetReadCommand(TipiConnessione.ConnCOM, 1, DriverProtocollo.ProtocolArea.OutputCoil, DriverProtocollo.ProtocolDataType.TYPE_BOOLEAN, 2, 1, 0)
					 Assert.Equal("01-01-00-01-00-01-AC-0A", BitConverter.ToString(f))
					 Assert.Equal(-1, DriverProtocollo.LunghezzaRisposta)
					 f = DriverProtocollo.GetWriteCommand(TipiConnessione.ConnCOM, 1, DriverProtocollo.ProtocolArea.OutputRegister, DriverProtocollo.ProtocolDataType.TYPE_INT, 3, 0, 1234S, False, False, False)
					 Assert.Equal("01-06-00-02-04-D2-AA-97", BitConverter.ToString(f))
					 Assert.Equal(8, DriverProtocollo.LunghezzaRisposta)
				 End Sub)
	End Sub

	<Fact>
	Public Sub RtuRepliesAreCheckedAndRead()
		p.Esegui(Sub()
					 Dim errore As String = Nothing
					 Assert.True(DriverProtocollo.CodiceDiErrore(TipiConnessione.ConnCOM, Bytes("01-03-00-00"), 0, errore))
					 Assert.NotEmpty(errore)
					 Assert.True(DriverProtocollo.CodiceDiErrore(TipiConnessione.ConnCOM, Bytes("01-03-06-00-07-00-08-00-09-D5-72"), 0, errore))
					 Assert.NotEmpty(errore)
					 Assert.True(DriverProtocollo.CodiceDiErrore(TipiConnessione.ConnCOM, Bytes("01-83-02-C0-F1"), 0, errore))
					 Assert.Equal("Modbus Error: ""Illegal Data Address""", errore)
					 Assert.False(DriverProtocollo.CodiceDiErrore(TipiConnessione.ConnCOM, Bytes("01-03-06-00-07-00-08-00-09-D5-71"), 0, errore))

					 ' Registers 1 and 3 from one reply of three; a reply of another length is not read.
					 Dim d As New Dispositivo
					 Dim r1 As Variabile = Nuova(d, "R1", DriverProtocollo.ProtocolArea.OutputRegister, 1, DriverProtocollo.ProtocolDataType.TYPE_INT)
					 Dim r3 As Variabile = Nuova(d, "R3", DriverProtocollo.ProtocolArea.OutputRegister, 3, DriverProtocollo.ProtocolDataType.TYPE_INT)
					 DriverProtocollo.ValoreVariabile(TipiConnessione.ConnCOM, Bytes("01-03-04-00-07-00-09-8B-F4"), {r1, r3}, 3)
					 Assert.NotEqual(StatoEnum.Connesso, r3.Stato)
					 DriverProtocollo.ValoreVariabile(TipiConnessione.ConnCOM, Bytes("01-03-06-00-07-00-08-00-09-D5-71"), {r1, r3}, 3)
					 Assert.Equal(7S, r1.Valore)
					 Assert.Equal(9S, r3.Valore)
					 Assert.Equal(StatoEnum.Connesso, r3.Stato)

					 ' Coils 1, 3 and 10 from two bytes of bits, low bit first.
					 Dim c1 As Variabile = Nuova(d, "C1", DriverProtocollo.ProtocolArea.OutputCoil, 1, DriverProtocollo.ProtocolDataType.TYPE_BOOLEAN)
					 Dim c2 As Variabile = Nuova(d, "C2", DriverProtocollo.ProtocolArea.OutputCoil, 2, DriverProtocollo.ProtocolDataType.TYPE_BOOLEAN)
					 Dim c10 As Variabile = Nuova(d, "C10", DriverProtocollo.ProtocolArea.OutputCoil, 10, DriverProtocollo.ProtocolDataType.TYPE_BOOLEAN)
					 DriverProtocollo.ValoreVariabile(TipiConnessione.ConnCOM, Bytes("01-01-02-05-02-3B-6D"), {c1, c2, c10}, 10)
					 Assert.Equal(True, c1.Valore)
					 Assert.Equal(False, c2.Valore)
					 Assert.Equal(True, c10.Valore)
				 End Sub)
	End Sub
#End Region

#Region " Aiuti "
	Private Shared Function Bytes(ByVal esadecimale As String) As Byte()
		Return esadecimale.Split("-"c).Select(Function(x) Convert.ToByte(x, 16)).ToArray
	End Function

	Private Shared Function Nuova(ByVal d As Dispositivo, ByVal nome As String, ByVal area As Integer, ByVal indirizzo As Integer, ByVal tipo As Integer) As Variabile
		Dim v As New Variabile(nome, area, indirizzo, tipo, 1000, True, String.Empty, String.Empty)
		v.Dispositivo = d
		Return v
	End Function

	''' <summary>A serial connection with a modem (number 0123456, watch time 1 s) and device D with R3 (read each minute).</summary>
	Private Shared Function ConnessioneModem(ByVal i As Integer, ByVal nome As String, ByVal com As Integer, ByVal minuti As Integer) As String()
		Return {"[Connessione" & i & "]", "Name=" & nome, "ConnType=2", "COMPort=" & com, "BaudRate=9600", "WatchTime=1", "ModemEnabled=True",
			"ModemTelephon=0123456", "ModemTimeout=" & minuti, "NumDisp=1",
			"[Dispositivo" & i & "-0]", "Name=D", "Address=1", "Timeout=500", "NumVar=1",
			"[Variabile" & i & "-0-0]", "Name=R3", "Type=4", "Address=3", "DataType=1", "RefreshTime=60000"}
	End Function

	''' <summary>Opens a project of these sections from the recent projects menu.</summary>
	Private Sub Apri(ByVal sezioni As String())
		Dim file As String = Path.Combine(Path.GetTempPath(), "seriale" & System.Guid.NewGuid.ToString("N") & AssemblyVersion.ProjectExtension)
		Dim n As Integer = sezioni.Count(Function(r) r.StartsWith("[Connessione"))
		IO.File.WriteAllText(file, String.Join(vbLf, {"[General]", "Version=2.8.0.0", "AppName=OPC Server IO", "NumConn=" & n}.Concat(sezioni)))
		p.Esegui(Sub()
					 p.Form.FileRecenti = New ArrayList From {file}
					 p.Form.msFileProgettiRecenti.DropDownItems(0).PerformClick()
				 End Sub)
		IO.File.Delete(file)
	End Sub

	Private Shared Function InizioLog() As Long
		Return New FileInfo(modMain.FileLog).Length
	End Function

	''' <summary>Waits until the log written since da holds the text.</summary>
	Private Sub AttendiLog(ByVal da As Long, ByVal testo As String, Optional ByVal ms As Integer = 10000)
		p.Attendi(Function()
					  Using s As New FileStream(modMain.FileLog, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
						  s.Position = da
						  Return New StreamReader(s).ReadToEnd.Contains(testo)
					  End Using
				  End Function, ms)
	End Sub

	Private Shared Sub AttendiTag(ByVal opc As ClienteOPC, ByVal nome As String, ByVal valore As String)
		Dim fine As DateTime = Now.AddSeconds(10)
		Do Until opc.Tag(nome)(0) = valore
			If Now > fine Then Throw New TimeoutException(nome & " is " & opc.Tag(nome)(0) & ", not " & valore)
			Thread.Sleep(100)
		Loop
	End Sub
#End Region

End Class

''' <summary>
''' stubs/serial-pair.sh keeping COMn (the program's end, in the working folder, where the program
''' opens "COM" &amp; n) and COMn.peer up.
''' </summary>
Public Class CoppiaSeriale
	Implements IDisposable

	Private ReadOnly mProcesso As Process
	Public ReadOnly Peer As String

	Public Sub New(ByVal n As Integer)
		Dim cartella As String = Environment.CurrentDirectory
		Dim script As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(CoppiaSeriale).Assembly.Location), "..", "..", "..", "..", "stubs", "serial-pair.sh"))
		Peer = Path.Combine(cartella, "COM" & n & ".peer")
		mProcesso = Process.Start(New ProcessStartInfo("sh", """" & script & """ """ & cartella & """ " & n) With {.UseShellExecute = False})
		Dim fine As DateTime = Now.AddSeconds(10)
		Do Until File.Exists(Peer) AndAlso File.Exists(Path.Combine(cartella, "COM" & n))
			If Now > fine Then Throw New TimeoutException("no pty pair for COM" & n)
			Thread.Sleep(50)
		Loop
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		' TERM lets the script end its socat too.
		Process.Start("kill", "-TERM " & mProcesso.Id).WaitForExit()
		mProcesso.WaitForExit(5000)
	End Sub
End Class

''' <summary>
''' The test as the modem on the peer end of a pair: takes the program's command lines and sends
''' what the test says; after each hang-up it takes the new pair's end.
''' </summary>
Public Class ModemDiProva
	Implements IDisposable

	Private ReadOnly mPercorso As String
	Private mLinea As FileStream
	Private ReadOnly mRicevuto As New Text.StringBuilder
	Private mFine As Boolean

	Public Sub New(ByVal percorso As String)
		mPercorso = percorso
		Dim t As New Thread(AddressOf leggi)
		t.IsBackground = True
		t.Start()
	End Sub

	Private Sub leggi()
		Dim b(255) As Byte
		Do Until mFine
			Try
				mLinea = New FileStream(mPercorso, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
				Do
					Dim n As Integer = mLinea.Read(b, 0, b.Length)
					If n <= 0 Then Exit Do
					SyncLock mRicevuto
						mRicevuto.Append(Text.Encoding.ASCII.GetString(b, 0, n))
					End SyncLock
				Loop
			Catch ex As Exception
			End Try
			Try
				mLinea.Close()
			Catch ex As Exception
			End Try
			Thread.Sleep(100)
		Loop
	End Sub

	''' <summary>The next command line the program sends (from "AT" to CR).</summary>
	Public Function Comando() As String
		Dim fine As DateTime = Now.AddSeconds(10)
		Do
			SyncLock mRicevuto
				Dim s As String = mRicevuto.ToString
				Dim cr As Integer = s.IndexOf(vbCr)
				If cr >= 0 Then
					mRicevuto.Remove(0, cr + 1)
					Dim at As Integer = s.IndexOf("AT")
					If at >= 0 AndAlso at < cr Then Return s.Substring(at, cr - at)
					Continue Do
				End If
			End SyncLock
			If Now > fine Then Throw New TimeoutException("no command from the program")
			Thread.Sleep(20)
		Loop
	End Function

	Public Sub Invia(ByVal testo As String)
		Dim b As Byte() = Text.Encoding.ASCII.GetBytes(testo)
		mLinea.Write(b, 0, b.Length)
		mLinea.Flush()
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		mFine = True
	End Sub
End Class
