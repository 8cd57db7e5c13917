Imports System.IO
Imports System.Threading

Namespace McLog

	''' <summary>
	''' Writes each message, by level, to a log file (appended, one dated line per message) and
	''' to a three-column Details ListView (time, level, message) that keeps the latest lines. Safe
	''' to call from any thread.
	''' </summary>
	Public Class Log
		Implements IDisposable

		Private Const FormatoFile As String = "yyyy-MM-dd HH:mm:ss.fff"
		Private Const FormatoDataOra As String = "dd/MM/yyyy HH:mm:ss"
		Private Const FormatoOra As String = "HH:mm:ss"
		' Lines kept in the ListView, the oldest go: under Mono each line added costs more the longer the list.
		Private Const RigheLista As Integer = 500

		' First line of each run and title of the settings dialog.
		Private mNome As String
		Private mListView As ListView
		Private mWriter As StreamWriter
		Private mImpostazioni As New ImpostazioniLog
		Private mOrdineLVInvertito As Boolean
		' Serialises the writes to the file.
		Private mLock As New Object

		Public Sub New(ByVal name As String, ByVal file As String, ByVal listView As ListView)
			mNome = name
			mListView = listView
			' Shared for reading, so the file can be opened while the program runs.
			Dim fs As New FileStream(file, FileMode.Append, FileAccess.Write, FileShare.ReadWrite)
			mWriter = New StreamWriter(fs, System.Text.Encoding.UTF8)
			mWriter.AutoFlush = True
			' Each run of the program starts its lines with the log's name.
			WriteInfo(mNome)
		End Sub

#Region "Proprietà"
		''' <summary>
		''' Never Nothing: setting Nothing (settings saved without it) restores the defaults.
		''' </summary>
		Public Property Impostazioni() As ImpostazioniLog
			Get
				Return mImpostazioni
			End Get
			Set(ByVal value As ImpostazioniLog)
				If value Is Nothing Then
					mImpostazioni = New ImpostazioniLog
				Else
					mImpostazioni = value
				End If
			End Set
		End Property

		' True: each new line is inserted at the top of the list.
		Public Property OrdineLVInvertito() As Boolean
			Get
				Return mOrdineLVInvertito
			End Get
			Set(ByVal value As Boolean)
				mOrdineLVInvertito = value
			End Set
		End Property
#End Region

#Region "Scrittura"
		Public Sub WriteException(ByVal testo As String)
			If mImpostazioni.ScriviEccezioni Then Scrivi("Eccezione", testo)
		End Sub

		Public Sub WriteError(ByVal testo As String)
			If mImpostazioni.ScriviErrori Then Scrivi("Errore", testo)
		End Sub

		Public Sub WriteInfo(ByVal testo As String)
			If mImpostazioni.ScriviInfo Then Scrivi("Info", testo)
		End Sub

		Public Sub WriteTrace(ByVal testo As String)
			If mImpostazioni.ScriviTrace Then Scrivi("Trace", testo)
		End Sub

		Public Sub WriteDati(ByVal testo As String)
			If mImpostazioni.ScriviDati Then Scrivi("Dati", testo)
		End Sub

		Private Sub Scrivi(ByVal livello As String, ByVal testo As String)
			Dim ora As DateTime = DateTime.Now
			Dim imp As ImpostazioniLog = mImpostazioni

			If imp.MostraIdThread Then
				testo = "[" & Thread.CurrentThread.ManagedThreadId.ToString & "] " & testo
			End If

			SyncLock mLock
				If mWriter IsNot Nothing Then
					mWriter.WriteLine(ora.ToString(FormatoFile) & vbTab & livello & vbTab & testo)
				End If
			End SyncLock

			Dim riga() As String = {ora.ToString(If(imp.MostraDataOra, FormatoDataOra, FormatoOra)), livello, testo}
			AggiungiRiga(riga)
		End Sub

		' Runs on the ListView's thread: a call from another thread is posted there.
		Private Sub AggiungiRiga(ByVal riga() As String)
			Dim lv As ListView = mListView
			If lv Is Nothing OrElse lv.IsDisposed Then Exit Sub

			If lv.InvokeRequired Then
				Try
					lv.BeginInvoke(New Action(Of String())(AddressOf AggiungiRiga), New Object() {riga})
				Catch ex As InvalidOperationException
					' The window was destroyed in the meantime (closing): the line is in the file.
				End Try
				Exit Sub
			End If

			Dim item As New ListViewItem(riga)
			If mOrdineLVInvertito Then
				lv.Items.Insert(0, item)
			Else
				lv.Items.Add(item)
			End If
			If lv.Items.Count > RigheLista Then lv.Items.RemoveAt(If(mOrdineLVInvertito, RigheLista, 0))
		End Sub
#End Region

#Region "Impostazioni"
		''' <summary>
		''' Opens the modal dialog that edits the settings. The show… flags say which options the
		''' dialog offers (Fatals = exceptions, Warnings = trace lines); a hidden option keeps its
		''' value.
		''' </summary>
		Public Sub ShowSettingForm(ByVal icon As Icon, ByVal help As Configurazione.HTMLHelp, _
		  ByVal showTimeStamp As Boolean, ByVal showThreadId As Boolean, ByVal showWarnings As Boolean, _
		  ByVal showErrors As Boolean, ByVal showInfo As Boolean, ByVal showFatals As Boolean)
			Using frm As New frmImpostazioniLog(mImpostazioni, help, showTimeStamp, showThreadId, _
			  showWarnings, showErrors, showInfo, showFatals)
				frm.Text = mNome
				frm.Icon = icon
				If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
					mImpostazioni = frm.Impostazioni
				End If
			End Using
		End Sub
#End Region

#Region "IDisposable"
		Public Sub Dispose() Implements IDisposable.Dispose
			SyncLock mLock
				If mWriter IsNot Nothing Then
					mWriter.Close()
					mWriter = Nothing
				End If
			End SyncLock
		End Sub
#End Region

	End Class

End Namespace
