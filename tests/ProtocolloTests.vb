Imports Landador.Driver
Imports Landador.Driver.DriverProtocollo

''' <summary>
''' DriverProtocollo's rules for Modbus TCP and UDP: frames, batching limits, reply checks and
''' the values taken from a reply. It reads the program's tables and settings, so the program runs.
''' </summary>
<Collection("Programma")>
Public Class ProtocolloTests
	''' <summary>
	''' The program fixture shared by every test in the "Programma" collection; the protocol calls
	''' below run on its UI thread through p.Esegui because they read the running program's settings
	''' and tables.
	''' </summary>
	Private ReadOnly p As Programma

	Public Sub New(ByVal programma As Programma)
		p = programma
	End Sub

	''' <summary>
	''' Each test loops over both transports, so TCP and UDP must yield identical frames, checks and
	''' values.
	''' </summary>
	Private Shared ReadOnly Ip() As TipiConnessione = {TipiConnessione.ConnTCP, TipiConnessione.ConnUDP}

	''' <summary>
	''' BitConverter.ToString gives upper-case bytes joined by dashes, e.g. "00-09-FF-FE", so
	''' expected frames can be written as literal strings.
	''' </summary>
	Private Shared Function Hex(ByVal b() As Byte) As String
		Return BitConverter.ToString(b)
	End Function

	Private Shared Function Var(ByVal d As Dispositivo, ByVal area As Integer, ByVal indirizzo As Integer, ByVal tipo As ProtocolDataType) As Variabile
		' The device is set after construction, so swap flags changed later on d still reach these
		' variables.
		Dim v As New Variabile("V" & indirizzo, area, indirizzo, tipo, 1000, True, String.Empty, String.Empty)
		v.Dispositivo = d
		Return v
	End Function

	''' <summary>A TCP/UDP read reply of slave 1 carrying the data bytes.</summary>
	Private Shared Function Risposta(ByVal fc As Byte, ByVal contatore As Byte, ByVal ParamArray dati() As Byte) As Byte()
		' The MBAP header is built with the counter as the low transaction byte, protocol 0, and a
		' length of data plus 3 for slave, function and byte count. For example, Risposta(3, 7, 0,
		' 5) gives 0,7,0,0,0,5,1,3,2,0,5. CByte overflows past 252 data bytes.
		Return New Byte() {0, contatore, 0, 0, 0, CByte(dati.Length + 3), 1, fc, CByte(dati.Length)}.Concat(dati).ToArray
	End Function

	<Fact>
	Public Sub ReadFramesCarryTheFunctionOfEachAreaAndType()
		' Area, function: coils 1, discrete inputs 2, input registers 4, holding registers 3.
		Dim funzioni As New Dictionary(Of ProtocolArea, Byte) From {{ProtocolArea.OutputCoil, 1}, {ProtocolArea.InputCoil, 2},
			{ProtocolArea.InputRegister, 4}, {ProtocolArea.OutputRegister, 3}}
		p.Esegui(Sub()
					 For Each tc As TipiConnessione In Ip
						 For Each area As ProtocolArea In funzioni.Keys
							 Dim tipi() As ProtocolDataType = If(area = ProtocolArea.OutputCoil OrElse area = ProtocolArea.InputCoil,
								 {ProtocolDataType.TYPE_BOOLEAN}, {ProtocolDataType.TYPE_INT, ProtocolDataType.TYPE_UINT, ProtocolDataType.TYPE_LONG,
								 ProtocolDataType.TYPE_ULONG, ProtocolDataType.TYPE_REAL, ProtocolDataType.TYPE_DOUBLE})
							 For Each tipo As ProtocolDataType In tipi
								 ' The element count for the type goes out as the frame's last
								 ' byte, so it must fit in a Byte.
								 Dim n As Short = ElementiPerTipoDato(tipo)
								 ' Transaction 0x0005, protocol 0, length 6, slave 7, function, address 300 - 1, count.
								 Assert.Equal(Hex(New Byte() {0, 5, 0, 0, 0, 6, 7, funzioni(area), 1, &H2B, 0, CByte(n)}),
											  Hex(GetReadCommand(tc, 7, area, tipo, 300, n, 5)))
							 Next
						 Next
					 Next
					 ' The counts are compared in the enum's declared order, so adding or
					 ' reordering ProtocolDataType members changes this array.
					 Assert.Equal(New Short() {1, 1, 1, 2, 2, 4, 2}, [Enum].GetValues(GetType(ProtocolDataType)).Cast(Of Integer).Select(Function(t) ElementiPerTipoDato(t)).ToArray)
				 End Sub)
	End Sub

	<Fact>
	Public Sub WriteFramesUseFunction6Or16ForRegistersAnd15Or5ForCoilsWithTheSwaps()
		p.Esegui(Sub()
					 For Each tc As TipiConnessione In Ip
						 ' Slave 1 with address 10 and counter 9. The address goes out minus one,
						 ' as in the read frames, so both transaction and address read 00-09.
						 Dim w = Function(area As ProtocolArea, tipo As ProtocolDataType, valore As Object, sb As Boolean, sw As Boolean, sd As Boolean) _
							 Hex(GetWriteCommand(tc, 1, area, tipo, 10, 9, valore, sb, sw, sd))
						 Dim r As ProtocolArea = ProtocolArea.OutputRegister
						 ' Function 6: one register.
						 Assert.Equal("00-09-00-00-00-06-01-06-00-09-FF-FE", w(r, ProtocolDataType.TYPE_INT, -2S, False, False, False))
						 Assert.Equal("00-09-00-00-00-06-01-06-00-09-FD-E8", w(r, ProtocolDataType.TYPE_UINT, 65000US, False, False, False))
						 Assert.Equal("00-09-00-00-00-06-01-06-00-09-FE-FF", w(r, ProtocolDataType.TYPE_INT, -2S, True, False, False))
						 ' Function 16: register count and byte count, then the value big-endian.
						 Assert.Equal("00-09-00-00-00-0B-01-10-00-09-00-02-04-FF-FE-EE-90", w(r, ProtocolDataType.TYPE_LONG, -70000, False, False, False))
						 ' 4000000000 is EE6B2800. 3.5 as an IEEE single is 40600000, and -2.25 as
						 ' a double is C002000000000000, with length 15 for its eight data bytes.
						 Assert.Equal("00-09-00-00-00-0B-01-10-00-09-00-02-04-EE-6B-28-00", w(r, ProtocolDataType.TYPE_ULONG, 4000000000UI, False, False, False))
						 Assert.Equal("00-09-00-00-00-0B-01-10-00-09-00-02-04-40-60-00-00", w(r, ProtocolDataType.TYPE_REAL, 3.5F, False, False, False))
						 Assert.Equal("00-09-00-00-00-0F-01-10-00-09-00-04-08-C0-02-00-00-00-00-00-00", w(r, ProtocolDataType.TYPE_DOUBLE, -2.25R, False, False, False))
						 ' Byte, word and dword swaps.
						 Assert.Equal("00-09-00-00-00-0B-01-10-00-09-00-02-04-34-12-78-56", w(r, ProtocolDataType.TYPE_LONG, &H12345678, True, False, False))
						 Assert.Equal("00-09-00-00-00-0B-01-10-00-09-00-02-04-56-78-12-34", w(r, ProtocolDataType.TYPE_LONG, &H12345678, False, True, False))
						 Assert.Equal("00-09-00-00-00-0B-01-10-00-09-00-02-04-78-56-34-12", w(r, ProtocolDataType.TYPE_LONG, &H12345678, True, True, False))
						 ' The dword swap exchanges the two 32-bit halves of 1.0, whose bytes are
						 ' 3FF0000000000000.
						 Assert.Equal("00-09-00-00-00-0F-01-10-00-09-00-04-08-00-00-00-00-3F-F0-00-00", w(r, ProtocolDataType.TYPE_DOUBLE, 1.0R, False, False, True))
						 ' Coils: function 15 with one bit, or 5 (FF00 / 0000) when the option says so.
						 Assert.Equal("00-09-00-00-00-08-01-0F-00-09-00-01-01-01", w(ProtocolArea.OutputCoil, ProtocolDataType.TYPE_BOOLEAN, True, False, False, False))
						 ' This is a program-wide setting. The Finally resets it to False so that
						 ' a failed assertion does not leave function 5 on for later tests sharing
						 ' the program.
						 modMain.Setting.OutputCoilWrite05 = True
						 Try
							 Assert.Equal("00-09-00-00-00-06-01-05-00-09-FF-00", w(ProtocolArea.OutputCoil, ProtocolDataType.TYPE_BOOLEAN, True, False, False, False))
							 Assert.Equal("00-09-00-00-00-06-01-05-00-09-00-00", w(ProtocolArea.OutputCoil, ProtocolDataType.TYPE_BOOLEAN, False, False, False, False))
						 Finally
							 modMain.Setting.OutputCoilWrite05 = False
						 End Try
					 Next
				 End Sub)
	End Sub

	<Fact>
	Public Sub BatchesSpanFromTheFirstVariableToTheEndOfTheLastWithinTheByteLimit()
		p.Esegui(Sub()
					 ' 100 bytes: 800 coils or 50 registers.
					 Assert.Equal(800, ByteToElementi(ProtocolArea.OutputCoil, 100))
					 Assert.Equal(800, ByteToElementi(ProtocolArea.InputCoil, 100))
					 Assert.Equal(50, ByteToElementi(ProtocolArea.OutputRegister, 100))
					 Assert.Equal(3, ByteToElementi(ProtocolArea.InputRegister, 7))
					 Dim d As New Dispositivo
					 Dim primo As Variabile = Var(d, 4, 100, ProtocolDataType.TYPE_INT)
					 ' A DOUBLE at 104 ends at 107: 8 registers from 100.
					 Dim ultimo As Variabile = Var(d, 4, 104, ProtocolDataType.TYPE_DOUBLE)
					 ' The span runs from the first variable's address to the last register of the
					 ' last variable: 100 to 107 is 8. A limit of 7 cannot hold it and gives 0.
					 Assert.Equal(8, NumeroElementi(primo, ultimo, 8))
					 Assert.Equal(0, NumeroElementi(primo, ultimo, 7))
					 Assert.Equal(1, NumeroElementi(primo, primo, 1))
				 End Sub)
	End Sub

	<Fact>
	Public Sub RepliesAreCheckedForLengthCounterAndException()
		p.Esegui(Sub()
					 For Each tc As TipiConnessione In Ip
						 Dim errore As String = Nothing
						 ' A well-formed reply with the expected counter returns False and clears
						 ' the error text to empty.
						 Assert.False(CodiceDiErrore(tc, Risposta(3, 7, 0, 5), 7, errore))
						 Assert.Equal(String.Empty, errore)
						 ' Shorter than header, slave, function and one byte.
						 Assert.True(CodiceDiErrore(tc, New Byte() {0, 7, 0, 0, 0, 2, 1, 3}, 7, errore))
						 Assert.Equal(Global.Landador.My.Resources.TestiCommon.ComErrorPochiByte, errore)
						 ' The header's length does not match the bytes that came.
						 Dim b() As Byte = Risposta(3, 7, 0, 5)
						 ' The header now claims 6 bytes after it while only 5 follow.
						 b(5) = 6
						 Assert.True(CodiceDiErrore(tc, b, 7, errore))
						 Assert.Equal(Global.Landador.My.Resources.TestiCommon.strTCPerror, errore)
						 ' A reply to another request.
						 Assert.True(CodiceDiErrore(tc, Risposta(3, 6, 0, 5), 7, errore))
						 Assert.Equal("TCP Counter Error", errore)
						 ' Exception replies, with the text of their code.
						 Assert.True(CodiceDiErrore(tc, New Byte() {0, 7, 0, 0, 0, 3, 1, &H83, 2}, 7, errore))
						 Assert.Equal("Modbus Error: ""Illegal Data Address""", errore)
						 Assert.True(CodiceDiErrore(tc, New Byte() {0, 7, 0, 0, 0, 3, 1, &H90, 99}, 7, errore))
						 Assert.Equal("Modbus Error: ""Undefined error""", errore)
					 Next
				 End Sub)
	End Sub

	<Fact>
	Public Sub ReadValuesTakeTheDeviceSwapsAndCoilBits()
		p.Esegui(Sub()
					 Dim d As New Dispositivo
					 Dim v() As Variabile = {Var(d, 4, 1, ProtocolDataType.TYPE_INT), Var(d, 4, 2, ProtocolDataType.TYPE_UINT),
						 Var(d, 4, 3, ProtocolDataType.TYPE_LONG), Var(d, 4, 5, ProtocolDataType.TYPE_ULONG),
						 Var(d, 4, 7, ProtocolDataType.TYPE_REAL), Var(d, 4, 9, ProtocolDataType.TYPE_DOUBLE)}
					 ' The data bytes follow the register addresses 1 to 12: INT at 1, UINT at 2,
					 ' LONG at 3–4, ULONG at 5–6, REAL at 7–8 and DOUBLE at 9–12. That makes 24
					 ' bytes, hence the count of 12.
					 Dim dati() As Byte = {&HFF, &HFE, &HFD, &HE8, &HFF, &HFE, &HEE, &H90, &HEE, &H6B, &H28, 0, &H40, &H60, 0, 0, &HC0, 2, 0, 0, 0, 0, 0, 0}
					 For Each tc As TipiConnessione In Ip
						 ValoreVariabile(tc, Risposta(3, 1, dati), v, 12)
						 Assert.Equal(New Object() {-2S, 65000US, -70000, 4000000000UI, 3.5F, -2.25R}, v.Select(Function(x) x.Valore).ToArray)
						 Assert.True(v.All(Function(x) x.Stato = StatoEnum.Connesso))
					 Next
					 ' A device that swaps bytes and words: 78563412 reads as 12345678.
					 d.SwapByte = True
					 d.SwapWord = True
					 ' With both swaps on, FE FF reads as FFFE (-2), and 78 56 34 12 reads as
					 ' 12345678. The reply carries 8 bytes for 4 registers.
					 ValoreVariabile(TipiConnessione.ConnTCP, Risposta(3, 1, &HFE, &HFF, 0, 0, &H78, &H56, &H34, &H12), v.Take(3).ToArray, 4)
					 Assert.Equal(New Object() {-2S, 0US, &H12345678}, v.Take(3).Select(Function(x) x.Valore).ToArray)
					 ' A reply whose byte count is not the one asked for leaves the values as they are.
					 ValoreVariabile(TipiConnessione.ConnTCP, Risposta(3, 1, 0, 1), v.Take(2).ToArray, 2)
					 Assert.Equal(-2S, v(0).Valore)

					 ' Coils 1, 2 and 10: bits 0, 1 and 9 of the reply.
					 Dim c() As Variabile = {Var(d, 0, 1, ProtocolDataType.TYPE_BOOLEAN), Var(d, 0, 2, ProtocolDataType.TYPE_BOOLEAN), Var(d, 0, 10, ProtocolDataType.TYPE_BOOLEAN)}
					 ' Data byte 0x02 sets bit 1, so coil 1 is False and coil 2 is True. The
					 ' second 0x02 sets bit 9, so coil 10 is True.
					 ValoreVariabile(TipiConnessione.ConnUDP, Risposta(1, 1, 2, 2), c, 10)
					 Assert.Equal(New Object() {False, True, True}, c.Select(Function(x) x.Valore).ToArray)
				 End Sub)
	End Sub

	<Fact>
	Public Sub WithUpdateOnlyOnChangeAnUnchangedValueOnlyStampsTheReadTime()
		p.Esegui(Sub()
					 ' MonitorMode is saved here and restored in the Finally, because the settings
					 ' are shared with the other tests.
					 Dim monitor As Boolean = modMain.Setting.MonitorMode
					 modMain.Setting.MonitorMode = True
					 modMain.Setting.UpdateValueOnlyOnChange = True
					 Try
						 Dim v As Variabile = Var(New Dispositivo, 4, 1, ProtocolDataType.TYPE_INT)
						 ' This reads the text of the last-read column, which tells whether the
						 ' row was rewritten.
						 Dim letto = Function() v.SubItems(Variabile.SubItemsName.UltimaLettura.ToString).Text
						 ValoreVariabile(TipiConnessione.ConnTCP, Risposta(3, 1, 0, 5), {v}, 1)
						 Assert.Equal(5S, v.Valore)
						 Assert.Equal(StatoEnum.Connesso, v.Stato)
						 ' The same value again: only the read time moves, the row is not rewritten.
						 v.SubItems(Variabile.SubItemsName.UltimaLettura.ToString).Text = "-"
						 Dim prima As DateTime = v.LastReadTime
						 ' The pause lets the clock move, so a strictly later LastReadTime proves
						 ' the stamp changed.
						 Threading.Thread.Sleep(20)
						 ValoreVariabile(TipiConnessione.ConnTCP, Risposta(3, 1, 0, 5), {v}, 1)
						 Assert.Equal("-", letto())
						 Assert.True(v.LastReadTime > prima)
						 ' A new value, or a variable to refresh, is written.
						 ValoreVariabile(TipiConnessione.ConnTCP, Risposta(3, 1, 0, 6), {v}, 1)
						 Assert.Equal(6S, v.Valore)
						 Assert.NotEqual("-", letto())
						 v.SubItems(Variabile.SubItemsName.UltimaLettura.ToString).Text = "-"
						 ' Refresh marks the variable so that the next read rewrites its row even
						 ' with the same value.
						 v.Refresh()
						 ValoreVariabile(TipiConnessione.ConnTCP, Risposta(3, 1, 0, 6), {v}, 1)
						 Assert.NotEqual("-", letto())
						 ' Without the option every read is written.
						 modMain.Setting.UpdateValueOnlyOnChange = False
						 v.SubItems(Variabile.SubItemsName.UltimaLettura.ToString).Text = "-"
						 ValoreVariabile(TipiConnessione.ConnTCP, Risposta(3, 1, 0, 6), {v}, 1)
						 Assert.NotEqual("-", letto())
					 Finally
						 modMain.Setting.UpdateValueOnlyOnChange = False
						 modMain.Setting.MonitorMode = monitor
					 End Try
				 End Sub)
	End Sub

End Class
