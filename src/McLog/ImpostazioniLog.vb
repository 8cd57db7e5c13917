Namespace McLog

	''' <summary>
	''' Log settings: which levels are written and how a line is shown. Saved with the user
	''' settings (XmlSerializer), so it keeps a public parameterless constructor and public
	''' read/write properties.
	''' </summary>
	Public Class ImpostazioniLog

		Private mScriviEccezioni As Boolean = True
		Private mScriviErrori As Boolean = True
		Private mScriviInfo As Boolean = True
		Private mScriviTrace As Boolean = True
		Private mScriviDati As Boolean = False
		Private mMostraDataOra As Boolean = True
		Private mMostraIdThread As Boolean = False

#Region "Livelli"
		Public Property ScriviEccezioni() As Boolean
			Get
				Return mScriviEccezioni
			End Get
			Set(ByVal value As Boolean)
				mScriviEccezioni = value
			End Set
		End Property

		Public Property ScriviErrori() As Boolean
			Get
				Return mScriviErrori
			End Get
			Set(ByVal value As Boolean)
				mScriviErrori = value
			End Set
		End Property

		Public Property ScriviInfo() As Boolean
			Get
				Return mScriviInfo
			End Get
			Set(ByVal value As Boolean)
				mScriviInfo = value
			End Set
		End Property

		Public Property ScriviTrace() As Boolean
			Get
				Return mScriviTrace
			End Get
			Set(ByVal value As Boolean)
				mScriviTrace = value
			End Set
		End Property

		' Raw traffic ("=> "/"<= " lines): off by default, it is one line per request and reply.
		Public Property ScriviDati() As Boolean
			Get
				Return mScriviDati
			End Get
			Set(ByVal value As Boolean)
				mScriviDati = value
			End Set
		End Property
#End Region

#Region "Formato"
		' The list's time column shows the date as well as the time. The file always has both.
		Public Property MostraDataOra() As Boolean
			Get
				Return mMostraDataOra
			End Get
			Set(ByVal value As Boolean)
				mMostraDataOra = value
			End Set
		End Property

		' Each message starts with the id of the thread that wrote it, in the file and in the list.
		Public Property MostraIdThread() As Boolean
			Get
				Return mMostraIdThread
			End Get
			Set(ByVal value As Boolean)
				mMostraIdThread = value
			End Set
		End Property
#End Region

	End Class

End Namespace
