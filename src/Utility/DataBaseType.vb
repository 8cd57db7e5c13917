Namespace Utility

	''' <summary>
	''' Optional features of a dongle licence: each value is an index into LicenzaMx.Options.
	''' The same indexes as LicenzaSW.AbilitazioniOpzionali.
	''' </summary>
	Public Enum DataBaseType As Integer
		MODEM = 0
	End Enum

End Namespace
