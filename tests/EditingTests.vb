Imports Landador.Controlli
Imports Landador.Driver
Imports Landador.Finestre
Imports Landador.RegularExpressions

''' <summary>
''' Editing the project through the program's dialogs and its Edit menu: connections, devices and
''' variables added, edited and deleted; variables cut, copied, pasted and moved; the options and
''' log options; the Tools toggles kept across a restart.
''' </summary>
<Collection("Programma")>
Public Class EditingTests
	''' <summary>
	''' The same program instance serves every test in the "Programma" collection, so each test
	''' leaves global settings as it found them.
	''' </summary>
	Private ReadOnly p As Programma

	Public Sub New(ByVal programma As Programma)
		p = programma
	End Sub

#Region "Aiuti"
	''' <summary>A TCP link C (nothing listens on its port) with devices D1 (V1 at 1, V2 at 3, V3 at 7) and D2 (empty).</summary>
	Private Function Progetto() As Connessione
		Return p.Esegui(Function()
							' PortaLibera gives a port nothing listens on, so a started driver
							' cannot reach C. The numbers after each variable's address are its
							' data type and refresh time.
							Dim c As Connessione = modConnessioni.AggiungiConnessione(New Connessione With {.Nome = "C", .HostRemoto = "127.0.0.1", .PortaRemota = PortaLibera()})
							Dim d1 As Dispositivo = c.AggiungiDispositivo(New Dispositivo With {.Nome = "D1", .Indirizzo = 1})
							c.AggiungiDispositivo(New Dispositivo With {.Nome = "D2", .Indirizzo = 2})
							d1.AggiungiVariabile(New Variabile("V1", 4, 1, 1, 1000, True, "", ""))
							d1.AggiungiVariabile(New Variabile("V2", 4, 3, 4, 1000, True, "", ""))
							d1.AggiungiVariabile(New Variabile("V3", 4, 7, 1, 1000, True, "", ""))
							Return c
						End Function)
	End Function

	''' <summary>Selects a tree node and gives the tree the focus, as a click on it does.</summary>
	Private Sub SuAlbero(ByVal n As TreeNode)
		p.Esegui(Sub()
					 p.Form.TV.SelectedNode = n
					 ' The Edit menu commands act on whichever control has the focus: with the
					 ' tree focused, Elimina deletes the selected node, as the delete test shows.
					 p.Form.ActiveControl = p.Form.TV
				 End Sub)
	End Sub

	''' <summary>Selects a device and, in its list, the named variables, with the focus on the list.</summary>
	Private Sub SuLista(ByVal d As Dispositivo, ByVal ParamArray nomi() As String)
		p.Esegui(Sub()
					 p.Form.TV.SelectedNode = d
					 p.Form.ActiveControl = p.Form.lvVariabili
					 For Each it As ListViewItem In p.Form.lvVariabili.Items
						 ' Every item is set, so items not named are deselected; with no names at
						 ' all, the list ends up with nothing selected.
						 it.Selected = nomi.Contains(it.Text)
					 Next
				 End Sub)
	End Sub

	''' <summary>Waits for a visible dialog of type T other than the one given, and runs agisci on it.</summary>
	Private Function Rispondi(Of T As Form)(ByVal agisci As Action(Of T), Optional ByVal escludi As Form = Nothing) As T
		Dim f As T = Nothing
		' The form is looked up anew on every poll. Excluding escludi lets a caller wait for a
		' second dialog of the same type while the first one is still closing.
		p.Attendi(Function()
					  f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible AndAlso x IsNot escludi AndAlso x IsNot p.Form)
					  Return f IsNot Nothing
				  End Function)
		' The action runs through Esegui, on the form found by the last poll.
		p.Esegui(Sub() agisci(f))
		Return f
	End Function

	''' <summary>A variables dialog made and left for the garbage collector.</summary>
	<Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
	Private Shared Sub Abbandona(ByVal d As Dispositivo)
		' The form is made and disposed in a method that is never inlined, so no reference to it
		' is left in the caller's frame when that caller forces a collection.
		Call New frmVariabili(d).Dispose()
	End Sub

	Private Function ListaOPC() As String
		Using opc As New ClienteOPC
			' A new OPC client for each call, so the list reflects the project as it is at that
			' moment.
			Return opc.Comando("list")
		End Using
	End Function

	Private Shared Function Cerca(Of T As Control)(ByVal c As Control, ByVal testo As String) As T
		' Depth first: the first control in tree order with the exact type and text wins, and
		' Nothing comes back when none matches.
		For Each x As Control In c.Controls
			If TypeOf x Is T AndAlso x.Text = testo Then Return DirectCast(x, T)
			Dim y As T = Cerca(Of T)(x, testo)
			If y IsNot Nothing Then Return y
		Next
		Return Nothing
	End Function
#End Region

#Region "Modifiche e opzioni"
	<Fact>
	Public Sub ConnectionsOfEachKindAreAddedAndEditedThroughTheirDialog()
		p.Nuovo()
		' TCP on GPRS: Apply adds it, then OK applies the next change to the link just added.
		p.Dialogo(Of frmConnessioni)(Sub() p.Form.msAddConnessione.PerformClick(),
			Sub(f)
				' OK stays disabled until the dialog holds a valid name.
				Assert.False(f.btnOK.Enabled)
				f.txtNome.Text = "T1"
				f.txtRemoteHost.Text = "127.0.0.1"
				f.chkIsGPRS.Checked = True
				f.btnApplica.PerformClick()
				' After Apply has added the link, Apply is disabled again, and the port set next
				' is written by OK to that same link.
				Assert.False(f.btnApplica.Enabled)
				f.txtRemotePort.Value = 503
				f.btnOK.PerformClick()
			End Sub)
		p.Dialogo(Of frmConnessioni)(Sub() p.Form.msAddConnessione.PerformClick(),
			Sub(f)
				f.txtNome.Text = "U1"
				' Index 1 of the type list is UDP and index 2 is COM, as the asserts below check.
				f.cmbTipoConnessione.SelectedIndex = 1
				f.btnOK.PerformClick()
			End Sub)
		p.Dialogo(Of frmConnessioni)(Sub() p.Form.msAddConnessione.PerformClick(),
			Sub(f)
				f.txtNome.Text = "S1"
				f.cmbTipoConnessione.SelectedIndex = 2
				f.cmbPortaCOM.Text = "3"
				f.cmbBaudrate.SelectedItem = "9600"
				f.cmbDataBits.SelectedItem = "7"
				f.cmbStopBits.SelectedItem = "2"
				f.cmbParità.SelectedIndex = 2
				f.txtModemTelephon.Text = "0123456"
				f.chkModemEnabled.Checked = True
				f.txtModemMaxTime.Value = 45
				f.btnOK.PerformClick()
			End Sub)
		p.Esegui(Sub()
					 Assert.Equal(3, modConnessioni.Connessioni.Count)
					 Dim t As Connessione = modConnessioni.ConnessioneDalNome("T1")
					 Assert.Equal(TipiConnessione.ConnTCP, t.TipoConnessione)
					 Assert.True(t.IsGPRS)
					 Assert.Equal(503, t.PortaRemota)
					 Assert.Equal(TipiConnessione.ConnUDP, modConnessioni.ConnessioneDalNome("U1").TipoConnessione)
					 Dim s As Connessione = modConnessioni.ConnessioneDalNome("S1")
					 Assert.Equal(TipiConnessione.ConnCOM, s.TipoConnessione)
					 Assert.Equal(3, s.PortaCOM)
					 Assert.Equal(9600, s.BaudRate)
					 Assert.Equal(7, s.DataBits)
					 Assert.Equal(DriverIO.StopBitEnum.Two, s.StopBits)
					 Assert.Equal(2, s.Parità)
					 Assert.True(s.ModemEnabled)
					 Assert.Equal("0123456", s.ModemTelephon)
					 Assert.Equal(45, s.ModemTimeout)
					 ' The trailing asterisk in the title marks the project as modified.
					 Assert.EndsWith("*", p.Form.Text)
				 End Sub)
		Dim lista As String = ListaOPC()
		' The OPC list gains tags for each new connection: Refresh for every kind, IPAddress for
		' the GPRS link, Connect and Connected for the serial one.
		For Each item As String In {"T1.Refresh", "T1.IPAddress", "U1.Refresh", "S1.Refresh", "S1.Connect", "S1.Connected"}
			Assert.Contains(item & vbTab, lista)
		Next

		' Properties (what a double click on the node runs) shows the serial link as saved and edits it.
		SuAlbero(p.Esegui(Function() modConnessioni.ConnessioneDalNome("S1")))
		' The dialog opens with the saved values, and OK writes the new baud rate back to the
		' link.
		p.Dialogo(Of frmConnessioni)(Sub() p.Form.msEditProprietà.PerformClick(),
			Sub(f)
				Assert.Equal("0123456", f.txtModemTelephon.Text)
				Assert.Equal("9600", f.cmbBaudrate.SelectedItem)
				f.cmbBaudrate.SelectedItem = "38400"
				f.btnOK.PerformClick()
			End Sub)
		Assert.Equal(38400, p.Esegui(Function() modConnessioni.ConnessioneDalNome("S1").BaudRate))
	End Sub

	<Fact>
	Public Sub DevicesAndVariablesAreAddedAndEditedThroughTheirDialogs()
		p.Nuovo()
		Dim c As Connessione = p.Esegui(Function() modConnessioni.AggiungiConnessione(New Connessione With {.Nome = "C", .HostRemoto = "127.0.0.1"}))
		SuAlbero(c)
		p.Dialogo(Of frmDispositivi)(Sub() p.Form.msAddDispositivo.PerformClick(),
			Sub(f)
				f.txtNome.Text = "D1"
				' 256 disables OK and 7 enables it again.
				f.txtIndirizzo.Text = "256"
				Assert.False(f.btnOK.Enabled)
				f.txtIndirizzo.Text = "7"
				f.cmbMaxRetries.SelectedItem = "5"
				f.txtTimeout.Text = "2000"
				f.txtWatchTime.Text = "40"
				f.txtMaxByteData.Text = "60"
				f.txtRefreshTime.Text = "500"
				f.chkSwapByte.Checked = True
				f.chkSwapDword.Checked = True
				f.chkuRTU_GP.Checked = True
				f.chkuRTU_PC.Checked = True
				' The two micro-RTU options exclude each other, so checking PC clears GP.
				Assert.False(f.chkuRTU_GP.Checked)
				f.btnOK.PerformClick()
			End Sub)
		Dim d As Dispositivo = p.Esegui(Function() c.DispositivoDalNome("D1"))
		p.Esegui(Sub()
					 Assert.Equal(7, d.Indirizzo)
					 Assert.Equal(5, d.Retries)
					 Assert.Equal(2000, d.Timeout)
					 Assert.Equal(40, d.WatchTime)
					 Assert.Equal(60, d.MaxByteData)
					 Assert.Equal(500, d.RefreshTime)
					 ' SwapByte and SwapDword are set, and SwapWord keeps its default.
					 Assert.True(d.SwapByte AndAlso d.SwapDword AndAlso Not d.SwapWord)
					 Assert.True(d.Is_uRTU_PC AndAlso Not d.Is_uRTU_GP)
				 End Sub)
		Assert.Contains("C.D1.DownloadCmd" & vbTab, ListaOPC())

		' A DOUBLE takes addresses 1-65533; a new variable starts on the area's first data type.
		SuAlbero(d)
		' A DOUBLE spans four registers, as the 12-register read in the driver tests shows, so
		' 65533 is the last start that ends by 65536 and 65534 is refused.
		p.Dialogo(Of frmVariabili)(Sub() p.Form.msAddVariabile.PerformClick(),
			Sub(f)
				f.txtNome.Text = "V1"
				f.cmbTipoDati.SelectedValue = CInt(DriverProtocollo.ProtocolDataType.TYPE_DOUBLE)
				f.txtIndirizzo.Text = "65534"
				Assert.False(f.btnOK.Enabled)
				f.txtIndirizzo.Text = "10"
				f.txtRefreshTime.Text = "250"
				f.chkAttivo.Checked = False
				f.txtDescrizione.Text = "temperatura"
				f.txtBadValue.Text = "-1.5"
				f.btnOK.PerformClick()
			End Sub)
		p.Dialogo(Of frmVariabili)(Sub() p.Form.msAddVariabile.PerformClick(),
			Sub(f)
				Assert.Equal(CInt(DriverProtocollo.ProtocolDataType.TYPE_INT), CInt(f.cmbTipoDati.SelectedValue))
				f.txtNome.Text = "V2"
				f.btnOK.PerformClick()
			End Sub)
		p.Esegui(Sub()
					 Dim v1 As Variabile = d.VariabileDalNome("V1")
					 ' 4 is the area the variable was added in, and a new variable keeps it.
					 Assert.Equal(4, v1.Tipo)
					 Assert.Equal(CInt(DriverProtocollo.ProtocolDataType.TYPE_DOUBLE), v1.TipoDati)
					 Assert.Equal(10, v1.Indirizzo)
					 Assert.Equal(250, v1.RefreshTime)
					 Assert.False(v1.Attivo)
					 Assert.Equal("temperatura", v1.Descrizione)
					 Assert.Equal("-1.5", v1.BadValue)
					 Assert.Equal(CInt(DriverProtocollo.ProtocolDataType.TYPE_INT), d.VariabileDalNome("V2").TipoDati)
				 End Sub)
		Assert.Contains("C.D1.V2" & vbTab, ListaOPC())

		' Editing one of two variables shows the scroll bar between them.
		SuLista(d, "V2")
		p.Dialogo(Of frmVariabili)(Sub() p.Form.msEditProprietà.PerformClick(),
			Sub(f)
				' With two variables, the scroll bar runs from 0 to 1 and starts at the index of
				' the edited one.
				Assert.True(f.sb.Visible)
				Assert.Equal(1, f.sb.Maximum)
				Assert.Equal(p.Form.lvVariabili.SelectedItems(0).Index, f.sb.Value)
				' Area 0 holds coils, so the data type follows as BOOLEAN.
				f.cmbTipo.SelectedValue = 0
				f.txtIndirizzo.Text = "5"
				f.btnOK.PerformClick()
			End Sub)
		p.Esegui(Sub() Assert.Equal(CInt(DriverProtocollo.ProtocolDataType.TYPE_BOOLEAN), d.VariabileDalNome("V2").TipoDati))
		' The variables dialog's unused designer parts must not end the program when collected.
		Abbandona(d)
		' Two rounds of collection and finalization, so objects released by the first round's
		' finalizers are finalized too; the main form still visible shows the program survived.
		GC.Collect()
		GC.WaitForPendingFinalizers()
		GC.Collect()
		GC.WaitForPendingFinalizers()
		Assert.True(p.Esegui(Function() p.Form.Visible))
	End Sub

	<Fact>
	Public Sub AConnectionADeviceAndSelectedVariablesAreDeleted()
		p.Nuovo()
		Dim c As Connessione = Progetto()
		Dim altra As Connessione = p.Esegui(Function() modConnessioni.AggiungiConnessione(New Connessione With {.Nome = "K"}))
		Dim d1 As Dispositivo = p.Esegui(Function() c.DispositivoDalNome("D1"))
		' With the focus on the list, Elimina deletes only the selected variables, leaving V2.
		SuLista(d1, "V1", "V3")
		p.Esegui(Sub() p.Form.msEditElimina.PerformClick())
		p.Esegui(Sub()
					 Assert.Equal({"V2"}, d1.Variabili.Values.Cast(Of Variabile).Select(Function(v) v.Nome).ToArray)
					 Assert.Equal(1, p.Form.lvVariabili.Items.Count)
				 End Sub)
		Dim lista As String = ListaOPC()
		Assert.DoesNotContain("C.D1.V1" & vbTab, lista)
		Assert.Contains("C.D1.V2" & vbTab, lista)

		SuAlbero(p.Esegui(Function() c.DispositivoDalNome("D2")))
		p.Esegui(Sub() p.Form.msEditElimina.PerformClick())
		Assert.Null(p.Esegui(Function() c.DispositivoDalNome("D2")))
		Assert.DoesNotContain("C.D2.", ListaOPC())

		SuAlbero(c)
		p.Esegui(Sub() p.Form.msEditElimina.PerformClick())
		p.Esegui(Sub()
					 Assert.Equal(1, modConnessioni.Connessioni.Count)
					 ' Assert.Same checks that the remaining link is the very instance added, not
					 ' an equal copy.
					 Assert.Same(altra, modConnessioni.Connessioni(0))
					 Assert.EndsWith("*", p.Form.Text)
				 End Sub)
		lista = ListaOPC()
		' No tag of C is left in the OPC list.
		Assert.DoesNotContain("C.", lista)
		Assert.Contains("K.Refresh" & vbTab, lista)
	End Sub

	<Fact>
	Public Sub VariablesAreCopiedPastedWithTheConflictDialogAndMoved()
		p.Nuovo()
		Dim c As Connessione = Progetto()
		Dim d1 As Dispositivo = p.Esegui(Function() c.DispositivoDalNome("D1"))
		Dim d2 As Dispositivo = p.Esegui(Function() c.DispositivoDalNome("D2"))
		' D2 already holds a V1, at address 9, so pasting D1's V1 conflicts.
		p.Esegui(Sub() d2.AggiungiVariabile(New Variabile("V1", 4, 9, 1, 1000, True, "", "")))
		SuLista(d1, "V1", "V2")
		p.Esegui(Sub() p.Form.msEditCopia.PerformClick())
		SuAlbero(d2)
		' V1 exists on D2: renamed; V2 goes in as it is.
		p.Dialogo(Of frmCopia)(Sub() p.Form.msEditIncolla.PerformClick(),
			Sub(f)
				' Rename is disabled until a new name is typed.
				Assert.False(f.btnRinomina.Enabled)
				f.txtNome.Text = "V1b"
				f.btnRinomina.PerformClick()
			End Sub)
		Dim nomi As Func(Of Dispositivo, String) = Function(d) String.Join(",", d.Variabili.Values.Cast(Of Variabile).Select(Function(v) v.Nome & "@" & v.Indirizzo).OrderBy(Function(s) s))
		' The original V1 at 9 stays, the pasted one becomes V1b at 1, and V2 goes in unchanged.
		Assert.Equal("V1@9,V1b@1,V2@3", p.Esegui(Function() nomi(d2)))
		Assert.Contains("C.D2.V1b" & vbTab, ListaOPC())

		' Pasted again: V1 overwritten, V2 skipped. Once more, cancelled at the first conflict: the paste
		' stops there (a second dialog would keep the action from ending).
		Dim r As IAsyncResult = p.Form.BeginInvoke(Sub() p.Form.msEditIncolla.PerformClick())
		' The clipboard keeps the list's order, which the column sort may have changed.
		Dim risposta As Action(Of frmCopia) = Sub(f)
												  ' The paste order is not known in advance, so the
												  ' answer goes by the name shown in the dialog.
												  If f.txtNome.Text = "V1" Then f.btnSovrascrivi.PerformClick() Else f.btnSalta.PerformClick()
											  End Sub
		' The inner call answers the first dialog and returns it, and the outer call, excluding
		' that one, waits for and answers the second.
		Rispondi(Of frmCopia)(risposta, Rispondi(Of frmCopia)(risposta))
		' EndInvoke waits until the whole paste has finished.
		p.Form.EndInvoke(r)
		' V1 now has D1's address 1, since it was overwritten.
		Assert.Equal("V1@1,V1b@1,V2@3", p.Esegui(Function() nomi(d2)))
		p.Esegui(Sub() d2.VariabileDalNome("V2").Descrizione = "resta")
		' A change made just before the cancelled paste survives, so no variable was overwritten
		' after the cancel.
		p.Dialogo(Of frmCopia)(Sub() p.Form.msEditIncolla.PerformClick(), Sub(f) f.btnAnnulla.PerformClick())
		Assert.Equal("resta", p.Esegui(Function() d2.VariabileDalNome("V2").Descrizione))

		' A drop without Ctrl: cut from D1, then D2 selected and the clipboard pasted there.
		SuLista(d1, "V3")
		' Cut and paste moves V3: it leaves D1 and its tag moves from C.D1 to C.D2.
		p.Esegui(Sub() p.Form.msEditTaglia.PerformClick())
		SuAlbero(d2)
		p.Esegui(Sub() p.Form.msEditIncolla.PerformClick())
		Assert.Equal("V1@1,V2@3", p.Esegui(Function() nomi(d1)))
		Assert.Contains("V3@7", p.Esegui(Function() nomi(d2)))
		Dim lista As String = ListaOPC()
		Assert.DoesNotContain("C.D1.V3" & vbTab, lista)
		Assert.Contains("C.D2.V3" & vbTab, lista)
	End Sub

	<Fact>
	Public Sub TheOptionsAreAppliedAndMarkTheProjectModified()
		p.Nuovo()
		' The trailing slash is trimmed so the label can be compared with the folder that comes
		' back from the browser.
		Dim cartella As String = IO.Path.GetTempPath().TrimEnd("/"c)
		' The options dialog is modal, so it is opened with BeginInvoke and answered through
		' Rispondi.
		Dim r As IAsyncResult = p.Form.BeginInvoke(Sub() p.Form.msStrumentiOpzioni.PerformClick())
		' Rispondi returns the dialog, so it stays reachable after the folder browser closes.
		Dim o As frmOpzioniGPRS = Rispondi(Of frmOpzioniGPRS)(
			Sub(f)
				f.txtServerRate.Text = "5"
				' 5 is below the allowed server rate, so OK is disabled.
				Assert.False(f.cmdOK.Enabled)
				f.txtServerRate.Text = "250"
				f.rbOutputCoil05.Checked = True
				' The GPRS switch needs the FTP server and user.
				Assert.False(f.chkGPRSEnabled.Enabled)
				' Once the FTP server and user are filled in, the GPRS switch becomes enabled.
				f.txtServerFTP.Text = "127.0.0.1"
				f.txtServerFTPUser.Text = "utente"
				f.txtServerFTPPassword.Text = "segreta"
				f.chkGPRSEnabled.Checked = True
				f.txtCheckInterval.Value = 120
				f.chkApplyBadValue.Checked = True
				f.lblCartellaDownload.Text = cartella
				' The folder browser is modal too, so the click is queued and this action can
				' return.
				f.BeginInvoke(Sub() f.btnCartellaDownload.PerformClick())
			End Sub)
		' The folder browser opens on the current folder; OK keeps the folder chosen in it.
		Rispondi(Of Form)(Sub(b) Cerca(Of Button)(b, "OK").PerformClick(), o)
		' Waits until the browser has closed and Apply has been enabled by the change.
		p.Attendi(Function() o.btnApplica.Enabled AndAlso Not Application.OpenForms.OfType(Of Form).Any(Function(x) x IsNot o AndAlso x IsNot p.Form AndAlso x.Visible))
		p.Esegui(Sub()
					 Assert.Equal(cartella, o.lblCartellaDownload.Text)
					 ' The options are not applied until Apply, which then marks the project
					 ' modified.
					 Assert.False(p.Form.Text.EndsWith("*"))
					 o.btnApplica.PerformClick()
					 Assert.EndsWith("*", p.Form.Text)
					 o.cmdOK.PerformClick()
				 End Sub)
		p.Form.EndInvoke(r)
		p.Esegui(Sub()
					 Assert.Equal(250, modMain.Setting.OPCServerRate)
					 Assert.True(modMain.Setting.OutputCoilWrite05)
					 Dim po As ProjectOptions = modConnessioni.OpzioniProgetto
					 Assert.Equal("127.0.0.1", po.FTPServer)
					 Assert.Equal("utente", po.FTPUser)
					 Assert.Equal("segreta", po.FTPPassword)
					 ' The GPRS switch is stored as GetConnectionIPAddress.
					 Assert.True(po.GetConnectionIPAddress)
					 Assert.Equal(120, po.CheckFTPServerInterval)
					 Assert.Equal(cartella, po.DownloadFolder)
					 Assert.True(po.ApplyBadValue)
					 ' The coil option is global and other tests expect it off.
					 modMain.Setting.OutputCoilWrite05 = False
				 End Sub)
	End Sub

	<Fact>
	Public Sub LogOptionsAndToolsTogglesAreKept()
		' The log options dialog.
		Dim prima As Boolean = p.Esegui(Function() modMain.Logger.Impostazioni.MostraIdThread)
		' The log options dialog is found by its type and handled through Cerca, by the texts of
		' its check box and button.
		p.Dialogo(Of Form)(Sub() p.Form.msStrumentiOpzioniDebug.PerformClick(),
			Sub(f)
				Dim chk As CheckBox = Cerca(Of CheckBox)(f, "ID del thread")
				chk.Checked = Not chk.Checked
				Cerca(Of Button)(f, "OK").PerformClick()
			End Sub, "ImpostazioniLog")
		Assert.Equal(Not prima, p.Esegui(Function() modMain.Logger.Impostazioni.MostraIdThread))
		' The other tests read the log lines without the thread id.
		p.Esegui(Sub() modMain.Logger.Impostazioni.MostraIdThread = prima)

		' Auto start needs the last project: each switch carries the other.
		p.Esegui(Sub()
					 ' Starting from last project off, turning auto start on also turns last
					 ' project on, and turning last project off turns auto start off.
					 With p.Form
						 If .msStrumentiUltimoProgetto.Checked Then .msStrumentiUltimoProgetto.PerformClick()
						 .msStrumentiAvvio.PerformClick()
						 Assert.True(.msStrumentiUltimoProgetto.Checked)
						 .msStrumentiUltimoProgetto.PerformClick()
						 Assert.False(.msStrumentiAvvio.Checked)
					 End With
				 End Sub)

		' Across a restart of another program: the toggles it was closed with are read back into
		' its menus and written again when it closes (here by its last OPC client leaving).
		Dim cfg As String = IO.Path.Combine(IO.Path.GetTempPath(), "cfg" & System.Guid.NewGuid.ToString("N"))
		' The same settings layout as in UscitaSenzaClientTests, under a folder of its own.
		Dim cartella As String = IO.Path.Combine(cfg, Res.CommonRes.CompanyName, Res.CommonRes.OPCServerIOFileName)
		IO.Directory.CreateDirectory(cartella)
		Dim file As String = IO.Path.Combine(cartella, Res.CommonRes.OPCServerIOFileName & ".ini")
		Dim progetto As String = IO.Path.Combine(cfg, "p" & AssemblyVersion.ProjectExtension)
		' A one-connection project, link R over TCP to a free port with no devices, listed as the
		' only recent file.
		IO.File.WriteAllText(progetto, String.Join(vbLf, "[General]", "Version=2.8.0.0", "AppName=OPC Server IO", "NumConn=1",
			"[Connessione0]", "Name=R", "ConnType=0", "RemoteHost=127.0.0.1", "RemotePort=" & PortaLibera(), "NumDisp=0"))
		' The toggles the second program starts with: started, load last project, exit with no
		' client, start minimized, and monitor off.
		Dim s As New Settings With {.Avviato = True, .CaricaUltimaConf = True, .ExitWithNoClient = True, .MonitorMode = False,
			.AvviaRidotto = True, .FileRecenti = New ArrayList From {progetto}}
		s.Save(file)
		Dim porta As Integer = PortaLibera()
		Dim psi As New ProcessStartInfo("mono", """" & GetType(modMain).Assembly.Location & """") With {.UseShellExecute = False}
		psi.EnvironmentVariables("XDG_CONFIG_HOME") = cfg
		' TMPDIR points into the same folder, so the Delete at the end removes everything the
		' program wrote.
		psi.EnvironmentVariables("TMPDIR") = cfg
		psi.EnvironmentVariables("WTOPCSVR_PORT") = porta.ToString
		Using pr As Process = Process.Start(psi)
			Try
				Dim fine As DateTime = Now.AddSeconds(30)
				Dim client As Net.Sockets.TcpClient = Nothing
				Do Until client IsNot Nothing
					Try
						client = New Net.Sockets.TcpClient("127.0.0.1", porta)
					Catch ex As Net.Sockets.SocketException
						If Now > fine Then Throw
						Threading.Thread.Sleep(200)
					End Try
				Loop
				' The last project was loaded and the driver started on its own.
				Dim w As New IO.StreamWriter(client.GetStream) With {.AutoFlush = True, .NewLine = vbLf}
				' ReceiveTimeout makes a ReadLine fail after 10 seconds instead of hanging if the
				' program stops answering.
				Dim rd As New IO.StreamReader(client.GetStream)
				client.ReceiveTimeout = 10000
				Dim tag As String = Nothing
				' Polls until the driver reports started or the 30 second deadline passes; the
				' assert below reports a timeout.
				Do
					w.WriteLine("read StartCommunication")
					tag = rd.ReadLine()
					If tag.Contains(vbTab & "True" & vbTab) OrElse Now > fine Then Exit Do
					Threading.Thread.Sleep(200)
				Loop
				Assert.Contains(vbTab & "True" & vbTab, tag)
				' The R.Refresh tag shows that the last project was loaded.
				w.WriteLine("read R.Refresh")
				Assert.StartsWith("R.Refresh" & vbTab, rd.ReadLine())
				' Closing the only client makes the program exit and write its settings.
				client.Close()
				Assert.True(pr.WaitForExit(30000))
			Finally
				If Not pr.HasExited Then pr.Kill()
			End Try
		End Using
		' The file read back after the exit still holds the toggles the program was started with.
		Dim letto As Settings = Settings.Restore(file)
		Assert.True(letto.Avviato)
		Assert.True(letto.CaricaUltimaConf)
		Assert.True(letto.ExitWithNoClient)
		Assert.False(letto.MonitorMode)
		Assert.True(letto.AvviaRidotto)
		IO.Directory.Delete(cfg, True)
	End Sub
#End Region

#Region "Le regole"
	<Fact>
	Public Sub TheRunningDriverLocksTheFieldsItCannotChange()
		p.Nuovo()
		Dim c As Connessione = Progetto()
		Dim d1 As Dispositivo = p.Esegui(Function() c.DispositivoDalNome("D1"))
		' The Click handlers are called directly, with Nothing for both arguments.
		p.Esegui(Sub() p.Form.msStart_Click(Nothing, Nothing))
		Try
			SuAlbero(c)
			p.Dialogo(Of frmConnessioni)(Sub() p.Form.msEditProprietà.PerformClick(),
				Sub(f)
					' While running, the link's name, host, port, type and modem fields are
					' locked.
					Assert.False(f.txtNome.Enabled OrElse f.txtRemoteHost.Enabled OrElse f.txtRemotePort.Enabled OrElse f.cmbTipoConnessione.Enabled)
					' Apply does not write the modem settings either.
					Assert.False(f.txtModemTelephon.Enabled OrElse f.txtModemMaxTime.Enabled)
					' WatchTime stays editable and is applied while the driver runs, as the
					' asserts below show.
					f.txtWatchTime.Value = 45
					f.btnOK.PerformClick()
				End Sub)
			SuAlbero(d1)
			p.Dialogo(Of frmDispositivi)(Sub() p.Form.msEditProprietà.PerformClick(),
				Sub(f)
					' Name, address, SwapWord and the micro-RTU GP option are locked on the
					' device, and Timeout stays editable.
					Assert.False(f.txtNome.Enabled OrElse f.txtIndirizzo.Enabled OrElse f.chkSwapWord.Enabled OrElse f.chkuRTU_GP.Enabled)
					f.txtTimeout.Text = "3000"
					f.btnOK.PerformClick()
				End Sub)
			SuLista(d1, "V1")
			p.Dialogo(Of frmVariabili)(Sub() p.Form.msEditProprietà.PerformClick(),
				Sub(f)
					Assert.False(f.txtNome.Enabled OrElse f.txtIndirizzo.Enabled OrElse f.cmbTipo.Enabled OrElse f.cmbTipoDati.Enabled)
					f.txtRefreshTime.Text = "700"
					f.btnOK.PerformClick()
				End Sub)
			p.Esegui(Sub()
						 Assert.Equal(45, c.WatchTime)
						 Assert.Equal(3000, d1.Timeout)
						 Assert.Equal(700, d1.VariabileDalNome("V1").RefreshTime)
					 End Sub)
		Finally
			' Stopped in Finally, so the later tests find the driver off.
			p.Esegui(Sub() p.Form.msStop_Click(Nothing, Nothing))
		End Try
	End Sub

	<Fact>
	Public Sub TheDialogsKeepOkDisabledForABadOrTakenName()
		p.Nuovo()
		Dim c As Connessione = Progetto()
		p.Dialogo(Of frmConnessioni)(Sub() p.Form.msAddConnessione.PerformClick(),
			Sub(f)
				' C is already taken, so OK is disabled; C2 enables it, and a host with five parts
				' disables it again.
				f.txtNome.Text = "C"
				Assert.False(f.btnOK.Enabled)
				f.txtNome.Text = "C2"
				Assert.True(f.btnOK.Enabled)
				f.txtRemoteHost.Text = "1.2.3.4.5"
				Assert.False(f.btnOK.Enabled)
				f.btnAnnulla.PerformClick()
			End Sub)
		SuAlbero(c)
		p.Dialogo(Of frmDispositivi)(Sub() p.Form.msAddDispositivo.PerformClick(),
			Sub(f)
				' D2 already exists on C, and D3 is free.
				f.txtNome.Text = "D2"
				Assert.False(f.btnOK.Enabled)
				f.txtNome.Text = "D3"
				Assert.True(f.btnOK.Enabled)
				f.btnAnnulla.PerformClick()
			End Sub)
		Dim d1 As Dispositivo = p.Esegui(Function() c.DispositivoDalNome("D1"))
		SuLista(d1, "V1")
		p.Dialogo(Of frmVariabili)(Sub() p.Form.msEditProprietà.PerformClick(),
			Sub(f)
				' Its own name is allowed, another variable's or the reserved Refresh is not.
				Assert.True(f.btnOK.Enabled)
				' Another variable's name and the reserved name Refresh both disable OK.
				f.txtNome.Text = "V2"
				Assert.False(f.btnOK.Enabled)
				f.txtNome.Text = "Refresh"
				Assert.False(f.btnOK.Enabled)
				f.btnAnnulla.PerformClick()
			End Sub)
	End Sub

	<Fact>
	Public Sub AddingATakenNameIsRefusedAtEachLevel()
		p.Nuovo()
		Dim c As Connessione = Progetto()
		' A taken connection name throws.
		Assert.ThrowsAny(Of Exception)(Sub() p.Esegui(Sub() modConnessioni.AggiungiConnessione(New Connessione With {.Nome = "C"})))
		Dim aggiunto As Dispositivo = Nothing
		' A taken device name shows a message, answered here with OK, and the add returns Nothing.
		p.Messaggio(Sub() aggiunto = c.AggiungiDispositivo(New Dispositivo With {.Nome = "D1"}), DialogResult.OK)
		Assert.Null(aggiunto)
		Dim d1 As Dispositivo = p.Esegui(Function() c.DispositivoDalNome("D1"))
		Dim esito As DialogResult
		' A taken variable name opens the conflict dialog: Salta returns Ignore and Annulla
		' returns Abort, and neither adds a variable.
		p.Dialogo(Of frmCopia)(Sub() esito = d1.AggiungiVariabile(New Variabile("V2", 4, 20, 1, 1000, True, "", "")),
			Sub(f) f.btnSalta.PerformClick())
		Assert.Equal(DialogResult.Ignore, esito)
		p.Dialogo(Of frmCopia)(Sub() esito = d1.AggiungiVariabile(New Variabile("V2", 4, 20, 1, 1000, True, "", "")),
			Sub(f) f.btnAnnulla.PerformClick())
		Assert.Equal(DialogResult.Abort, esito)
		' D1 still has its three variables.
		Assert.Equal(3, p.Esegui(Function() d1.Variabili.Count))
	End Sub

	<Fact>
	Public Sub RegExTextBoxChecksPatternAndRange()
		Dim nome As New RegExTextBox2 With {.RegExType = RegExp.Patterns.BaseNameUpper, .RegExMsgType = RegExp.Patterns.BaseNameUpper}
		' From 1 to 32 characters with letters, digits and underscore is valid; empty, a space, a
		' hyphen or 33 characters is not.
		For Each t As String In {"A", "Pompa_1", New String("x"c, 32)}
			nome.Text = t
			Assert.True(nome.IsValid, t)
		Next
		For Each t As String In {"", "A B", "a-b", New String("x"c, 33)}
			nome.Text = t
			Assert.False(nome.IsValid, t)
		Next
		' The error message gives the limit of 32.
		Assert.Contains("32", nome.GetErrorMessage)

		Dim host As New RegExTextBox2 With {.RegExType = RegExp.Patterns.IpHostNameType}
		' An IPv4 address or a host name is valid; an octet over 255, a fifth part or a leading
		' digit in a name is not.
		For Each t As String In {"192.168.0.1", "Server", "plc_2"}
			host.Text = t
			Assert.True(host.IsValid, t)
		Next
		For Each t As String In {"", "256.1.1.1", "1.2.3.4.5", "2host"}
			host.Text = t
			Assert.False(host.IsValid, t)
		Next

		' The range 2 to 250 is inclusive at both ends; negative, non-numeric and empty text is
		' invalid.
		Dim numero As New RegExTextBox2 With {.RegExType = RegExp.Patterns.mintMaxType, .MinValue = "2", .MaxValue = "250"}
		For Each t As String In {"2", "250"}
			numero.Text = t
			Assert.True(numero.IsValid, t)
			' A valid value has an empty error message.
			Assert.Equal(String.Empty, numero.GetErrorMessage)
		Next
		For Each t As String In {"1", "251", "-3", "x", ""}
			numero.Text = t
			Assert.False(numero.IsValid, t)
		Next
		numero.Text = "251"
		' The error message gives the range as "2-250".
		Assert.Contains("2-250", numero.GetErrorMessage)
	End Sub

	<Fact>
	Public Sub ColumnSortOrdersAddressesAsNumbersAndTogglesTheDirection()
		p.Nuovo()
		Dim c As Connessione = Progetto()
		Dim d1 As Dispositivo = p.Esegui(Function() c.DispositivoDalNome("D1"))
		' A at 10 sorts after V3 at 7 only when addresses are compared as numbers; as text, "10"
		' would come before "3".
		p.Esegui(Sub() d1.AggiungiVariabile(New Variabile("A", 4, 10, 1, 1000, True, "", "")))
		SuLista(d1)
		' ComparaVariabile.Default is shared, so its direction may be left over from an earlier
		' sort.
		Dim ordina = Function(tipo As ComparaVariabile.TipoComparazione) p.Esegui(
			Function()
				ComparaVariabile.Default.OrdinaPer(tipo)
				p.Form.lvVariabili.ListViewItemSorter = ComparaVariabile.Default
				p.Form.lvVariabili.Sort()
				Return String.Join(",", p.Form.lvVariabili.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
			End Function)
		' Picking another column keeps the direction; picking the same one again reverses it.
		Dim a As String = ordina(ComparaVariabile.TipoComparazione.Indirizzo)
		' The first sort may go either way, depending on the direction left in the shared
		' comparer.
		Assert.True(a = "V1,V2,V3,A" OrElse a = "A,V3,V2,V1", a)
		' Sorting on the same column again returns exactly the reverse order.
		Assert.Equal(String.Join(",", a.Split(","c).Reverse()), ordina(ComparaVariabile.TipoComparazione.Indirizzo))
	End Sub
#End Region

End Class
