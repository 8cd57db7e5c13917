Imports System.IO
Imports Landador.Driver

''' <summary>
''' The program's start: the main window, the log, a project file read and written through the
''' File menu, and the OPC items it publishes.
''' </summary>
<Collection("Programma")>
Public Class AvvioTests
	Private ReadOnly p As Programma

	Public Sub New(ByVal programma As Programma)
		p = programma
	End Sub

	<Fact>
	Public Sub TheMainWindowOpensWithItsParts()
		p.Esegui(Sub()
					 Dim f = p.Form
					 Assert.True(f.TV.Visible AndAlso f.lvVariabili.Visible AndAlso f.ts.Visible AndAlso f.mnuStrip.Visible)
					 Assert.Equal(2, f.TabControl.TabPages.Count)
					 Assert.Equal(10, f.lvVariabili.Columns.Count)
					 Assert.Equal(3, f.LogOutput.Columns.Count)
					 Assert.StartsWith("  " & Configurazione.App.Descrizione & " - ", f.Text)
					 Assert.NotNull(f.msFileNuovo.Image)
				 End Sub)
		' The status bar clock runs.
		Dim ora As String = p.Esegui(Function() p.Form.sbpOra.Text)
		p.Attendi(Function() p.Form.sbpOra.Text <> ora, 3000)
	End Sub

	''' <summary>Minimised under a window manager, the window hides to the tray; one double click on the icon brings it back.</summary>
	<Fact>
	Public Sub OneDoubleClickOnTheTrayIconRestoresTheMinimisedWindow()
		Using wm As Process = Process.Start(New ProcessStartInfo("openbox") With {.UseShellExecute = False})
			Try
				' Asked until openbox, starting, takes the request.
				p.Attendi(Function()
							  If p.Form.Visible Then p.Form.WindowState = FormWindowState.Minimized
							  Return Not p.Form.Visible
						  End Function)
				Dim doppioClic = GetType(NotifyIcon).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
				p.Esegui(Sub() doppioClic.Invoke(p.Form.NI, {EventArgs.Empty}))
				p.Attendi(Function() p.Form.WindowState = FormWindowState.Normal)
				Threading.Thread.Sleep(1000)
				Assert.True(p.Esegui(Function() p.Form.Visible AndAlso p.Form.WindowState = FormWindowState.Normal))
			Finally
				wm.Kill()
			End Try
		End Using
	End Sub

	''' <summary>The list shows the newest line first and keeps only the latest; the file keeps every line.</summary>
	<Fact>
	Public Sub TheLogWritesToItsFileAndList()
		Dim riga As String = "prova di log " & System.Guid.NewGuid.ToString
		Dim inLista As Func(Of String, Boolean) = Function(t) p.Form.LogOutput.Items.Cast(Of ListViewItem).Any(Function(i) i.SubItems(2).Text = t)
		p.Esegui(Sub() modMain.Logger.WriteInfo(riga))
		p.Attendi(Function() inLista(riga))
		Assert.Equal(riga, p.Esegui(Function() p.Form.LogOutput.Items(0).SubItems(2).Text))
		p.Esegui(Sub()
					 For i As Integer = 1 To 600
						 modMain.Logger.WriteInfo(riga & " " & i)
					 Next
					 Assert.InRange(p.Form.LogOutput.Items.Count, 1, 600)
					 Assert.False(inLista(riga))
					 Assert.Equal(riga & " 600", p.Form.LogOutput.Items(0).SubItems(2).Text)
				 End Sub)
		Using r As New StreamReader(New FileStream(modMain.FileLog, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
			Dim testo As String = r.ReadToEnd
			Assert.Contains(vbTab & riga & vbLf, testo.Replace(vbCrLf, vbLf))
			Assert.Contains(riga & " 600", testo)
			' The run started with the log's own line.
			Assert.Contains(vbTab & "Info" & vbTab & "Log - Debug", testo)
		End Using
	End Sub

	<Fact>
	Public Sub AProjectOpensFromTheRecentFilesMenuAndIsSavedBack()
		p.Nuovo()
		Dim file As String = Path.Combine(Path.GetTempPath(), "avvio" & System.Guid.NewGuid.ToString("N") & AssemblyVersion.ProjectExtension)
		IO.File.WriteAllText(file, String.Join(vbLf,
			"[General]", "Version=2.8.0.0", "AppName=OPC Server IO", "NumConn=1",
			"[Connessione0]", "Name=C", "ConnType=0", "RemoteHost=127.0.0.1", "RemotePort=5020", "NumDisp=1",
			"[Dispositivo0-0]", "Name=D", "Address=1", "NumVar=2",
			"[Variabile0-0-0]", "Name=V1", "Type=4", "Address=1", "DataType=1",
			"[Variabile0-0-1]", "Name=V2", "Type=4", "Address=3", "DataType=4"))
		p.Esegui(Sub()
					 p.Form.FileRecenti = New ArrayList From {file}
					 p.Form.msFileProgettiRecenti.DropDownItems(0).PerformClick()
				 End Sub)
		p.Esegui(Sub()
					 Dim c As Connessione = modConnessioni.ConnessioneDalNome("C")
					 Assert.Equal(1, modConnessioni.Connessioni.Count)
					 Assert.Equal("127.0.0.1", c.HostRemoto)
					 Dim d As Dispositivo = c.DispositivoDalNome("D")
					 Assert.Equal(2, d.Variabili.Count)
					 Assert.EndsWith(file, p.Form.Text)
				 End Sub)
		Using opc As New ClienteOPC
			Dim lista As String = opc.Comando("list")
			Assert.Contains("StartCommunication" & vbTab, lista)
			Assert.Contains("C.Refresh" & vbTab, lista)
			Assert.Contains("C.D.V1" & vbTab, lista)
			Assert.Contains("C.D.V2" & vbTab, lista)
		End Using

		' Saved back, the file holds the same project.
		IO.File.Delete(file)
		p.Esegui(Sub() p.Form.msFileSalva.PerformClick())
		Dim testo As String = IO.File.ReadAllText(file)
		Assert.Contains("AppName=OPC Server IO", testo)
		Assert.Contains("Name=V2", testo)
		Assert.Contains("RemotePort=5020", testo)
	End Sub

End Class

''' <summary>The single instance: a second start hands over to the running program and ends.</summary>
<Collection("Programma")>
Public Class SecondaIstanzaTests
	Private ReadOnly p As Programma

	Public Sub New(ByVal programma As Programma)
		p = programma
	End Sub

	<Fact>
	Public Sub ASecondStartEndsAtOnce()
		Dim exe As String = GetType(modMain).Assembly.Location
		Using pr As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
			Assert.True(pr.WaitForExit(20000))
			Assert.Equal(0, pr.ExitCode)
		End Using
		Assert.True(p.Esegui(Function() p.Form.Visible))
	End Sub
End Class
