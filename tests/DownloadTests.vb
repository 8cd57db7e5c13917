Imports System.IO
Imports Landador.Driver

''' <summary>
''' uRTU file download (function 20) into CSV files: an OPC client writes FileNumber, RecordNumber
''' and DownloadCmd of a uRTU GP or PC device while the driver polls the device stand-in over TCP.
''' </summary>
<Collection("Programma")>
Public Class DownloadTests
	Private ReadOnly p As Programma

	Public Sub New(ByVal programma As Programma)
		p = programma
	End Sub

	''' <summary>
	''' Opens a project of one TCP connection a device, each with one polled holding register, and
	''' starts the driver. dispositivi: "name flag port [retries]" (flag uRTU_GP or uRTU_PC); with
	''' retries, the connection also has D2, at an address nobody answers, with that many retries.
	''' </summary>
	Private Sub Avvia(ByVal cartella As String, ByVal ParamArray dispositivi() As String)
		p.Nuovo()
		Dim righe As New List(Of String) From {"[General]", "Version=2.8.0.0", "AppName=OPC Server IO",
			"NumConn=" & dispositivi.Length, "DownloadFolder=" & cartella}
		For i As Integer = 0 To dispositivi.Length - 1
			Dim d() As String = dispositivi(i).Split(" "c)
			righe.AddRange({"[Connessione" & i & "]", "Name=C" & d(0), "ConnType=0", "RemoteHost=127.0.0.1",
				"RemotePort=" & d(2), "WatchTime=1", "NumDisp=" & If(d.Length > 3, 2, 1),
				"[Dispositivo" & i & "-0]", "Name=" & d(0), "Address=1", "Timeout=300", "Retries=1", "WatchTime=1", d(1) & "=True", "NumVar=1",
				"[Variabile" & i & "-0-0]", "Name=V1", "Type=4", "Address=1", "DataType=1"})
			If d.Length > 3 Then righe.AddRange({"[Dispositivo" & i & "-1]", "Name=D2", "Address=2", "Timeout=1000", "Retries=" & d(3), "NumVar=1",
				"[Variabile" & i & "-1-0]", "Name=V1", "Type=4", "Address=1", "DataType=1"})
		Next
		Dim file As String = Path.Combine(Path.GetTempPath(), "download" & System.Guid.NewGuid.ToString("N") & AssemblyVersion.ProjectExtension)
		IO.File.WriteAllText(file, String.Join(vbLf, righe))
		p.Esegui(Sub()
					 p.Form.FileRecenti = New ArrayList From {file}
					 p.Form.msFileProgettiRecenti.DropDownItems(0).PerformClick()
					 p.Form.msStart.PerformClick()
				 End Sub)
	End Sub

	' A read request of the polling (TCP length 6, slave 1, function 3), as the stand-in prints it.
	Private Const Lettura As String = "-00-06-01-03-"

	''' <summary>Waits on the test thread (OPC commands run on the UI thread) until the condition holds.</summary>
	Private Shared Sub Finche(ByVal condizione As Func(Of Boolean), Optional ByVal ms As Integer = 10000)
		Dim fine As DateTime = Now.AddMilliseconds(ms)
		Do Until condizione()
			If Now > fine Then Throw New TimeoutException("condition not met in " & ms & " ms")
			Threading.Thread.Sleep(50)
		Loop
	End Sub

	Private Shared Function NuovaCartella() As String
		Return Path.Combine(Path.GetTempPath(), "scaricati" & System.Guid.NewGuid.ToString("N"))
	End Function

	''' <summary>Writes the three items, waits for the download to end; returns its state.</summary>
	Private Function Scarica(ByVal opc As ClienteOPC, ByVal d As String, ByVal file As Integer, ByVal record As Integer, Optional ByVal attendiStato1 As Boolean = False) As String
		Assert.Equal("ok", opc.Comando("write " & d & ".FileNumber " & file))
		Assert.Equal("ok", opc.Comando("write " & d & ".RecordNumber " & record))
		Assert.Equal("ok", opc.Comando("write " & d & ".DownloadCmd 1"))
		If attendiStato1 Then Finche(Function() opc.Tag(d & ".DownloadState")(0) = "1")
		Finche(Function() opc.Tag(d & ".DownloadCmd")(0) = "False", 20000)
		Return opc.Tag(d & ".DownloadState")(0)
	End Function

	''' <summary>The rows of the one CSV file of the device and file number, header first.</summary>
	Private Shared Function Righe(ByVal cartella As String, ByVal d As String, ByVal file As Integer) As String()
		Dim nomi() As String = Directory.GetFiles(cartella, d & " * File 0" & file & ".csv")
		Assert.Single(nomi)
		Assert.Matches(" \d{4}-\d\d-\d\d \d\d-\d\d-\d\d File ", Path.GetFileName(nomi(0)))
		Return IO.File.ReadAllLines(nomi(0))
	End Function

	' Register r of record n of the stand-in's files.
	Private Shared Function R(ByVal n As Integer, ByVal reg As Integer) As Integer
		Return (n Mod 3000) * 10 + reg Mod 10
	End Function

	' The fields after date and time.
	Private Shared Function Valori(ByVal riga As String) As String
		Return String.Join(";", riga.Split(";"c).Skip(2))
	End Function

	<Fact>
	Public Sub GpAndPcDevicesDownloadTheirFilesIntoCsvFilesAndPollingResumes()
		Dim cartella As String = NuovaCartella()
		Directory.CreateDirectory(cartella)
		Dim pg As Integer = PortaLibera()
		Using gp As New StandIn("--slave 1 --tcp " & pg & " --urtu gp")
			Dim pp As Integer = PortaLibera()
			Using pc As New StandIn("--slave 1 --tcp " & pp & " --urtu pc"), opc As New ClienteOPC
				Avvia(cartella, "GP uRTU_GP " & pg, "PC uRTU_PC " & pp)
				gp.Attendi(Function(l) l.Contains(Lettura))

				' GP file 1: two samples a record, each with its own time.
				Assert.Equal("0", Scarica(opc, "CGP.GP", 1, 600, True))
				Assert.Equal("600", opc.Tag("CGP.GP.RecordNumber")(0))
				Dim f() As String = Righe(cartella, "GP", 1)
				Assert.Equal("Data;Ora;AIN1;AIN2", f(0))
				Assert.Equal(1201, f.Length)
				Dim t As Date = New DateTime(2026, 1, 1).AddMinutes(1199)
				Assert.Equal(t.ToShortDateString & ";" & t.ToString("HH:mm:ss") & ";" & R(599, 6) & ";" & R(599, 7), f(1200))
				' Polling resumes after the last file request.
				Dim dopo As Integer = gp.Righe.Length
				Finche(Function() gp.Righe.Skip(dopo).Any(Function(l) l.Contains(Lettura)))

				' GP file 2: hourly records; status words in hex, totals from two registers.
				Assert.Equal("0", Scarica(opc, "CGP.GP", 2, 10))
				f = Righe(cartella, "GP", 2)
				Assert.Equal(11, f.Length)
				t = New DateTime(2026, 1, 1).AddHours(9)
				Assert.Equal(t.ToShortDateString & ";" & t.ToString("HH:mm") & ";" & R(9, 3).ToString("X4") & R(9, 2).ToString("X4") & ";" &
					R(9, 7).ToString("X4") & R(9, 6).ToString("X4") & ";" & R(9, 4) & ";" & R(9, 5) & ";" &
					(R(9, 8) + 65536 * R(9, 9)) & ";" & (R(9, 0) + 65536 * R(9, 1)) & ";" & (R(9, 2) + 65536 * R(9, 3)) & ";" & (R(9, 4) + 65536 * R(9, 5)), f(10))

				' PC file 1: seven registers a record, one row a minute back from the start.
				Assert.Equal("0", Scarica(opc, "CPC.PC", 1, 20))
				f = Righe(cartella, "PC", 1)
				Assert.Equal(21, f.Length)
				Assert.Equal("10;11;12;13;14;15;16", Valori(f(2)))
				Assert.Equal(TimeSpan.FromMinutes(19), Date.Parse(f(1).Split(";"c)(0) & " " & f(1).Split(";"c)(1)) - Date.Parse(f(20).Split(";"c)(0) & " " & f(20).Split(";"c)(1)))

				' PC file 2: one row a day; every register in one column of the header.
				Assert.Equal("0", Scarica(opc, "CPC.PC", 2, 5))
				f = Righe(cartella, "PC", 2)
				Assert.Equal(6, f.Length)
				Assert.Equal(f(0).Split(";"c).Length, f(5).Split(";"c).Length)
				Dim atteso As New List(Of String) From {"40", "41", "42"}
				For j As Integer = 0 To 3
					' Two registers read as the bytes of a little-endian Int32.
					Dim b() As Byte = {CByte(R(4, 3 + 2 * j) >> 8), CByte(R(4, 3 + 2 * j) And 255), CByte(R(4, 4 + 2 * j) >> 8), CByte(R(4, 4 + 2 * j) And 255)}
					atteso.Add(BitConverter.ToInt32(b, 0).ToString)
				Next
				For j As Integer = 11 To 24
					atteso.Add(R(4, j).ToString)
				Next
				Assert.Equal(String.Join(";", atteso), Valori(f(5)))

				' PC file 3: 120 registers a record, two channels a row, one row a second.
				Assert.Equal("0", Scarica(opc, "CPC.PC", 3, 2))
				f = Righe(cartella, "PC", 3)
				Assert.Equal(121, f.Length)
				Assert.Equal(R(1, 118) & ";" & R(1, 119), Valori(f(120)))
			End Using
		End Using
	End Sub

	<Fact>
	Public Sub TheRecordCountIsClampedAndTheLastReadTakesTheRest()
		Dim cartella As String = NuovaCartella()
		Directory.CreateDirectory(cartella)
		Dim pp As Integer = PortaLibera()
		Using pc As New StandIn("--slave 1 --tcp " & pp & " --urtu pc"), opc As New ClienteOPC
			Avvia(cartella, "PC uRTU_PC " & pp)
			Assert.Equal("ok", opc.Comando("write CPC.PC.FileNumber 9"))
			Assert.Equal("3", opc.Tag("CPC.PC.FileNumber")(0))
			Assert.Equal("ok", opc.Comando("write CPC.PC.FileNumber 0"))
			Assert.Equal("1", opc.Tag("CPC.PC.FileNumber")(0))
			Assert.Equal("ok", opc.Comando("write CPC.PC.RecordNumber -4"))
			Assert.Equal("0", opc.Tag("CPC.PC.RecordNumber")(0))

			' File 2 holds 30 records of 25 registers: four a read, the last read the two left.
			Assert.Equal("0", Scarica(opc, "CPC.PC", 2, 100))
			Assert.Equal("30", opc.Tag("CPC.PC.RecordNumber")(0))
			Dim letture() As String = pc.Righe.Where(Function(l) l.Contains("read file")).Select(Function(l) l.Substring(l.IndexOf("read file"))).ToArray
			Assert.Equal(8, letture.Length)
			Assert.Equal("read file 1 record 24 length 100", letture(6))
			Assert.Equal("read file 1 record 28 length 50", letture(7))
			Assert.Equal(31, Righe(cartella, "PC", 2).Length)
		End Using
	End Sub

	<Fact>
	Public Sub ABadFolderAnExceptionReplyAndAStoppedDriverEndTheCommand()
		Dim cartella As String = NuovaCartella()
		Dim porta As Integer = PortaLibera()
		' A device without files: function 20 gets exception 1.
		Using s As New StandIn("--slave 1 --tcp " & porta), opc As New ClienteOPC
			Avvia(cartella, "GP uRTU_GP " & porta)
			s.Attendi(Function(l) l.Contains(Lettura))

			Assert.Equal("ok", opc.Comando("write CGP.GP.DownloadCmd 1"))
			Assert.Equal("-1", opc.Tag("CGP.GP.DownloadState")(0))
			Assert.Equal("False", opc.Tag("CGP.GP.DownloadCmd")(0))

			Directory.CreateDirectory(cartella)
			Assert.Equal("-2", Scarica(opc, "CGP.GP", 1, 10))
			' One request only: none for the bad folder.
			Assert.Single(s.Righe.Where(Function(l) l.Contains("exception 1 for function 20")))
			Assert.Empty(Directory.GetFiles(cartella))

			p.Esegui(Sub() p.Form.msStop.PerformClick())
			Assert.Equal("ok", opc.Comando("write CGP.GP.DownloadCmd 1"))
			Assert.Equal("False", opc.Tag("CGP.GP.DownloadCmd")(0))
			Assert.Equal("-2", opc.Tag("CGP.GP.DownloadState")(0))
		End Using
	End Sub

	<Fact>
	Public Sub ADeviceThatStopsAnsweringOrDropsTheLineEndsTheDownloadWithTheRecordsReceived()
		Dim cartella As String = NuovaCartella()
		Directory.CreateDirectory(cartella)
		Dim porta As Integer = PortaLibera()
		Using opc As New ClienteOPC
			Using s As New StandIn("--slave 1 --tcp " & porta & " --urtu gp")
				' The download starts after D2's second request: two retries counted, more than GP's one.
				Avvia(cartella, "GP uRTU_GP " & porta & " 3")
				Finche(Function() s.Righe.Count(Function(l) l.Contains("-00-06-02-03-")) >= 2)
				' The whole of file 1 (65536 records) is asked for; the device stops answering.
				Assert.Equal("ok", opc.Comando("write CGP.GP.RecordNumber 0"))
				Assert.Equal("ok", opc.Comando("write CGP.GP.DownloadCmd 1"))
				Finche(Function() CInt(opc.Tag("CGP.GP.RecordNumber")(0)) >= 150)
				s.Sospendi()
				Finche(Function() opc.Tag("CGP.GP.DownloadState")(0) = "-3")
				Dim n As Integer = CInt(opc.Tag("CGP.GP.RecordNumber")(0))
				Assert.Equal(2 * n + 1, Righe(cartella, "GP", 1).Length)
			End Using

			Using s As New StandIn("--slave 1 --tcp " & porta & " --urtu gp")
				' Polling comes back once the device is online again, then the device drops
				' the line in the middle of a download.
				s.Attendi(Function(l) l.Contains(Lettura), 20000)
				Assert.Equal("ok", opc.Comando("write CGP.GP.FileNumber 2"))
				Assert.Equal("ok", opc.Comando("write CGP.GP.RecordNumber 0"))
				Assert.Equal("ok", opc.Comando("write CGP.GP.DownloadCmd 1"))
				Finche(Function() CInt(opc.Tag("CGP.GP.RecordNumber")(0)) >= 70)
			End Using
			Finche(Function() opc.Tag("CGP.GP.DownloadState")(0) = "-2")
			Dim m As Integer = CInt(opc.Tag("CGP.GP.RecordNumber")(0))
			Assert.Equal(m + 1, Righe(cartella, "GP", 2).Length)

			' The connection is opened again and polling resumes.
			Using s As New StandIn("--slave 1 --tcp " & porta & " --urtu gp")
				s.Attendi(Function(l) l.Contains(Lettura), 20000)
			End Using
		End Using
	End Sub

	<Fact>
	Public Sub TheFileRecordRequestAndReplyFramesFollowTheProtocol()
		Dim files(9) As DriverProtocollo.FileModbus
		For i As Integer = 0 To 9
			files(i) = New DriverProtocollo.FileModbus(1, 39995 + i, 2)
		Next
		' TCP: header with the counter and the length, then slave, 20, 7, 6, file, record, length.
		Assert.Equal("00-2A-00-00-00-0A-05-14-07-06-00-01-9C-40-00-06",
			BitConverter.ToString(DriverProtocollo.ComandoReadFileRecord2(TipiConnessione.ConnTCP, 5, files, 5, 3, 42)))
		' Serial: no header, the CRC at the end (low byte first).
		Dim rtu() As Byte = DriverProtocollo.ComandoReadFileRecord2(TipiConnessione.ConnCOM, 5, files, 0, 1, 0)
		Assert.Equal("05-14-07-06-00-01-9C-3B-00-02", BitConverter.ToString(rtu, 0, 10))
		Assert.Equal(DriverCommon.CRC(rtu, 10), rtu.Skip(10).ToArray)

		' A reply of three records of two registers fills files 5 to 7, stepped by their own length
		' and not by that of file 0; serial data starts 6 bytes earlier than TCP data.
		files(0) = New DriverProtocollo.FileModbus(1, 39995, 1)
		Dim dati() As Byte = {13, 6, 0, 1, 0, 2, 0, 3, 255, 254, 0, 5, 0, 6}
		DriverProtocollo.ValoreRegistri2(TipiConnessione.ConnTCP, files, 5, 3, New Byte() {0, 1, 0, 0, 0, 17, 5, 20, 14}.Concat(dati).ToArray)
		Assert.Equal(New UShort() {1, 2, 3, 65534, 5, 6}, {files(5).RegisterUValue(0), files(5).RegisterUValue(1), files(6).RegisterUValue(0), files(6).RegisterUValue(1), files(7).RegisterUValue(0), files(7).RegisterUValue(1)})
		Assert.Equal(-2S, files(6)(1))
		DriverProtocollo.ValoreRegistri2(TipiConnessione.ConnCOM, files, 8, 1, New Byte() {5, 20, 6}.Concat(dati.Take(6)).Concat({0, 0}).ToArray)
		Assert.Equal(2, CInt(files(8).RegisterUValue(1)))
	End Sub

End Class
