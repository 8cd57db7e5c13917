Partial Public Class LicenzaSW

	''' <summary>
	''' Optional features of a software licence: each value is an index into Options (bits of the
	''' options byte of the code). The same indexes as Utility.DataBaseType for the dongle.
	''' </summary>
	Public Enum AbilitazioniOpzionali As Integer
		Modem = 0
	End Enum

End Class
