Namespace Utils

	''' <summary>
	''' Bit, byte and word extraction from integer values.
	''' </summary>
	Public NotInheritable Class Converter

		Private Sub New()
		End Sub

		''' <summary>True when bit number bit (0 = least significant) of value is set.</summary>
		Public Shared Function GetBit(ByVal value As Integer, ByVal bit As Integer) As Boolean
			Return ((value >> bit) And 1) = 1
		End Function

		''' <summary>The low 16 bits of value.</summary>
		Public Shared Function LoShort(ByVal value As Integer) As Short
			Return CShort((value << 16) >> 16)
		End Function

		''' <summary>The high 16 bits of value.</summary>
		Public Shared Function HiShort(ByVal value As Integer) As Short
			Return CShort(value >> 16)
		End Function

		Public Shared Function LoByte(ByVal value As Short) As Byte
			Return CByte(value And &HFF)
		End Function

		Public Shared Function HiByte(ByVal value As Short) As Byte
			Return CByte((value >> 8) And &HFF)
		End Function

	End Class

End Namespace
