Imports System.Net
Imports System.Net.Sockets
Imports Landador.Configurazione
Imports Landador.Finestre
Imports Color = System.Drawing.Color
Imports TC = Landador.My.Resources.TestiCommon

''' <summary>
''' The Help menu: check for updates (against stubs/update-server.sh reached through http_proxy),
''' registration (software code and dongle dialogs), About and the help topics.
''' </summary>
<Collection("Programma")>
Public Class AiutoTests
	Implements IDisposable
	Private ReadOnly p As Programma

	Public Sub New(ByVal programma As Programma)
		p = programma
	End Sub

	''' <summary>Closes what a failed test left open and puts back the settings the tests change.</summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Nothing)
		p.Esegui(Sub()
					 For Each f As Form In Application.OpenForms.OfType(Of Form).Where(Function(x) x IsNot p.Form AndAlso x.Visible).ToList
						 f.DialogResult = DialogResult.OK
					 Next
					 modMain.Setting.SoftwareLicence = False
				 End Sub)
	End Sub

#Region "Aiuti"
	''' <summary>Starts an action on the UI thread that opens modal forms; Fine waits for its end.</summary>
	Private Function Avvia(ByVal a As Action) As IAsyncResult
		Return p.Form.BeginInvoke(a)
	End Function

	Private Sub Fine(ByVal r As IAsyncResult)
		Assert.True(r.AsyncWaitHandle.WaitOne(10000), "the action did not end")
		p.Form.EndInvoke(r)
	End Sub

	''' <summary>Waits for a visible open form of type T other than escluso.</summary>
	Private Function Aperto(Of T As Form)(Optional ByVal escluso As Form = Nothing) As T
		Dim f As T = Nothing
		p.Attendi(Function()
					  f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible AndAlso x IsNot escluso)
					  Return f IsNot Nothing
				  End Function)
		Return f
	End Function

	''' <summary>Points the program's web requests at a proxy on the port (the http_proxy setting).</summary>
	Private Shared Sub Proxy(ByVal porta As Integer)
		Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & porta)
		WebRequest.DefaultWebProxy = WebRequest.GetSystemWebProxy()
	End Sub

	''' <summary>stubs/update-server.sh serving a version, as the program's proxy.</summary>
	Private Class ServerAggiornamenti
		Implements IDisposable
		Private ReadOnly mProcesso As Process

		Public Sub New(ByVal maggiore As Integer, ByVal minore As Integer, ByVal beta As Integer)
			Dim porta As Integer = PortaLibera()
			Dim script As String = IO.Path.GetFullPath(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(AiutoTests).Assembly.Location),
				"..", "..", "..", "..", "stubs", "update-server.sh"))
			mProcesso = Process.Start(New ProcessStartInfo("sh", String.Format("""{0}"" {1} {2} {3} {4}", script, porta, maggiore, minore, beta)) With {
				.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
			mProcesso.BeginOutputReadLine()
			mProcesso.BeginErrorReadLine()
			Dim fine As DateTime = Now.AddSeconds(10)
			Do
				Try
					Using c As New TcpClient("127.0.0.1", porta)
					End Using
					Exit Do
				Catch ex As SocketException
					If Now > fine Then Throw
					Threading.Thread.Sleep(50)
				End Try
			Loop
			Proxy(porta)
		End Sub

		Public Sub Dispose() Implements IDisposable.Dispose
			' TERM lets the script stop its server and remove its folder.
			Process.Start("kill", "-TERM " & mProcesso.Id).WaitForExit()
			mProcesso.WaitForExit(5000)
		End Sub
	End Class

	''' <summary>Opens Help > Check for updates, waits for its answer, clicks Download if asked, and closes it; returns the label and the Download button's text (Nothing when hidden).</summary>
	Private Function Aggiornamenti(Optional ByVal scarica As Boolean = False) As String()
		Dim r As IAsyncResult = Avvia(Sub() p.Form.msAiutoUpdate.PerformClick())
		Dim f As frmUpdate = Aperto(Of frmUpdate)()
		p.Attendi(Function() f.lbl.Text <> TC.UpdateCheck, 15000)
		Dim esito() As String = p.Esegui(Function() New String() {f.lbl.Text, If(f.btnDownload.Visible, f.btnDownload.Text, Nothing)})
		If scarica Then p.Esegui(Sub() f.btnDownload.PerformClick())
		p.Esegui(Sub() f.btnChiudi.PerformClick())
		Fine(r)
		Return esito
	End Function

	''' <summary>Runs the test with the proxy setting it makes, then puts the program's back.</summary>
	Private Shared Sub ConProxy(ByVal prova As Action)
		Dim proxy As IWebProxy = WebRequest.DefaultWebProxy
		Try
			prova()
		Finally
			Environment.SetEnvironmentVariable("http_proxy", Nothing)
			WebRequest.DefaultWebProxy = proxy
		End Try
	End Sub
#End Region

#Region "Aggiornamenti"
	''' <summary>
	''' The newer version is offered; Download hands the served URL to xdg-open (here one of the
	''' test's own, first on PATH, that records its argument) and the program goes on.
	''' </summary>
	<Fact>
	Public Sub CheckForUpdatesOffersTheNewerVersionAndDownloadOpensIt()
		p.Nuovo()
		Dim cartella As String = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)
		IO.Directory.CreateDirectory(cartella)
		Dim opener As String = IO.Path.Combine(cartella, "xdg-open")
		IO.File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$@"" > ""$0.tmp"" && mv ""$0.tmp"" ""$0.url""" & vbLf)
		Process.Start("chmod", "+x """ & opener & """").WaitForExit()
		Dim path As String = Environment.GetEnvironmentVariable("PATH")
		Environment.SetEnvironmentVariable("PATH", cartella & ":" & path)
		Try
			ConProxy(Sub()
						 Using s As New ServerAggiornamenti(App.VersioneMaggiore, App.VersioneMinore + 1, 3)
							 Dim esito() As String = Aggiornamenti(True)
							 Assert.Equal(TC.UpdateNewVersion, esito(0))
							 Assert.Equal("Download " & App.Descrizione & " " & App.VersioneMaggiore & "." & (App.VersioneMinore + 1).ToString("00") & " (Beta 3)", esito(1))
						 End Using
					 End Sub)
			p.Attendi(Function() IO.File.Exists(opener & ".url"))
			Assert.Equal("http://www.vendor.example/Software/ZNET3/OPCServerIO_setup.exe", IO.File.ReadAllText(opener & ".url").Trim)
			Assert.True(p.Esegui(Function() p.Form.Visible))
		Finally
			Environment.SetEnvironmentVariable("PATH", path)
			IO.Directory.Delete(cartella, True)
		End Try
	End Sub

	''' <summary>
	''' Versions compare as major, minor, then beta, a release (beta 0) after its betas; only a
	''' strictly newer one is offered.
	''' </summary>
	<Fact>
	Public Sub OnlyAStrictlyNewerVersionIsOffered()
		p.Nuovo()
		Dim magg As Integer = App.VersioneMaggiore, min As Integer = App.VersioneMinore
		ConProxy(Sub()
					 For Each v() As Integer In {New Integer() {magg, min, 0}, New Integer() {magg, min, 5}, New Integer() {magg, min - 1, 0}}
						 Using s As New ServerAggiornamenti(v(0), v(1), v(2))
							 Dim esito() As String = Aggiornamenti()
							 Assert.Equal(TC.UpdateNoNewVersion, esito(0))
							 Assert.Null(esito(1))
						 End Using
					 Next
					 ' The major version outweighs the minor; a release has no beta suffix.
					 Using s As New ServerAggiornamenti(magg + 1, 0, 0)
						 Assert.Equal("Download " & App.Descrizione & " " & (magg + 1) & ".00", Aggiornamenti()(1))
					 End Using
				 End Sub)
	End Sub

	''' <summary>
	''' No server: the error text. Close while the host has not answered aborts the request
	''' (the connection drops long before the 10 s timeout); Close while the answer is being
	''' read lets it end with nobody to receive it, and the program goes on.
	''' </summary>
	<Fact>
	Public Sub UpdateErrorsAndCloseDuringTheRequest()
		p.Nuovo()
		ConProxy(Sub()
					 Proxy(PortaLibera())
					 Assert.Equal(TC.UpdateError, Aggiornamenti()(0))

					 Dim l As New TcpListener(IPAddress.Loopback, 0)
					 l.Start()
					 Try
						 Proxy(DirectCast(l.LocalEndpoint, IPEndPoint).Port)
						 For Each risponde As Boolean In {False, True}
							 Dim r As IAsyncResult = Avvia(Sub() p.Form.msAiutoUpdate.PerformClick())
							 Dim f As frmUpdate = Aperto(Of frmUpdate)()
							 Using c As TcpClient = l.AcceptTcpClient()
								 Dim s As NetworkStream = c.GetStream
								 s.Read(New Byte(4095) {}, 0, 4096)
								 Dim corpo() As Byte = Text.Encoding.UTF8.GetBytes("<ApplicationUpdate><MaiorVersion>99</MaiorVersion></ApplicationUpdate>")
								 If risponde Then
									 Dim testa() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: " & corpo.Length & vbCrLf & vbCrLf)
									 s.Write(testa, 0, testa.Length)
									 s.Write(corpo, 0, 10)
									 Threading.Thread.Sleep(500)
								 End If
								 Dim inizio As DateTime = Now
								 p.Esegui(Sub() f.btnChiudi.PerformClick())
								 Fine(r)
								 Assert.False(p.Esegui(Function() f.Visible))
								 If risponde Then
									 s.Write(corpo, 10, corpo.Length - 10)
									 Threading.Thread.Sleep(1000)
								 Else
									 s.ReadTimeout = 5000
									 Assert.Equal(0, s.Read(New Byte(0) {}, 0, 1))
									 Assert.True((Now - inizio).TotalSeconds < 5)
								 End If
							 End Using
						 Next
					 Finally
						 l.Stop()
					 End Try
					 Assert.True(p.Esegui(Function() p.Form.Visible))
				 End Sub)
	End Sub
#End Region

#Region "Registrazione"
	<Fact>
	Public Sub RegistrationShowsTheCodeRefusesAWrongOneAndSwitchesToTheDongle()
		p.Nuovo()
		Dim errato As String = "0AB1-CD2E-F3GH-4JK5-LM6N-P7QR-8TUV-9WXY"
		p.Esegui(Sub() modMain.Setting.SoftwareLicence = True)
		Dim r As IAsyncResult = Avvia(Sub() p.Form.msAiutoRegistrazione.PerformClick())
		Dim f As frmRegistrazione = Aperto(Of frmRegistrazione)()
		p.Esegui(Sub()
					 ' The installation code: application id, volume serial, version.
					 Dim codice As String = f.txtCodiceInstallazione.Text
					 Assert.Equal(modMain.lSW.InstallationCode, codice)
					 Dim b() As Byte = Base32.Base32ToBytes(Base32.TogliSeparatore(codice))
					 Assert.Equal(AssemblyVersion.ApplicationID, Base32.BytesToString(b).Substring(0, 8))
					 Assert.Equal(New Byte() {CByte(App.VersioneMaggiore), CByte(App.VersioneMinore)}, b.Skip(16).ToArray)
					 f.btnCopia.PerformClick()
					 Assert.Equal(codice, Clipboard.GetText)

					 f.txtCodiceRegistrazione.Text = errato
					 f.btnRegistra.PerformClick()
					 Assert.Equal(TC.RegistrazioneError & vbCrLf & TC.strDemoMode, f.lblLicenceType.Text)
					 Assert.Equal(Color.Red, f.lblLicenceType.ForeColor)
					 Assert.Equal("***", f.lblPunti.Text)
					 Assert.False(modMain.lSW.IsLicenced)

					 Clipboard.SetText(errato.Replace("0", "1"))
					 f.btnAppuntiFrom.PerformClick()
					 Assert.Equal(errato.Replace("0", "1"), f.txtCodiceRegistrazione.Text)
					 f.btnTipoLicenza.PerformClick()
				 End Sub)
		Dim d As frmRegMx = Aperto(Of frmRegMx)()
		p.Esegui(Sub()
					 Assert.False(modMain.Setting.SoftwareLicence)
					 Assert.Equal(modMain.PuntiApp.ToString, d.lblPuntiApp.Text)
					 Assert.Equal(App.VersioneFormattata, d.lblVersioneApp.Text)
					 Assert.Equal("************", d.lblUser.Text)
					 Assert.Equal("***", d.lblPunti.Text)
					 Assert.Equal("**.**", d.lblVersioneMax.Text)
					 d.btnTipoLicenza.PerformClick()
				 End Sub)
		Dim f2 As frmRegistrazione = Aperto(Of frmRegistrazione)(f)
		p.Esegui(Sub()
					 Assert.True(modMain.Setting.SoftwareLicence)
					 f2.cmdOK.PerformClick()
				 End Sub)
		Fine(r)
	End Sub

	''' <summary>
	''' No made-up code registers; the installation code stays the same for this machine however
	''' it was encoded, and one of another machine is replaced.
	''' </summary>
	<Fact>
	Public Sub SoftwareLicenceRefusesWrongCodesAndKeepsTheInstallationCode()
		Dim l As New LicenzaSW
		For Each codice As String In {"0AB1-CD2E-F3GH-4JK5-LM6N-P7QR-8TUV-9WXY", String.Empty}
			l.Register(codice)
			Assert.False(l.IsLicenced)
			Assert.Equal(LicenzaSW.LicenceTypeEnum.LicenseNone, l.LicenceType)
			Assert.False(l.CheckLicense(0))
		Next

		Dim codice1 As String = l.InstallationCode
		Assert.Equal(39, codice1.Length)
		Assert.Equal(codice1, l.InstallationCode)
		Dim altra As New LicenzaSW
		Dim codice2 As String = altra.InstallationCode
		Assert.Equal(Base32.Base32ToBytes(Base32.TogliSeparatore(codice1)), Base32.Base32ToBytes(Base32.TogliSeparatore(codice2)))
		altra.InstallationCode = codice1
		Assert.Equal(codice1, altra.InstallationCode)

		Dim b() As Byte = Base32.Base32ToBytes(Base32.TogliSeparatore(codice1))
		b(8) = CByte(Asc("Z"))
		Dim estraneo As String = Base32.InserisciSeparatore(Base32.BytesToBase32(b))
		altra.InstallationCode = estraneo
		Assert.NotEqual(estraneo, altra.InstallationCode)
		Assert.Equal(Base32.Base32ToBytes(Base32.TogliSeparatore(codice1)), Base32.Base32ToBytes(Base32.TogliSeparatore(altra.InstallationCode)))
	End Sub

	<Fact>
	Public Sub WithoutADongleThereIsNoLicence()
		Dim m As New LicenzaMx(AssemblyVersion.AppID)
		Assert.False(m.IsLicenced)
		Assert.Equal(0, m.Punti)
		Assert.Equal(0, m.MajorVersionMax)
		Assert.Equal(String.Empty, m.User)
		Assert.False(m.CheckLicense(0))
		Assert.False(p.Esegui(Function() modMain.LicenzaOK()))
	End Sub
#End Region

	<Fact>
	Public Sub AboutShowsTheApplication()
		Dim r As IAsyncResult = Avvia(Sub() p.Form.msAiutoAbout.PerformClick())
		Dim f As frmAbout = Aperto(Of frmAbout)()
		p.Esegui(Sub()
					 Assert.NotNull(f.picLogo.Image)
					 Assert.Equal(App.Descrizione, f.lblApplicationName.Text)
					 Assert.EndsWith(App.Descrizione, f.Text)
					 Assert.Equal(App.VersioneFormattata & If(App.Build > 0, " (Beta " & App.Build & ")", ""), f.lblVersion.Text)
					 Assert.Equal(App.Azienda, f.lblCompany.Text)
					 Assert.Equal(App.Copyright, f.lblCopyright.Text)
					 Assert.Equal(Res.CommonRes.CompanyWEB, f.lblWeb.Text)
					 Assert.Equal(Res.CommonRes.CompanyEmail, f.lblEmail.Text)
					 f.btnOK.PerformClick()
				 End Sub)
		Fine(r)
	End Sub

	''' <summary>Answers the message box that the action opens; returns what Help.ShowHelp wrote to the error output.</summary>
	Private Function Guida(ByVal apri As Action) As String
		Dim prima As IO.TextWriter = Console.Error
		Dim scritto As New IO.StringWriter
		Console.SetError(scritto)
		Try
			p.Messaggio(apri, DialogResult.OK)
		Finally
			Console.SetError(prima)
		End Try
		Return scritto.ToString
	End Function

	''' <summary>
	''' The menu and a dialog's Help button ask for the help file (and the dialog's topic); with no
	''' help file, Help.ShowHelp's message says the viewer could not load it. (The toolbar button
	''' goes through ToolStrip.ItemClicked, which Mono's PerformClick does not raise.)
	''' </summary>
	<Fact>
	Public Sub HelpAsksForTheFileAndTopic()
		p.Nuovo()
		Dim chm As String = App.GetFileApp(Estensioni.Chm)
		Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", "visore-assente")
		Assert.Contains("""" & chm & """", Guida(Sub() p.Form.msAiutoGuida.PerformClick()))
		p.Esegui(Sub() modMain.Setting.SoftwareLicence = True)
		Dim r As IAsyncResult = Avvia(Sub() p.Form.msAiutoRegistrazione.PerformClick())
		Dim f As frmRegistrazione = Aperto(Of frmRegistrazione)()
		Assert.Contains("""" & chm & "::/Licenza.htm""", Guida(Sub() f.btnHelp.PerformClick()))
		p.Esegui(Sub() f.cmdOK.PerformClick())
		Fine(r)
	End Sub

End Class

