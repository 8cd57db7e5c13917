Namespace RegularExpressions

	''' <summary>
	''' Regular expressions used to validate names, numbers and addresses.
	''' </summary>
	Public Class RegExp

		Public Enum Patterns
			' Names of 1-32 word characters
			NOME
			minMaxChr
			BaseNameUpper
			NameSimple
			' Integers, optionally negative
			mintMaxType
			NumeroIntero
			' Dotted IPv4 address, "\\name\name", or a single name without dots
			IpHostNameType
			' Dotted IPv4 address (four numbers 0-255) without a mask
			ipNoMask
			' Address of a host as dotted IPv4: Connessione reads its four numbers after a match
			HostNamePattern
		End Enum

		' One number 0-255 without leading zeros.
		Private Const mByteIp As String = "(25[0-5]|2[0-4][0-9]|1[0-9][0-9]|[1-9][0-9]|[0-9])"
		Private Const mIp As String = "(" & mByteIp & "\.){3}" & mByteIp

		Public Shared Function GetPattern(ByVal p As Patterns) As String
			Select Case p
				Case Patterns.NOME, Patterns.minMaxChr
					Return "^(\w{1,32})$"
				Case Patterns.BaseNameUpper, Patterns.NameSimple
					Return "^((\w{1,32}))$"
				Case Patterns.mintMaxType
					Return "^(-?[0-9]+)$"
				Case Patterns.NumeroIntero
					Return "^((-?[0-9]+))$"
				Case Patterns.IpHostNameType
					Return "^((" & mIp & ")|(\\\\[a-zA-Z]\w*\\[a-zA-Z]\w*|[a-zA-Z]\w*))$"
				Case Patterns.ipNoMask, Patterns.HostNamePattern
					Return "^" & mIp & "$"
				Case Else
					Throw New ArgumentOutOfRangeException("p")
			End Select
		End Function

	End Class

End Namespace
