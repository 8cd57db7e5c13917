Imports System.IO
Imports Landador.Driver

''' <summary>
''' GPRS connections learn their address from `<connection> <ip>.ip` files on an FTP server
''' (Debian's python3-pyftpdlib on 127.0.0.1:21), checked when the driver starts and then every
''' CheckFTPServerInterval seconds.
''' </summary>
<Collection("Programma")>
Public Class GPRSTests
	Private ReadOnly p As Programma

	Public Sub New(ByVal programma As Programma)
		p = programma
	End Sub

	''' <summary>
	''' Opens a project with the TCP GPRS connection GP1 (host 127.0.0.2, port of the device
	''' stand-in) and the FTP options; clears the log list. Returns the project file.
	''' </summary>
	Private Function Progetto(ByVal porta As Integer, ByVal password As String) As String
		p.Nuovo()
		Dim file As String = Path.Combine(Path.GetTempPath(), "gprs" & System.Guid.NewGuid.ToString("N") & AssemblyVersion.ProjectExtension)
		IO.File.WriteAllText(file, String.Join(vbLf,
			"[General]", "Version=2.8.0.0", "AppName=OPC Server IO", "NumConn=1",
			"GetConnectionIPAddress=True", "CheckFTPServerInterval=10", "FTPServer=127.0.0.1", "FTPUser=gprs", "FTPPassword=" & password,
			"[Connessione0]", "Name=GP1", "ConnType=0", "RemoteHost=127.0.0.2", "RemotePort=" & porta, "IsGPRS=True", "NumDisp=1",
			"[Dispositivo0-0]", "Name=D", "Address=1", "NumVar=1",
			"[Variabile0-0-0]", "Name=V1", "Type=4", "Address=1", "DataType=1"))
		p.Esegui(Sub()
					 p.Form.FileRecenti = New ArrayList From {file}
					 p.Form.msFileProgettiRecenti.DropDownItems(0).PerformClick()
					 p.Form.LogOutput.Items.Clear()
				 End Sub)
		Return file
	End Function

	Private Sub Avvia()
		p.Esegui(Sub() p.Form.msStart.PerformClick())
		Assert.True(p.Esegui(Function() modMain.DriverAvviato))
	End Sub

	''' <summary>A log line shown in the program's log list that contains the text.</summary>
	Private Function Registrato(ByVal testo As String) As Boolean
		Return p.Esegui(Function() p.Form.LogOutput.Items.Cast(Of ListViewItem).Any(Function(i) i.SubItems(2).Text.Contains(testo)))
	End Function

	Private Function Host() As String
		Return p.Esegui(Function() modConnessioni.ConnessioneDalNome("GP1").HostRemoto)
	End Function

	<Fact>
	Public Sub AFileOnTheServerReconnectsTheConnectionToItsAddress()
		Dim porta As Integer = PortaLibera()
		Using dev As New StandIn("--slave 1 --tcp " & porta), ftp As New ServerFTP
			Dim file As String = Progetto(porta, "segreta")
			ftp.Deposita("GP1 127.0.0.1.ip", Now)
			Avvia()
			p.Attendi(Function() Registrato("FTP Server Check: IP Address changed from '127.0.0.2' to '127.0.0.1'"))
			Assert.Equal("127.0.0.1", Host())
			Assert.False(IO.File.Exists(Path.Combine(ftp.Cartella, "GP1 127.0.0.1.ip")))
			' Reconnected: the device at the new address is polled.
			dev.Attendi(Function(r) r.Contains("=>"))
			Using opc As New ClienteOPC
				Assert.Equal({"2130706433", "192"}, opc.Tag("GP1.IPAddress"))
			End Using
			Assert.Contains("RemoteHost=127.0.0.1", IO.File.ReadAllText(file))

			' The same address at the next timed check is only an alarm.
			ftp.Deposita("GP1 127.0.0.1.ip", Now)
			p.Attendi(Function() Registrato("FTP Server Check: Alarm or IP Address update: 127.0.0.1"), 20000)
			Assert.False(IO.File.Exists(Path.Combine(ftp.Cartella, "GP1 127.0.0.1.ip")))
			Assert.Equal(1, p.Esegui(Function() p.Form.LogOutput.Items.Cast(Of ListViewItem).Count(Function(i) i.SubItems(2).Text.Contains("IP Address changed"))))
		End Using
	End Sub

	<Fact>
	Public Sub OnlyFilesNamingAConnectionAndAnAddressAreTakenAndTheNewestWins()
		Using ftp As New ServerFTP
			Progetto(PortaLibera(), "segreta")
			ftp.Deposita("XX 10.0.0.1.ip", Now)
			ftp.Deposita("GP1 300.1.1.1.ip", Now)
			ftp.Deposita("GP1 127.0.0.3.ip", Now.AddHours(-3))
			ftp.Deposita("GP1 127.0.0.4.ip", Now.AddHours(-1))
			ftp.Deposita("GP1 127.0.0.5.ip", Now.AddHours(-2))
			Avvia()
			p.Attendi(Function() Registrato("IP Address changed"))
			Assert.Equal("127.0.0.4", Host())
			Assert.Equal({"GP1 300.1.1.1.ip", "XX 10.0.0.1.ip"}, Directory.GetFiles(ftp.Cartella).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray)
		End Using
	End Sub

	<Fact>
	Public Sub AFailedCheckIsLoggedAndStopCancelsACheckInProgress()
		' No server: the error is logged and the driver keeps running.
		Progetto(PortaLibera(), "sbagliata")
		Avvia()
		p.Attendi(Function() p.Form.LogOutput.Items.Cast(Of ListViewItem).Any(Function(i) i.SubItems(1).Text = "Errore" AndAlso i.SubItems(2).Text.StartsWith("FTP Server Check: ")))
		Assert.True(p.Esegui(Function() modMain.DriverAvviato))
		p.Esegui(Sub() p.Form.msStop.PerformClick())

		Using ftp As New ServerFTP
			' A wrong password.
			p.Esegui(Sub() p.Form.LogOutput.Items.Clear())
			Avvia()
			p.Attendi(Function() Registrato("FTP Server Check: 530"))
			Assert.True(p.Esegui(Function() modMain.DriverAvviato))
			p.Esegui(Sub() p.Form.msStop.PerformClick())

			' A server that does not answer holds the check until Stop cancels it.
			ftp.Sospendi()
			Avvia()
			Threading.Thread.Sleep(1000)
			Dim t As DateTime = Now
			p.Esegui(Sub() p.Form.msStop.PerformClick())
			Assert.True((Now - t).TotalSeconds < 5)
			p.Attendi(Function() Registrato("FTP Server Check: cancelled."))
		End Using
	End Sub

End Class

''' <summary>The FTP server (python3-pyftpdlib) on 127.0.0.1:21, user gprs, password segreta, on a folder of its own.</summary>
Public Class ServerFTP
	Implements IDisposable

	Public ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), "ftp" & System.Guid.NewGuid.ToString("N"))
	Private ReadOnly mProcesso As Process

	Public Sub New()
		Directory.CreateDirectory(Cartella)
		mProcesso = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p 21 -w -u gprs -P segreta -d """ & Cartella & """") With {
			.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
		mProcesso.BeginErrorReadLine()
		mProcesso.BeginOutputReadLine()
		Dim fine As DateTime = Now.AddSeconds(10)
		Do
			Try
				Using c As New Net.Sockets.TcpClient("127.0.0.1", 21)
				End Using
				Exit Do
			Catch ex As Net.Sockets.SocketException
				If Now > fine OrElse mProcesso.HasExited Then Throw New TimeoutException("the FTP server did not start")
				Threading.Thread.Sleep(100)
			End Try
		Loop
	End Sub

	''' <summary>Puts a file on the server with the given last write time.</summary>
	Public Sub Deposita(ByVal nome As String, ByVal ora As DateTime)
		Dim f As String = Path.Combine(Cartella, nome)
		IO.File.WriteAllText(f, "x")
		IO.File.SetLastWriteTime(f, ora)
	End Sub

	''' <summary>Stops the server's process (SIGSTOP): connections are taken but never answered.</summary>
	Public Sub Sospendi()
		Process.Start("kill", "-STOP " & mProcesso.Id).WaitForExit()
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		If Not mProcesso.HasExited Then mProcesso.Kill()
		mProcesso.WaitForExit(5000)
	End Sub
End Class
