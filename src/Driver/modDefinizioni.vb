' Shared driver definitions: the kinds of connection, the states a connection can be in, and the
' section and key names for the general settings.
Namespace Driver
	Public Enum TipiConnessione
		ConnTCP = 0
		ConnUDP = 1
		ConnCOM = 2
	End Enum

	Public Module modDefinizioni
		''' <summary>
		''' Each value is set explicitly, so every state keeps its number even if the members are
		''' reordered.
		''' </summary>
		Public Enum StatoEnum
			Disconnesso = 0
			Connesso = 1
			Errore = 2
			Indefinito = 3
			LastKnowValue = 4
		End Enum

		Public Const sezGeneral As String = "General"

		Public Const chVersione As String = "Version"
		Public Const chNomeApp As String = "AppName"
		Public Const chNumConn As String = "NumConn"
		Public Const chNumDisp As String = "NumDisp"
		Public Const chNumVar As String = "NumVar"

	End Module
End Namespace
