Imports Landador.Driver
Imports Landador.Finestre

''' <summary>
''' The driver over Modbus TCP and UDP against the device stand-in, from the menus and the OPC
''' client port, as the program joins Connessione, the devices and the OPC module.
''' </summary>
<Collection("Programma")>
Public Class DriverTests
	''' <summary>
	''' The program under test, handed to the constructor; every touch of its forms, connections and
	''' variables below goes through p.Esegui, and waits on them go through p.Attendi.
	''' </summary>
	Private ReadOnly p As Programma

	Public Sub New(ByVal programma As Programma)
		p = programma
	End Sub

#Region " Aiuti "

	''' <summary>A connection to the stand-in on the loopback, added as the program adds one.</summary>
	Private Function Conn(ByVal nome As String, ByVal tipo As TipiConnessione, ByVal porta As Integer) As Connessione
		' WatchTime 1 is short enough for the reconnect and retry waits below to finish within
		' their 10 second limits.
		Return p.Esegui(Function() modConnessioni.AggiungiConnessione(New Connessione With {
			.Nome = nome, .TipoConnessione = tipo, .HostRemoto = "127.0.0.1", .PortaRemota = porta, .WatchTime = 1}))
	End Function

	''' <summary>
	''' Retries 1 and Timeout 300 keep a silent slave to two requests and about 600 ms before it is
	''' marked offline. MaxByteData bounds how many registers one request may carry, so a value of 2
	''' forces one register per request.
	''' </summary>
	Private Function Disp(ByVal c As Connessione, ByVal nome As String, ByVal indirizzo As Integer, Optional ByVal maxByteData As Integer = 100) As Dispositivo
		Return p.Esegui(Function() c.AggiungiDispositivo(New Dispositivo With {.Nome = nome, .Indirizzo = indirizzo,
			.Retries = 1, .Timeout = 300, .WatchTime = 1, .MaxByteData = maxByteData, .Attivo = True}))
	End Function

	''' <summary>A variable (area, program address, data type) polled every 200 ms.</summary>
	Private Function Var(ByVal d As Dispositivo, ByVal nome As String, ByVal area As Integer, ByVal indirizzo As Integer, ByVal tipo As DriverProtocollo.ProtocolDataType, Optional ByVal attivo As Boolean = True, Optional ByVal refresh As Integer = 200) As Variabile
		' The variable is built here and only added through Esegui, so the caller gets the very
		' instance the device holds and can read its state later.
		Dim v As New Variabile(nome, area, indirizzo, tipo, refresh, attivo, String.Empty, String.Empty)
		p.Esegui(Sub() d.AggiungiVariabile(v))
		Return v
	End Function

	Private Function Log() As String
		' Joins the third column of each log row with LF, so Contains and Matches can test the log
		' as one text.
		Return p.Esegui(Function() String.Join(vbLf, p.Form.LogOutput.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text)))
	End Function

	''' <summary>The requests the stand-in printed that contain the hex text.</summary>
	Private Shared Function Richieste(ByVal s As StandIn, ByVal hex As String) As Integer
		' The StandIn prints the frames it receives after "<= ". Counting only those lines keeps
		' its replies out of the count, so the hex must be a fragment of a request frame.
		Return s.Righe.Count(Function(r) r.Contains("<= ") AndAlso r.Contains(hex))
	End Function

	Private Shared Sub AttendiRichieste(ByVal s As StandIn, ByVal hex As String, ByVal n As Integer)
		' Polls every 50 ms for up to 10 seconds. On timeout, Assert.Equal fails and reports the
		' count actually reached.
		Dim fine As DateTime = Now.AddSeconds(10)
		Do Until Richieste(s, hex) >= n
			If Now > fine Then Assert.Equal(n, Richieste(s, hex))
			Threading.Thread.Sleep(50)
		Loop
	End Sub

	Private Shared Function Tag(ByVal opc As ClienteOPC, ByVal nome As String) As String
		' The client returns the tag's fields; the first two are the value and the OPC quality,
		' joined here as "value quality", for example "7 192".
		Dim t() As String = opc.Tag(nome)
		Return t(0) & " " & t(1)
	End Function

	Private Sub AttendiTag(ByVal opc As ClienteOPC, ByVal nome As String, ByVal atteso As String)
		' Polls like AttendiRichieste, comparing the whole "value quality" text.
		Dim fine As DateTime = Now.AddSeconds(10)
		Do Until Tag(opc, nome) = atteso
			If Now > fine Then Assert.Equal(atteso, Tag(opc, nome))
			Threading.Thread.Sleep(50)
		Loop
	End Sub

#End Region

	<Fact>
	Public Sub StartPollsTcpAndUdpDevicesInBatchesAndStopDisconnects()
		p.Nuovo()
		Dim pt As Integer = PortaLibera(), pu As Integer = PortaLibera()
		Using tcp As New StandIn("--slave 1 --tcp " & pt), udp As New StandIn("--slave 1 --udp " & pu)
			Dim t As Connessione = Conn("T", TipiConnessione.ConnTCP, pt)
			Dim dt As Dispositivo = Disp(t, "D", 1)
			Dim v() As Variabile = {Var(dt, "I", 4, 1, DriverProtocollo.ProtocolDataType.TYPE_INT),
				Var(dt, "U", 4, 2, DriverProtocollo.ProtocolDataType.TYPE_UINT),
				Var(dt, "L", 4, 3, DriverProtocollo.ProtocolDataType.TYPE_LONG),
				Var(dt, "UL", 4, 5, DriverProtocollo.ProtocolDataType.TYPE_ULONG),
				Var(dt, "R", 4, 7, DriverProtocollo.ProtocolDataType.TYPE_REAL),
				Var(dt, "DB", 4, 9, DriverProtocollo.ProtocolDataType.TYPE_DOUBLE),
				Var(dt, "C", 0, 2, DriverProtocollo.ProtocolDataType.TYPE_BOOLEAN)}
			' MaxByteData 2 holds one register: two neighbours go out in two requests.
			Dim u As Connessione = Conn("U", TipiConnessione.ConnUDP, pu)
			' MaxByteData 2 on the UDP device, against the default 100 on the TCP one.
			Dim du As Dispositivo = Disp(u, "D", 1, 2)
			Dim w() As Variabile = {Var(du, "I", 3, 101, DriverProtocollo.ProtocolDataType.TYPE_INT),
				Var(du, "I2", 3, 102, DriverProtocollo.ProtocolDataType.TYPE_INT),
				Var(du, "DI", 1, 4, DriverProtocollo.ProtocolDataType.TYPE_BOOLEAN)}
			' ScriviDati puts the raw frames in the log, which the asserts on "=> 00-" rely on.
			' The monitor item is clicked only when unchecked because a click toggles it.
			' Selecting dt fills lvVariabili with its variables.
			p.Esegui(Sub()
						 modMain.Logger.Impostazioni.ScriviDati = True
						 If Not p.Form.msStrumentiMonitor.Checked Then p.Form.msStrumentiMonitor.PerformClick()
						 p.Form.TV.SelectedNode = dt
						 p.Form.msStart.PerformClick()
					 End Sub)
			Try
				' Every variable must have been read once before any value is checked.
				p.Attendi(Function() v.Concat(w).All(Function(x) x.Stato = StatoEnum.Connesso))
				p.Esegui(Sub()
							 ' Holding and input register n hold n, coil n is on when n is odd (protocol addresses).
							 Assert.Equal(New Object() {0S, 1US, &H20003, &H40005UI, BitConverter.ToSingle(BitConverter.GetBytes(&H60007), 0),
								 BitConverter.Int64BitsToDouble(&H80009000A000BL), True}, v.Select(Function(x) x.Valore).ToArray)
							 ' Input registers 101 and 102 are protocol 100 and 101. Discrete
							 ' input 4 is protocol 3, which is odd, so True.
							 Assert.Equal(New Object() {100S, 101S, True}, w.Select(Function(x) x.Valore).ToArray)
							 Assert.Equal("Connesso", v(0).ImageKey)
							 Assert.Equal("Connesso", t.ImageKey)
							 Assert.Contains(v(4), p.Form.lvVariabili.Items.Cast(Of ListViewItem))
							 ' The last read column holds a time of the form hh:mm:ss.fff.
							 Assert.Matches("^\d\d:\d\d:\d\d\.\d{3}$", v(4).SubItems(Variabile.SubItemsName.UltimaLettura.ToString).Text)
						 End Sub)
				' The six registers variables, 1 to 12, in one request; the two input registers in two.
				Assert.Contains("=> 00-", Log())
				' The frame is MBAP length 6, unit 1, function 3, start 0, quantity 12 (0C). The
				' DOUBLE at 9 reaches register 12, so one read covers addresses 1 to 12.
				Assert.Matches("Connessione ""T"" - => 00-..-00-00-00-06-01-03-00-00-00-0C", Log())
				' A read starting at protocol address 2 would mean the holding registers were
				' split into more than one request.
				Assert.DoesNotContain("-01-03-00-02-00-", Log())
				' Function 4 reads input registers 100 (0x64) and 101 (0x65) one at a time,
				' because MaxByteData 2 lets only one register into each request.
				Assert.True(Richieste(udp, "-01-04-00-64-00-01") > 0 AndAlso Richieste(udp, "-01-04-00-65-00-01") > 0)
			Finally
				' In Finally, so frame logging goes off and the driver stops even when an assert
				' above fails; the other tests share this program.
				p.Esegui(Sub()
							 modMain.Logger.Impostazioni.ScriviDati = False
							 p.Form.msStop.PerformClick()
						 End Sub)
			End Try
			p.Esegui(Sub()
						 Assert.False(modMain.DriverAvviato)
						 Assert.True(v.Concat(w).All(Function(x) x.Stato = StatoEnum.Disconnesso AndAlso x.ImageKey = "Disconnesso"))
						 Assert.Equal("Disconnesso", t.ImageKey)
					 End Sub)
			' After the stop, the OPC tags keep their last values (U read 1, DI read True), but
			' with quality 8 instead of the 192 they have while running.
			Using opc As New ClienteOPC
				Assert.Equal("1 8", Tag(opc, "T.D.U"))
				Assert.Equal("True 8", Tag(opc, "U.D.DI"))
			End Using
			' The StandIn reports the disconnect, which shows that stopping closed the TCP socket.
			tcp.Attendi(Function(r) r.Contains("client disconnected"))
		End Using
	End Sub

	<Fact>
	Public Sub TimeoutsRetriesExceptionsAndReconnectsAreHandled()
		p.Nuovo()
		Dim pt As Integer = PortaLibera(), pu As Integer = PortaLibera()
		' Not in a Using block, because the test replaces this StandIn partway through; the
		' Finally disposes whichever instance is current.
		Dim tcp As New StandIn("--slave 1 --tcp " & pt)
		Using udp As New StandIn("--slave 1 --udp " & pu)
			Dim u As Connessione = Conn("U", TipiConnessione.ConnUDP, pu)
			' Protocol address 19999 is outside the StandIn's tables, so slave 1 answers with a
			' Modbus exception.
			Dim fuori As Variabile = Var(Disp(u, "D", 1), "F", 4, 20000, DriverProtocollo.ProtocolDataType.TYPE_INT)
			' No StandIn answers as slave 9, so every request to this device goes unanswered on
			' the shared UDP connection.
			Dim x As Dispositivo = Disp(u, "X", 9)
			Dim vx As Variabile = Var(x, "V", 4, 1, DriverProtocollo.ProtocolDataType.TYPE_INT)
			Dim t As Connessione = Conn("T", TipiConnessione.ConnTCP, pt)
			Dim vt As Variabile = Var(Disp(t, "D", 1), "V", 4, 1, DriverProtocollo.ProtocolDataType.TYPE_INT)
			p.Esegui(Sub() p.Form.msStart.PerformClick())
			Try
				' Slave 9 gets no reply: asked once and retried once (Retries 1), then offline in Errore.
				p.Attendi(Function() Not x.Online AndAlso x.ImageKey = "Errore")
				' The frame is length 6, unit 9, function 3, address 0, quantity 1. Two of them
				' means the first try plus the one retry from Retries 1.
				Assert.Equal(2, Richieste(udp, "-00-06-09-03-00-00-00-01"))
				' A device that has never answered leaves its variable in Indefinito, not Errore.
				Assert.Equal(StatoEnum.Indefinito, p.Esegui(Function() vx.Stato))
				Assert.Contains("Connessione ""U"" - Dispositivo ""X"": nessuna risposta, dispositivo offline", Log())
				' After its WatchTime (1 s) it is asked again.
				AttendiRichieste(udp, "-00-06-09-03-00-00-00-01", 3)

				' Address 20000 lies outside the stand-in's tables: exception 2, logged with its text.
				p.Attendi(Function() fuori.Stato = StatoEnum.Errore)
				' The exception's text and the variable's name are both written to the log.
				Assert.Contains("Modbus Error: ""Illegal Data Address"" Var: F", Log())

				' The TCP stand-in stopped and started again: the connection comes back.
				p.Attendi(Function() vt.Stato = StatoEnum.Connesso)
				' Disposing the StandIn closes its listening port, so the driver's TCP connection
				' fails.
				tcp.Dispose()
				p.Attendi(Function() t.ImageKey = "Errore" AndAlso vt.Stato <> StatoEnum.Connesso)
				' The same port is reused, so the connection comes back without any change to the
				' project.
				tcp = New StandIn("--slave 1 --tcp " & pt)
				p.Attendi(Function() vt.Stato = StatoEnum.Connesso AndAlso t.ImageKey = "Connesso")
				' The new StandIn has received at least one request.
				tcp.Attendi(Function(r) r.Contains("<= "))
			Finally
				p.Esegui(Sub() p.Form.msStop.PerformClick())
				tcp.Dispose()
			End Try
		End Using
	End Sub

	<Fact>
	Public Sub OpcWritesGoToTheDeviceWithTheirFunctionAndSwaps()
		p.Nuovo()
		Dim pt As Integer = PortaLibera()
		Using tcp As New StandIn("--slave 1 --tcp " & pt), opc As New ClienteOPC
			Dim t As Connessione = Conn("T", TipiConnessione.ConnTCP, pt)
			Dim d As Dispositivo = Disp(t, "D", 1)
			Var(d, "I", 4, 1, DriverProtocollo.ProtocolDataType.TYPE_INT)
			Var(d, "L", 4, 3, DriverProtocollo.ProtocolDataType.TYPE_LONG)
			Var(d, "R", 4, 7, DriverProtocollo.ProtocolDataType.TYPE_REAL)
			Var(d, "C", 0, 1, DriverProtocollo.ProtocolDataType.TYPE_BOOLEAN)
			Dim s As Dispositivo = Disp(t, "S", 1)
			p.Esegui(Sub()
						 s.SwapByte = True
						 s.SwapWord = True
					 End Sub)
			' Protocol registers 102 and 103 hold 0x0066 and 0x0067, received as bytes 00 66 00
			' 67. Swapping the words gives 00 67 00 66, then swapping the bytes gives 67 00 66 00,
			' which is &H67006600, as awaited next.
			Var(s, "L", 4, 103, DriverProtocollo.ProtocolDataType.TYPE_LONG)
			p.Esegui(Sub() p.Form.msStart.PerformClick())
			Try
				' Waiting for the first good read of the swapped device ensures the driver is
				' polling before any write is sent.
				AttendiTag(opc, "T.S.L", (&H67006600).ToString & " 192")
				Assert.Equal("ok", opc.Comando("write T.D.I -2"))
				Assert.Equal("ok", opc.Comando("write T.D.L 70000"))
				Assert.Equal("ok", opc.Comando("write T.D.R 3.5"))
				Assert.Equal("ok", opc.Comando("write T.D.C 1"))
				Assert.Equal("ok", opc.Comando("write T.S.L 305419896"))
				AttendiTag(opc, "T.D.I", "-2 192")
				AttendiTag(opc, "T.D.L", "70000 192")
				AttendiTag(opc, "T.D.R", "3.5 192")
				AttendiTag(opc, "T.D.C", "True 192")
				AttendiTag(opc, "T.S.L", "305419896 192")
				Assert.Equal(1, Richieste(tcp, "-00-06-01-06-00-00-FF-FE"))
				' 70000 is &H00011170, so function 16 at address 2 writes 2 registers, 4 bytes: 00
				' 01 11 70.
				Assert.Equal(1, Richieste(tcp, "-00-0B-01-10-00-02-00-02-04-00-01-11-70"))
				' 3.5 as an IEEE 754 single is &H40600000, written to registers 6 and 7 with
				' function 16.
				Assert.Equal(1, Richieste(tcp, "-00-0B-01-10-00-06-00-02-04-40-60-00-00"))
				' Without the coil option, coil 0 is written with function 15, quantity 1, one
				' byte, value 01.
				Assert.Equal(1, Richieste(tcp, "-00-08-01-0F-00-00-00-01-01-01"))
				' Byte and word swaps: 12345678 goes out as 78563412.
				Assert.Equal(1, Richieste(tcp, "-00-0B-01-10-00-66-00-02-04-78-56-34-12"))
				Assert.Contains(tcp.Righe, Function(r) r.EndsWith("write holding register 0 = 65534"))

				' With the coil option set, a coil goes out with function 5.
				p.Esegui(Sub() modMain.Setting.OutputCoilWrite05 = True)
				Assert.Equal("ok", opc.Comando("write T.D.C 0"))
				AttendiTag(opc, "T.D.C", "False 192")
				' Function 5 turns the coil off with value 0000.
				Assert.Equal(1, Richieste(tcp, "-00-06-01-05-00-00-00-00"))
			Finally
				p.Esegui(Sub()
							 ' The setting is global, so it is reset before other tests run.
							 modMain.Setting.OutputCoilWrite05 = False
							 p.Form.msStop.PerformClick()
						 End Sub)
			End Try
		End Using
	End Sub

	<Fact>
	Public Sub OpcTagsShowQualitiesSubscribeRefreshAndStartTheDriver()
		p.Nuovo()
		Dim pu As Integer = PortaLibera()
		Using udp As New StandIn("--slave 1 --udp " & pu), opc As New ClienteOPC
			Dim u As Connessione = Conn("U", TipiConnessione.ConnUDP, pu)
			Dim d As Dispositivo = Disp(u, "D", 1)
			' A refresh of 600000 ms, ten minutes, means A is read again during this test only
			' through the Refresh tags.
			Var(d, "A", 4, 1, DriverProtocollo.ProtocolDataType.TYPE_INT, refresh:=600000)
			' N is inactive, so it is polled only while an OPC client subscribes to it.
			Var(d, "N", 4, 61, DriverProtocollo.ProtocolDataType.TYPE_INT, attivo:=False)
			Var(d, "F", 4, 20000, DriverProtocollo.ProtocolDataType.TYPE_INT)
			Var(Disp(u, "X", 9), "V", 4, 1, DriverProtocollo.ProtocolDataType.TYPE_INT)
			' Selecting d lets the driver be started later through the StartCommunication tag
			' rather than the menu.
			p.Esegui(Sub() p.Form.TV.SelectedNode = d)
			Try
				' Before the start, every variable is listed with value 0 and quality 8.
				Dim lista As String = opc.Comando("list")
				For Each nome As String In {"U.D.A", "U.D.N", "U.D.F", "U.X.V"}
					Assert.Contains(nome & vbTab & "0" & vbTab & "8", lista)
				Next
				Assert.Contains("StartCommunication" & vbTab & "False" & vbTab & "192", lista)
				' A write while stopped waits, with the last known value.
				Assert.Equal("ok", opc.Comando("write U.D.A 7"))
				' The value stays 0 and the quality is 20 until the driver is running.
				Assert.Equal("0 20", Tag(opc, "U.D.A"))

				' Writing StartCommunication starts the driver, and the write queued on A then
				' goes out, as the next lines show.
				Assert.Equal("ok", opc.Comando("write StartCommunication 1"))
				Assert.True(p.Esegui(Function() modMain.DriverAvviato))
				AttendiTag(opc, "U.D.A", "7 192")
				udp.Attendi(Function(r) r.EndsWith("write holding register 0 = 7"))
				' F gets an exception reply, so it ends with quality 0. Slave 9 never answers, so
				' V ends with quality 64.
				AttendiTag(opc, "U.D.F", "0 0")
				AttendiTag(opc, "U.X.V", "0 64")
				Assert.Equal("0 8", Tag(opc, "U.D.N"))
				' 0x3C is protocol address 60, which is N's address 61. No read of N has gone out
				' while it is inactive.
				Assert.Equal(0, Richieste(udp, "-01-03-00-3C-"))

				' Subscribed, the inactive variable is polled; unsubscribed, no longer.
				Assert.Equal("ok", opc.Comando("subscribe U.D.N"))
				' Register 60 holds 60, read once the subscription makes N polled.
				AttendiTag(opc, "U.D.N", "60 192")
				Assert.Equal("ok", opc.Comando("unsubscribe U.D.N"))
				' The last value is kept while the quality falls back to 8.
				AttendiTag(opc, "U.D.N", "60 8")
				' 800 ms is four of the 200 ms refresh periods, so an unchanged count shows N is
				' no longer polled.
				Dim n As Integer = Richieste(udp, "-01-03-00-3C-")
				Threading.Thread.Sleep(800)
				Assert.Equal(n, Richieste(udp, "-01-03-00-3C-"))

				' Refresh on the device, then on the connection, reads A again at once.
				Dim letture As Integer = Richieste(udp, "-01-03-00-00-00-01")
				Assert.Equal("ok", opc.Comando("write U.D.Refresh 1"))
				AttendiRichieste(udp, "-01-03-00-00-00-01", letture + 1)
				' The device's Refresh tag resets to False once its read has been triggered.
				Assert.Equal("False 192", Tag(opc, "U.D.Refresh"))
				Assert.Equal("ok", opc.Comando("write U.Refresh 1"))
				AttendiRichieste(udp, "-01-03-00-00-00-01", letture + 2)

				Assert.Equal("ok", opc.Comando("write StartCommunication 0"))
				Assert.False(p.Esegui(Function() modMain.DriverAvviato))
				' Stopping keeps A's written value, 7, with quality 8.
				Assert.Equal("7 8", Tag(opc, "U.D.A"))
				Assert.Equal("False 192", Tag(opc, "StartCommunication"))
			Finally
				p.Esegui(Sub() If modMain.DriverAvviato Then p.Form.msStop.PerformClick())
			End Try
		End Using
	End Sub

	<Fact>
	Public Sub TheLicenceStaysInDemoAndItsTimerStopsTheDriver()
		p.Nuovo()
		Dim pt As Integer = PortaLibera()
		Using tcp As New StandIn("--slave 1 --tcp " & pt)
			Dim v As Variabile = Var(Disp(Conn("T", TipiConnessione.ConnTCP, pt), "D", 1), "V", 4, 1, DriverProtocollo.ProtocolDataType.TYPE_INT)
			' No dongle: no licence.
			Assert.False(p.Esegui(Function() modMain.LicenzaOK()))
			' Without a licence the driver still starts and runs in demo mode.
			p.Esegui(Sub() p.Form.msStart.PerformClick())
			Try
				p.Attendi(Function() v.Stato = StatoEnum.Connesso)
				' The log line is the resource text strOPCServer2 followed by the version with
				' revision.
				Assert.Contains(Global.Landador.My.Resources.TestiCommon.strOPCServer2 & Configurazione.App.VersioneConRevisione, Log())
				' The licence timer (30 minutes) made to run out now.
				p.Esegui(Sub()
							 ' mTimerLicenza is a non-public instance property of frmMain, so it
							 ' is read by reflection.
							 Dim timer As Windows.Forms.Timer = DirectCast(GetType(frmMain).GetProperty("mTimerLicenza", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(p.Form), Windows.Forms.Timer)
							 Assert.True(timer.Enabled)
							 ' 1800000 ms is the 30 minutes of the demo run.
							 Assert.Equal(1800000, timer.Interval)
							 ' Dropping the interval to 100 ms makes the timer fire at once and
							 ' stop the driver.
							 timer.Interval = 100
						 End Sub)
				p.Attendi(Function() Not modMain.DriverAvviato AndAlso v.Stato = StatoEnum.Disconnesso)
				Assert.Contains(Global.Landador.My.Resources.TestiCommon.strOPCServer4, Log())
			Finally
				p.Esegui(Sub() If modMain.DriverAvviato Then p.Form.msStop.PerformClick())
			End Try
		End Using
	End Sub

End Class

''' <summary>
''' With "exit with no client" set, the program ends when its last OPC client leaves: a program
''' of its own, with its own settings, port and pipe folder.
''' </summary>
Public Class UscitaSenzaClientTests

	<Fact>
	Public Sub TheLastClientLeavingClosesTheProgram()
		' A folder unique to this run holds the settings and temp folders, so the second program
		' touches neither the test program's files nor another run's.
		Dim cartella As String = IO.Path.Combine(IO.Path.GetTempPath(), "uscita" & System.Guid.NewGuid.ToString("N"))
		' The settings file lives under company name and program name inside cartella, which
		' XDG_CONFIG_HOME points the program to under Mono.
		Dim impostazioni As String = IO.Path.Combine(cartella, Res.CommonRes.CompanyName, Res.CommonRes.OPCServerIOFileName)
		IO.Directory.CreateDirectory(impostazioni)
		IO.File.WriteAllText(IO.Path.Combine(impostazioni, Res.CommonRes.OPCServerIOFileName & ".ini"),
			"<?xml version=""1.0""?><Settings><ExitWithNoClient>true</ExitWithNoClient></Settings>")
		IO.Directory.CreateDirectory(IO.Path.Combine(cartella, "tmp"))
		Dim porta As Integer = PortaLibera()
		' UseShellExecute must be False for the EnvironmentVariables below to be passed to the
		' process.
		Dim psi As New ProcessStartInfo("mono", """" & GetType(modMain).Assembly.Location & """") With {.UseShellExecute = False}
		psi.EnvironmentVariables("XDG_CONFIG_HOME") = cartella
		psi.EnvironmentVariables("TMPDIR") = IO.Path.Combine(cartella, "tmp")
		' The OPC client port the program listens on, so it does not clash with the test program's
		' own port.
		psi.EnvironmentVariables("WTOPCSVR_PORT") = porta.ToString
		' Mono's IOMAP setting makes path lookups ignore case.
		psi.EnvironmentVariables("MONO_IOMAP") = "all"
		Using pr As Process = Process.Start(psi)
			Try
				Dim client As Net.Sockets.TcpClient = Nothing
				Dim fine As DateTime = Now.AddSeconds(30)
				' The program takes a while to start listening, so the connect is retried every
				' 200 ms, and the last SocketException is rethrown after 30 seconds.
				Do Until client IsNot Nothing
					Try
						client = New Net.Sockets.TcpClient("127.0.0.1", porta)
					Catch ex As Net.Sockets.SocketException
						If Now > fine Then Throw
						Threading.Thread.Sleep(200)
					End Try
				Loop
				Using client
					Dim r As New IO.StreamReader(client.GetStream)
					Dim w As New IO.StreamWriter(client.GetStream) With {.AutoFlush = True, .NewLine = vbLf}
					' One answered read shows the client was accepted before it leaves.
					w.WriteLine("read StartCommunication")
					Assert.StartsWith("StartCommunication" & vbTab, r.ReadLine())
				End Using
				' Closing the only client, at the end of the Using block, has to end the program
				' within 20 seconds.
				Assert.True(pr.WaitForExit(20000))
			Finally
				' The Kill keeps a program that failed to exit from outliving the test.
				If Not pr.HasExited Then pr.Kill()
			End Try
		End Using
	End Sub

End Class
