Namespace McLog

	''' <summary>
	''' The log settings dialog, laid out in code: one check box per option offered, stacked in
	''' two groups, then OK, Annulla and (with a help file) Guida.
	''' </summary>
	Friend Class frmImpostazioniLog
		Inherits Form

		''' <summary>
		''' Layout constants in pixels: Larghezza is the width of each group box, so the client area
		''' is Larghezza plus a margin on each side, 280 + 2 × 12 = 304.
		''' </summary>
		Private Const Margine As Integer = 12
		Private Const AltezzaRiga As Integer = 24
		Private Const Larghezza As Integer = 280

		Private mHelp As Configurazione.HTMLHelp

		''' <summary>
		''' The check boxes exist even when not offered: hidden ones still hold the value loaded
		''' from the settings, which is how Impostazioni returns an unoffered option unchanged.
		''' </summary>
		Private chkEccezioni As New CheckBox
		Private chkErrori As New CheckBox
		Private chkTrace As New CheckBox
		Private chkInfo As New CheckBox
		Private chkDati As New CheckBox
		Private chkDataOra As New CheckBox
		Private chkIdThread As New CheckBox
		Private WithEvents btnOK As New Button
		Private WithEvents btnAnnulla As New Button
		Private WithEvents btnHelp As New Button

		Public Sub New(ByVal impostazioni As ImpostazioniLog, ByVal help As Configurazione.HTMLHelp, _
		  ByVal showTimeStamp As Boolean, ByVal showThreadId As Boolean, ByVal showWarnings As Boolean, _
		  ByVal showErrors As Boolean, ByVal showInfo As Boolean, ByVal showFatals As Boolean)
			mHelp = help

			chkEccezioni.Text = "Eccezioni"
			chkEccezioni.Checked = impostazioni.ScriviEccezioni
			chkErrori.Text = "Errori"
			chkErrori.Checked = impostazioni.ScriviErrori
			chkTrace.Text = "Avvisi e trace (tentativi, timeout, carico)"
			chkTrace.Checked = impostazioni.ScriviTrace
			chkInfo.Text = "Informazioni"
			chkInfo.Checked = impostazioni.ScriviInfo
			chkDati.Text = "Dati trasmessi e ricevuti"
			chkDati.Checked = impostazioni.ScriviDati
			chkDataOra.Text = "Data e ora nell'elenco"
			chkDataOra.Checked = impostazioni.MostraDataOra
			chkIdThread.Text = "ID del thread"
			chkIdThread.Checked = impostazioni.MostraIdThread

			Dim y As Integer = Margine
			' The Boolean array lines up with the check boxes by position: showFatals drives
			' Eccezioni, showWarnings drives Trace, and Dati is always offered. With all five
			' shown, riga ends at 20 + 5 × 24 = 140, the group is 148 high and y becomes 12 + 148
			' + 12 = 172.
			Dim gbLivelli As GroupBox = Gruppo("Messaggi da registrare", y, _
			  New CheckBox() {chkEccezioni, chkErrori, chkTrace, chkInfo, chkDati}, _
			  New Boolean() {showFatals, showErrors, showWarnings, showInfo, True})
			y = gbLivelli.Bottom + Margine
			' The Formato group is built only when one of its options is offered; otherwise the
			' buttons follow the first group directly.
			If showTimeStamp OrElse showThreadId Then
				Dim gbFormato As GroupBox = Gruppo("Formato", y, _
				  New CheckBox() {chkDataOra, chkIdThread}, New Boolean() {showTimeStamp, showThreadId})
				y = gbFormato.Bottom + Margine
			End If

			btnHelp.Text = "Guida"
			btnHelp.SetBounds(Margine, y, 75, 23)
			' Still placed in the row when hidden, so the layout is the same with or without help;
			' Guida can be clicked only when mHelp is set.
			btnHelp.Visible = help IsNot Nothing
			btnAnnulla.Text = "Annulla"
			btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
			btnAnnulla.SetBounds(Margine + Larghezza - 75, y, 75, 23)
			btnOK.Text = "OK"
			' OK sits 6 pixels left of Annulla, whose right edge is 12 + 280 = 292, in line with
			' the group boxes' right edge.
			btnOK.SetBounds(btnAnnulla.Left - 6 - 75, y, 75, 23)
			Controls.AddRange(New Control() {btnOK, btnAnnulla, btnHelp})

			AcceptButton = btnOK
			CancelButton = btnAnnulla
			FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
			MaximizeBox = False
			MinimizeBox = False
			ShowInTaskbar = False
			StartPosition = FormStartPosition.CenterParent
			' Height covers the button row (23) and a bottom margin: with both groups fully shown
			' y is 260, giving 304 × 295.
			ClientSize = New Size(Larghezza + 2 * Margine, y + 23 + Margine)
		End Sub

		' A group box at height y holding the offered check boxes, one a row.
		Private Function Gruppo(ByVal titolo As String, ByVal y As Integer, ByVal caselle() As CheckBox, ByVal mostra() As Boolean) As GroupBox
			Dim gb As New GroupBox
			gb.Text = titolo
			' Starts 20 pixels down to clear the group's caption; the group ends 8 pixels below
			' its last row.
			Dim riga As Integer = 20
			For i As Integer = 0 To caselle.Length - 1
				If mostra(i) Then
					caselle(i).SetBounds(Margine, riga, Larghezza - 2 * Margine, AltezzaRiga)
					gb.Controls.Add(caselle(i))
					riga += AltezzaRiga
				End If
			Next
			gb.SetBounds(Margine, y, Larghezza, riga + 8)
			Controls.Add(gb)
			Return gb
		End Function

		''' <summary>
		''' The edited settings; an option not offered keeps its value.
		''' </summary>
		Public ReadOnly Property Impostazioni() As ImpostazioniLog
			Get
				' A new object on each read: Log swaps its reference only on OK, so cancelling
				' leaves the settings passed in untouched.
				Dim imp As New ImpostazioniLog
				imp.ScriviEccezioni = chkEccezioni.Checked
				imp.ScriviErrori = chkErrori.Checked
				imp.ScriviTrace = chkTrace.Checked
				imp.ScriviInfo = chkInfo.Checked
				imp.ScriviDati = chkDati.Checked
				imp.MostraDataOra = chkDataOra.Checked
				imp.MostraIdThread = chkIdThread.Checked
				Return imp
			End Get
		End Property

		''' <summary>
		''' btnOK has no DialogResult of its own, unlike Annulla, so it is set here; setting it
		''' closes the modal dialog.
		''' </summary>
		Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
			DialogResult = System.Windows.Forms.DialogResult.OK
		End Sub

		Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
			' No topic of its own: the help file's first page.
			mHelp.VisualizzaTopic("", Me)
		End Sub

	End Class

End Namespace
