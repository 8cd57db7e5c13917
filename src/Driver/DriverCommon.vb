Namespace Driver

	''' <summary>
	''' Helpers shared by the driver: ids, byte order swaps and the Modbus RTU CRC.
	''' </summary>
	Public Module DriverCommon

		Private mUltimoID As Integer

		''' <summary>A new id on every call (1, 2, 3 ... for the life of the process).</summary>
		Public Function GetID() As Integer
			Return Threading.Interlocked.Increment(mUltimoID)
		End Function

#Region "Swap"
		''' <summary>Swaps the two bytes of each word (byte pair) of b, in place.</summary>
		Public Sub SwapByte(ByVal b As Byte())
			swap(b, 1)
		End Sub

		''' <summary>Swaps the two words of each dword (4 bytes) of b, in place.</summary>
		Public Sub SwapWord(ByVal b As Byte())
			swap(b, 2)
		End Sub

		''' <summary>Swaps the two dwords of each 8 bytes of b, in place.</summary>
		Public Sub SwapDword(ByVal b As Byte())
			swap(b, 4)
		End Sub

		' Exchanges each block of size bytes with the one after it, pair by pair; a trailing part
		' shorter than a pair stays as it is.
		Private Sub swap(ByVal b As Byte(), ByVal size As Integer)
			Dim i As Integer = 0
			Do While i + 2 * size <= b.Length
				For j As Integer = 0 To size - 1
					Dim t As Byte = b(i + j)
					b(i + j) = b(i + size + j)
					b(i + size + j) = t
				Next
				i += 2 * size
			Loop
		End Sub
#End Region

		''' <summary>
		''' Modbus RTU CRC-16 (polynomial A001, start FFFF) of the first length bytes of data,
		''' returned low byte first, as it is sent.
		''' </summary>
		Public Function CRC(ByVal data As Byte(), ByVal length As Integer) As Byte()
			Dim crc16 As Integer = &HFFFF
			For i As Integer = 0 To length - 1
				crc16 = crc16 Xor data(i)
				For bit As Integer = 0 To 7
					If (crc16 And 1) = 1 Then
						crc16 = (crc16 >> 1) Xor &HA001
					Else
						crc16 >>= 1
					End If
				Next
			Next
			Return New Byte() {CByte(crc16 And &HFF), CByte(crc16 >> 8)}
		End Function

		''' <summary>value rounded up to a multiple of modulo, e.g. CeilingModulo(8, 10) = 16.</summary>
		Public Function CeilingModulo(ByVal modulo As Integer, ByVal value As Integer) As Integer
			Return ((value + modulo - 1) \ modulo) * modulo
		End Function

	End Module

End Namespace
