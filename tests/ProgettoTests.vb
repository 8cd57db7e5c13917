Imports System.IO
Imports System.Net.Sockets
Imports Landador.Driver

''' <summary>
''' Project files (New, Open, Save, Save As, the recent projects), the import of an OPC_IO.INI
''' file, the preferences kept at exit and the exit with OPC clients connected.
''' </summary>
<Collection("Programma")>
Public Class ProgettoTests
	Private ReadOnly p As Programma

	Public Sub New(ByVal programma As Programma)
		p = programma
	End Sub

#Region "Aiuti"
	Private Shared ReadOnly SenzaNome As String = Global.Landador.My.Resources.TestiCommon.SenzaNome

	''' <summary>A project file: connection C, device D, variables V1 (refresh 500, not active) and V2.</summary>
	Private Shared Function Progetto(Optional ByVal generale As String = "Version=2.8.0.0" & vbLf & "AppName=OPC Server IO",
									 Optional ByVal porta As Integer = 5020) As String
		Dim file As String = Path.Combine(Path.GetTempPath(), "prj" & System.Guid.NewGuid.ToString("N") & AssemblyVersion.ProjectExtension)
		IO.File.WriteAllText(file, String.Join(vbLf, "[General]", generale, "NumConn=1",
			"[Connessione0]", "Name=C", "ConnType=0", "RemoteHost=127.0.0.1", "RemotePort=" & porta, "NumDisp=1",
			"[Dispositivo0-0]", "Name=D", "Address=1", "NumVar=2",
			"[Variabile0-0-0]", "Name=V1", "Type=4", "Address=1", "DataType=1", "RefreshTime=500", "Active=False",
			"[Variabile0-0-1]", "Name=V2", "Type=4", "Address=3", "DataType=4"))
		Return file
	End Function

	''' <summary>Opens the file from the recent projects menu, where it is put first.</summary>
	Private Function Recente(ByVal file As String) As Action
		Return Sub()
				   p.Form.FileRecenti = New ArrayList From {file}
				   p.Form.msFileProgettiRecenti.DropDownItems(0).PerformClick()
			   End Sub
	End Function

	Private Shared Function Controlli(ByVal c As Control) As IEnumerable(Of Control)
		Return c.Controls.Cast(Of Control).SelectMany(Function(x) (New Control() {x}).Concat(Controlli(x)))
	End Function

	''' <summary>Waits for the modal form whose type name holds nomeTipo and runs agisci on it.</summary>
	Private Sub Modale(ByVal nomeTipo As String, ByVal agisci As Action(Of Form))
		Dim f As Form = Nothing
		p.Attendi(Function()
					  f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.GetType.Name.Contains(nomeTipo))
					  Return f IsNot Nothing
				  End Function)
		p.Esegui(Sub() agisci(f))
	End Sub

	''' <summary>Types the file name in the file dialog and confirms it.</summary>
	Private Sub Scegli(ByVal file As String)
		Modale("DialogForm", Sub(f)
								 Controlli(f).OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
								 f.AcceptButton.PerformClick()
							 End Sub)
	End Sub

	''' <summary>Answers the message box; returns its caption and buttons.</summary>
	Private Function Rispondi(ByVal risposta As DialogResult) As String
		Dim testo As String = Nothing
		Modale("MessageBox", Sub(f)
								 testo = f.Text & ":" & String.Join(" ", Controlli(f).OfType(Of Button).Select(Function(b) b.Text))
								 f.DialogResult = risposta
							 End Sub)
		Return testo
	End Function

	''' <summary>Starts the action on the UI thread, runs the answers as its modal forms come, waits for its end.</summary>
	Private Sub Modali(ByVal azione As Action, ByVal ParamArray risposte() As Action)
		Dim r As IAsyncResult = p.Form.BeginInvoke(azione)
		For Each a As Action In risposte
			a()
		Next
		If Not r.AsyncWaitHandle.WaitOne(10000) Then Throw New TimeoutException("the action did not end")
		p.Form.EndInvoke(r)
	End Sub

	Private Function FileRecenti() As String()
		Return p.Esegui(Function() p.Form.FileRecenti.Cast(Of String).ToArray)
	End Function

	Private Sub NuovoVuoto()
		p.Esegui(Sub()
					 Assert.Equal(0, modConnessioni.Connessioni.Count)
					 Assert.EndsWith(SenzaNome, p.Form.Text)
					 Assert.False(modMain.IsModificato)
				 End Sub)
	End Sub
#End Region

	<Fact>
	Public Sub NewOpenSaveAndSaveAsWorkOnProjectFiles()
		p.Nuovo()
		Dim file As String = Progetto()
		Modali(Sub() p.Form.msFileApri.PerformClick(), Sub() Scegli(file))
		p.Esegui(Sub()
					 Assert.Equal(2, modConnessioni.ConnessioneDalNome("C").DispositivoDalNome("D").Variabili.Count)
					 Assert.EndsWith(file, p.Form.Text)
					 modMain.SetModificato()
				 End Sub)

		' New on a modified project asks to save it: Cancel stays, Yes saves, No discards.
		Modali(Sub() p.Form.msFileNuovo.PerformClick(), Sub() Rispondi(DialogResult.Cancel))
		p.Esegui(Sub() Assert.True(modMain.IsModificato AndAlso modConnessioni.Connessioni.Count = 1))
		IO.File.Delete(file)
		Modali(Sub() p.Form.msFileNuovo.PerformClick(), Sub() Rispondi(DialogResult.Yes))
		Assert.Contains("Name=V2", IO.File.ReadAllText(file))
		NuovoVuoto()
		p.Esegui(Recente(file))
		p.Esegui(Sub() modMain.SetModificato())
		IO.File.Delete(file)
		Modali(Sub() p.Form.msFileNuovo.PerformClick(), Sub() Rispondi(DialogResult.No))
		Assert.False(IO.File.Exists(file))
		NuovoVuoto()

		' Save of an untitled project goes through Save As.
		Dim nuovo As String = Path.Combine(Path.GetTempPath(), "salva" & System.Guid.NewGuid.ToString("N") & AssemblyVersion.ProjectExtension)
		Modali(Sub() p.Form.msFileSalva.PerformClick(), Sub() Scegli(nuovo))
		Assert.Contains("AppName=OPC Server IO", IO.File.ReadAllText(nuovo))
		Assert.EndsWith(nuovo, p.Esegui(Function() p.Form.Text))
		Assert.Equal(nuovo, FileRecenti()(0))
	End Sub

	<Fact>
	Public Sub ANewerProjectOpensOnlyOnYesAndAForeignOrUnnamedOneIsNotRead()
		p.Nuovo()
		' 2.10 is newer than 2.8: the numbers count, not the text.
		Dim nuovo As String = Progetto("Version=2.10.0.0" & vbLf & "AppName=OPC Server IO")
		Assert.Equal(AssemblyVersion.Name & ":Yes No", RispostaA(Recente(nuovo), DialogResult.No))
		NuovoVuoto()
		RispostaA(Recente(nuovo), DialogResult.Yes)
		p.Esegui(Sub() Assert.Equal(1, modConnessioni.Connessioni.Count))
		Assert.EndsWith(nuovo, p.Esegui(Function() p.Form.Text))

		' Older (1.9 before 2.8), under the assembly's name: opens without asking.
		Dim vecchio As String = Progetto("Version=1.9" & vbLf & "AppName=" & Configurazione.App.Assembly)
		p.Esegui(Recente(vecchio))
		Assert.EndsWith(vecchio, p.Esegui(Function() p.Form.Text))

		' Another application's name, no AppName, no Version: the read error, and a new project.
		For Each generale As String In {"Version=2.8" & vbLf & "AppName=Altro", "Version=2.8", "AppName=OPC Server IO"}
			Assert.Equal(AssemblyVersion.Name & ":OK", RispostaA(Recente(Progetto(generale)), DialogResult.OK))
			NuovoVuoto()
		Next
		' Two connections of one name stop the read inside the tree's update; the next project shows.
		Dim doppio As String = Progetto()
		IO.File.WriteAllText(doppio, IO.File.ReadAllText(doppio).Replace("NumConn=1", "NumConn=2") & vbLf & "[Connessione1]" & vbLf & "Name=C")
		RispostaA(Recente(doppio), DialogResult.OK)
		p.Esegui(Recente(vecchio))
		Assert.True(p.Esegui(Function() p.Form.TV.Nodes(0).IsVisible))
	End Sub

	Private Function RispostaA(ByVal azione As Action, ByVal risposta As DialogResult) As String
		Dim testo As String = Nothing
		Modali(azione, Sub() testo = Rispondi(risposta))
		Return testo
	End Function

	<Fact>
	Public Sub TheRecentProjectsMenuHoldsTheNineNewestOnceEachAndNoMissingFile()
		p.Nuovo()
		Dim file As List(Of String) = Enumerable.Range(0, 9).Select(Function(i) Progetto()).ToList
		Dim manca As String = Path.Combine(Path.GetTempPath(), "manca" & AssemblyVersion.ProjectExtension)
		p.Esegui(Sub()
					 p.Form.msFileProgettiRecenti.DropDownItems.Clear()
					 ' As at the start: a file that no longer exists is dropped.
					 p.Form.FileRecenti = New ArrayList(file.Take(4).Concat({manca}).Concat(file.Skip(4)).ToList)
				 End Sub)
		Assert.Equal(file, FileRecenti())
		' Opened again, the fifth moves to the top, once; the numbers follow the places.
		p.Esegui(Sub() p.Form.msFileProgettiRecenti.DropDownItems(4).PerformClick())
		Dim attesi As List(Of String) = {file(4)}.Concat(file.Where(Function(f, i) i <> 4)).ToList
		Assert.Equal(attesi, FileRecenti())
		p.Esegui(Sub()
					 Dim voci = p.Form.msFileProgettiRecenti.DropDownItems
					 Assert.Equal("&1 " & file(4), voci(0).Text)
					 Assert.Equal("&5 " & file(3), voci(4).Text)
					 Assert.Equal("&9 " & file(8), voci(8).Text)
				 End Sub)
		' A tenth, saved under a new name, comes first and pushes the oldest out.
		Dim decimo As String = Path.Combine(Path.GetTempPath(), "decimo" & System.Guid.NewGuid.ToString("N") & AssemblyVersion.ProjectExtension)
		Modali(Sub() p.Form.msFileSalvaConNome.PerformClick(), Sub() Scegli(decimo))
		Assert.Equal({decimo}.Concat(attesi.Take(8)), FileRecenti())
	End Sub

	<Fact>
	Public Sub ImportMergesAnOpcIoIniFileByName()
		p.Nuovo()
		p.Esegui(Recente(Progetto()))
		Dim dati As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(ProgettoTests).Assembly.Location), "..", "..", "..", "Dati", "OPC_IO.INI"))
		Modali(Sub() p.Form.msFileImporta.PerformClick(), Sub() Scegli(dati))
		p.Esegui(Sub()
					 Assert.True(modMain.IsModificato)
					 Assert.EndsWith("*", p.Form.Text)
					 Assert.Equal(2, modConnessioni.Connessioni.Count)
					 Dim c As Connessione = modConnessioni.ConnessioneDalNome("C")
					 Assert.Equal("127.0.0.2", c.HostRemoto)
					 Assert.Equal(5021, c.PortaRemota)
					 Dim d As Dispositivo = c.DispositivoDalNome("D")
					 Assert.Equal(7, d.Indirizzo)
					 Assert.Equal(20, d.MaxByteData)
					 ' V1 is rebuilt from the file and keeps its refresh time and state; V2, not in the
					 ' file, goes; V3 is new.
					 Assert.Equal(2, d.Variabili.Count)
					 Dim v1 As Variabile = d.VariabileDalNome("V1")
					 Assert.Equal(3, v1.Tipo)
					 Assert.Equal(11, v1.Indirizzo)
					 Assert.Equal("Livello", v1.Descrizione)
					 Assert.Equal(500, v1.RefreshTime)
					 Assert.False(v1.Attivo)
					 Dim v3 As Variabile = d.VariabileDalNome("V3")
					 Assert.Equal(1000, v3.RefreshTime)
					 Assert.True(v3.Attivo)
					 Dim s As Connessione = modConnessioni.ConnessioneDalNome("S")
					 Assert.Equal(TipiConnessione.ConnCOM, s.TipoConnessione)
					 Assert.Equal(19200, s.BaudRate)
					 Assert.Equal(3, s.PortaCOM)
					 Assert.Equal(2, s.DispositivoDalNome("S1").Indirizzo)
				 End Sub)
		Using opc As New ClienteOPC
			Dim lista As String = opc.Comando("list")
			Assert.Contains("C.D.V3" & vbTab, lista)
			Assert.Contains("S.S1.P" & vbTab, lista)
			Assert.DoesNotContain("C.D.V2" & vbTab, lista)
		End Using
	End Sub

	<Fact>
	Public Sub AnImportFileThatCannotBeReadShowsItsMessageAndChangesNothing()
		p.Nuovo()
		Dim file As String = Progetto()
		p.Esegui(Recente(file))
		Dim cartella As String = Path.Combine(Path.GetTempPath(), System.Guid.NewGuid.ToString("N"))
		Directory.CreateDirectory(cartella)
		Dim dati As String = Path.Combine(cartella, "OPC_IO.INI")
		IO.File.Copy(file, dati)
		Dim testo As String = Nothing
		Modali(Sub() p.Form.msFileImporta.PerformClick(), Sub() Scegli(dati), Sub() testo = Rispondi(DialogResult.OK))
		Assert.Equal(Configurazione.App.Nome & ":OK", testo)
		p.Esegui(Sub()
					 Assert.False(modMain.IsModificato)
					 Assert.Equal(2, modConnessioni.ConnessioneDalNome("C").DispositivoDalNome("D").Variabili.Count)
				 End Sub)
	End Sub

	''' <summary>
	''' A second program, with settings and a project of its own, as a user starts it again: the last
	''' project opens, the driver starts, and at the exit (its last OPC client leaving, with "exit with
	''' no client" on) the window, columns, recent files and toggles that came back are kept.
	''' </summary>
	<Fact>
	Public Sub PreferencesAreKeptAtExitAndComeBackAtTheNextStart()
		Dim cartella As String = Path.Combine(Path.GetTempPath(), System.Guid.NewGuid.ToString("N"))
		Dim nome As String = Global.Landador.Res.CommonRes.OPCServerIOFileName
		Dim impostazioni As String = Path.Combine(cartella, Global.Landador.Res.CommonRes.CompanyName, nome, nome & ".ini")
		Directory.CreateDirectory(Path.GetDirectoryName(impostazioni))
		Dim file As String = Progetto(porta:=PortaLibera())
		Dim s As New Settings
		s.SettingsFinestra = New ImpostazioniFinestra With {.Left = 40, .Top = 30, .Width = 700, .Height = 500, .PosSplitter = 150,
			.lvLogColumnsWidths = {101, 102, 103}, .lvVarColumnsWidths = {110, 111, 112, 113, 114, 115, 116, 117, 118, 119}}
		s.FileRecenti = New ArrayList From {file, Path.Combine(cartella, "manca" & AssemblyVersion.ProjectExtension)}
		s.CaricaUltimaConf = True
		s.Avviato = True
		s.AvviaRidotto = True
		s.ExitWithNoClient = True
		s.MonitorMode = False
		s.Save(impostazioni)

		Dim porta As Integer = PortaLibera()
		Dim psi As New ProcessStartInfo("mono", """" & GetType(modMain).Assembly.Location & """") With {.UseShellExecute = False}
		psi.EnvironmentVariables("XDG_CONFIG_HOME") = cartella
		psi.EnvironmentVariables("TMPDIR") = cartella
		psi.EnvironmentVariables("WTOPCSVR_PORT") = porta.ToString
		Using pr As Process = Process.Start(psi)
			Try
				Dim client As TcpClient = Nothing
				Dim fine As DateTime = Now.AddSeconds(60)
				Do Until client IsNot Nothing
					Try
						client = New TcpClient("127.0.0.1", porta)
					Catch ex As SocketException
						If Now > fine OrElse pr.HasExited Then Throw
						Threading.Thread.Sleep(200)
					End Try
				Loop
				Using client
					client.ReceiveTimeout = 10000
					Dim r As New StreamReader(client.GetStream)
					Dim w As New StreamWriter(client.GetStream) With {.AutoFlush = True, .NewLine = vbLf}
					Do
						w.WriteLine("read StartCommunication")
						If r.ReadLine() = "StartCommunication" & vbTab & "True" & vbTab & "192" Then Exit Do
						If Now > fine Then Throw New TimeoutException("the driver did not start")
						Threading.Thread.Sleep(200)
					Loop
					w.WriteLine("read C.D.V2")
					Assert.StartsWith("C.D.V2" & vbTab, r.ReadLine())
					w.WriteLine("quit")
					Assert.Equal("bye", r.ReadLine())
				End Using
				Assert.True(pr.WaitForExit(30000), "the program did not end")
			Finally
				If Not pr.HasExited Then pr.Kill()
			End Try
		End Using

		Dim letto As Settings = Settings.Restore(impostazioni)
		With letto.SettingsFinestra
			Assert.Equal({40, 30, 700, 500, 150}, {.Left, .Top, .Width, .Height, .PosSplitter})
			Assert.Equal(s.SettingsFinestra.lvLogColumnsWidths, .lvLogColumnsWidths)
			Assert.Equal(s.SettingsFinestra.lvVarColumnsWidths, .lvVarColumnsWidths)
		End With
		Assert.Equal({file}, letto.FileRecenti.Cast(Of String))
		Assert.Equal({True, True, True, True, False}, {letto.CaricaUltimaConf, letto.Avviato, letto.AvviaRidotto, letto.ExitWithNoClient, letto.MonitorMode})
	End Sub

	<Fact>
	Public Sub ExitAsksToSaveAModifiedProjectAndCancelStays()
		p.Nuovo()
		p.Esegui(Recente(Progetto()))
		p.Esegui(Sub() modMain.SetModificato())
		Dim impostazioni As String = p.Esegui(Function() modMain.FileImpostazioni)
		If IO.File.Exists(impostazioni) Then IO.File.Delete(impostazioni)
		Assert.Equal(Global.Landador.My.Resources.TestiCommon.strModifiche2 & ":Yes No Cancel",
					 RispostaA(Sub() p.Form.msFileEsci.PerformClick(), DialogResult.Cancel))
		p.Esegui(Sub() Assert.True(p.Form.Visible AndAlso modMain.IsModificato))
		' Nothing was decided: the preferences are saved only on the way out.
		Assert.False(IO.File.Exists(impostazioni))
	End Sub

	<Fact>
	Public Sub ExitWithOpcClientsAsksThemToLeaveThenWhetherToCloseAnyway()
		p.Nuovo()
		Using opc As New ClienteOPC
			Dim testo As String = Nothing
			Dim inizio As DateTime = Now
			Modali(Sub() p.Form.msFileEsci.PerformClick(), Sub() testo = Rispondi(DialogResult.No))
			' The client leaves only once the answer has cleared the closing flag, not while the box closes.
			p.Attendi(Function() Not modMain.Chiusura)
			Assert.Equal(Global.Landador.My.Resources.TestiCommon.strOPCServer3 & ":Yes No", testo)
			Assert.True((Now - inizio).TotalSeconds >= 4, "the clients were not given time to leave")
			' The client was asked to disconnect; it stayed, and the program too.
			Assert.Equal("disconnect", opc.Comando("read StartCommunication"))
			Assert.Equal(1, p.Esegui(Function() Global.Landador.OPC.NumbrClientConnections))
		End Using
		' No: leaving now does not close the program.
		p.Attendi(Function() Global.Landador.OPC.NumbrClientConnections = 0)
		Threading.Thread.Sleep(500)
		Assert.True(p.Esegui(Function() p.Form.Visible AndAlso Not p.Form.IsDisposed))
	End Sub

End Class
