' Holds the application-wide state and the entry point: the main form, the logger, the settings,
' the licence objects, the modified flag and the driver start flag. Main runs the application
' object and reports any exception that escapes it. Init must run before anything touches
' FormMain, Logger or Setting. It creates the form, builds the logger on the form's log output,
' restores the settings from a per-user file and passes the form's tree to the connection setup.
Imports Landador.Finestre
Imports Landador.McLog
Imports Landador.Configurazione

Module modMain

	Public HTMLHelp As New HTMLHelp(App.GetFileApp(Estensioni.Chm))
	Public Chiusura As Boolean = False		'Indica che si sta chiudendo l'applicazione
	Public LicMx As New LicenzaMx(1000)	  'Variabile che gestisce la Licenza software
	Public lSW As New LicenzaSW()
	Dim mDriverAvviato As Boolean = False
	Dim mModificato As Boolean = False	  'Indica che c'e' stata una modifica

	Public Property DriverAvviato() As Boolean
		Get
			Return mDriverAvviato
		End Get
		Set(ByVal Value As Boolean)
			mDriverAvviato = Value
			' Every assignment, even of an unchanged value, is also copied into the driver's
			' start-communication variable.
			Driver.modConnessioni.VariableStartCommunication.Value = mDriverAvviato
		End Set
	End Property

	' *****************************************************************************
	' Public variables
	' *****************************************************************************
	Private mFormMain As frmMain

	Public ReadOnly Property FormMain() As frmMain
		Get
			Return mFormMain
		End Get
	End Property


	Private mLogger As Log
	Public Property Logger() As Log
		Get
			Return mLogger
		End Get
		Set(ByVal Value As Log)
			mLogger = Value
		End Set
	End Property

	Dim mCartellaImpostazioni As String = String.Empty
	Public ReadOnly Property CartellaImpostazioni() As String
		Get
			' The path is built once and cached, and the folder is created on first access, so
			' later reads skip the disk check.
			If String.IsNullOrEmpty(mCartellaImpostazioni) Then
				mCartellaImpostazioni = _
				   Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
				   "\" & Res.CommonRes.CompanyName & "\" & Res.CommonRes.OPCServerIOFileName & "\"
				If Not IO.Directory.Exists(mCartellaImpostazioni) Then
					IO.Directory.CreateDirectory(mCartellaImpostazioni)
				End If
			End If
			Return mCartellaImpostazioni
		End Get
	End Property

	Public ReadOnly Property FileImpostazioni() As String
		Get
			Return CartellaImpostazioni & Res.CommonRes.OPCServerIOFileName & ".ini"
		End Get
	End Property

	Public ReadOnly Property FileLog() As String
		Get
			' ChangeExtension replaces any extension the assembly name has, so the folder plus
			' Tool.exe gives the folder plus Tool.log, and a name with no extension just gains
			' .log.
			Return IO.Path.ChangeExtension(CartellaImpostazioni & Configurazione.App.Assembly, "log")
		End Get
	End Property

	' Riferimento al file di configurazione (Acquisito dal file di configurazione interno
	Private mConfig As New Configuration

	Public ReadOnly Property Config() As Configuration
		Get
			Return mConfig
		End Get
	End Property

	' Riferimento al file dei settings (Acquisito dal file di configurazione interno
	Private mSetting As Settings

	Public ReadOnly Property Setting() As Settings
		Get
			Return mSetting
		End Get
	End Property

	' *****************************************************************************
	' Stato Modificato
	' *****************************************************************************

	' Vero se lo stato è cambiato
	Public ReadOnly Property IsModificato() As Boolean
		Get
			Return mModificato
		End Get
	End Property

	Public Sub ResetModificato()
		mModificato = False
		FormMain.SetText()
	End Sub

	Public Sub SetModificato()
		' The guard stops the title from collecting several asterisks when changes repeat.
		If Not mModificato Then
			mModificato = True
			FormMain.Text += "*"
		End If
	End Sub

	Public Function PuntiApp() As Integer
		Dim mNumTotale As Integer
		'Calcolo punteggio app come il numero di variabili presenti
		For Each c As Driver.Connessione In Driver.modConnessioni.Connessioni
			For Each d As Driver.Dispositivo In c.Dispositivi
				mNumTotale += d.Variabili.Count
			Next
		Next
		Return mNumTotale
	End Function

	Public Function LicenzaOK() As Boolean
		' Picks the licence check from the restored settings, so Init must have set Setting first;
		' both paths check against the variable count.
		If Setting.SoftwareLicence Then
			lSW.Register(lSW.RegistrationCode)
			Return lSW.CheckLicense(PuntiApp())
		Else
			LicMx.FindLicence()
			Return LicMx.CheckLicense(PuntiApp())
		End If

	End Function

	' *****************************************************************************
	' Impostazioni di avvio
	' *****************************************************************************

	Public Function LicenzaModemOK() As Boolean
		Return True
	End Function


	'Main dell'applicazione
	Sub Main()
		Try
			Dim applicazione As New My.MyApp

			applicazione.Run(Environment.GetCommandLineArgs)

		Catch ex As Exception
			' Logger is Nothing if the failure came before Init created it, so only the message
			' box is certain to appear.
			If Logger IsNot Nothing Then
				Logger.WriteException(ex.ToString)
			End If
			MsgBox(ex.ToString)
		End Try
	End Sub

	'Procedura di inizializzazione 
	Friend Sub Init()
		' Crea l'oggetto curstom
		' e l'oggetto dei settings
		mFormMain = New frmMain()
		' The form is created first because the logger writes into its log output control.
		mLogger = New Log("Log - Debug", FileLog, mFormMain.LogOutput)

		' Inizializza le impostazioni
		mSetting = New Settings
		' If restoring fails, the default settings stay in place, the exception is swallowed and
		' the logger keeps its own settings.
		Try
			' Aggiunge i log specifici del driver
			mSetting = Settings.Restore(FileImpostazioni)
			mLogger.Impostazioni = mSetting.SettingsLog
		Catch ex As Exception
		End Try
		mLogger.OrdineLVInvertito = True
		Driver.modConnessioni.InitConnessioni(mFormMain.TV)
	End Sub

End Module
