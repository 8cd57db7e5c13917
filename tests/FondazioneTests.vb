Imports System.IO
Imports Landador.Configurazione

''' <summary>
''' The program's library classes called without the window: project options, INI files, the update
''' file, settings, error codes, data types, the registration key, Base32, the Modbus CRC and swaps.
''' </summary>
Public Class FondazioneTests

	''' <summary>
	''' Each test gets its own new temporary file, so keys written by one test never show up in
	''' another.
	''' </summary>
	Private Shared Function IniTemporaneo() As INI
		Dim ini As New INI
		ini.File = Path.GetTempFileName()
		Return ini
	End Function

	<Fact>
	Public Sub ProjectOptionsRoundTripThroughIni()
		' Every option is set to a value other than its default, so a field that fails to save or
		' load shows up as a failed assert.
		Dim po As New ProjectOptions With {.FTPServer = "127.0.0.1", .FTPUser = "u", .FTPPassword = "p",
			.CheckFTPServerInterval = 120, .GetConnectionIPAddress = True, .DownloadFolder = "/tmp/d", .ApplyBadValue = True}
		Dim ini As INI = IniTemporaneo()
		ini.Sezione = "Altro"
		po.WriteToIni(ini)
		' WriteToIni must leave the caller's section selected after writing its own keys.
		Assert.Equal("Altro", ini.Sezione)
		ini.SaveFile()

		' A second INI object reads the saved file from disk, so the asserts test what was written
		' to the file and not what the first object keeps in memory.
		Dim letto As New INI
		letto.File = ini.File
		letto.LoadFile()
		Dim r As ProjectOptions = ProjectOptions.ReadFromIni(letto)
		Assert.Equal("127.0.0.1", r.FTPServer)
		Assert.Equal("u", r.FTPUser)
		Assert.Equal("p", r.FTPPassword)
		Assert.Equal(120, r.CheckFTPServerInterval)
		Assert.True(r.GetConnectionIPAddress)
		Assert.Equal("/tmp/d", r.DownloadFolder)
		Assert.True(r.ApplyBadValue)
	End Sub

	<Fact>
	Public Sub ProjectOptionsClampTheIntervalAndNeedTheFtpAccount()
		Dim ini As INI = IniTemporaneo()
		ini.Sezione = "General"
		' An interval of 5 is below the floor and comes back as 10.
		ini.ScriviChiave("CheckFTPServerInterval", 5)
		ini.ScriviChiave("GetConnectionIPAddress", True)
		ini.ScriviChiave("FTPServer", "host")
		Dim r As ProjectOptions = ProjectOptions.ReadFromIni(ini)
		Assert.Equal(10, r.CheckFTPServerInterval)
		' No user and password: the flag alone does not switch the GPRS addresses on.
		Assert.False(r.GetConnectionIPAddress)
		' The setter applies the same limits: 100000 becomes 86400, one day in seconds.
		r.CheckFTPServerInterval = 100000
		Assert.Equal(86400, r.CheckFTPServerInterval)
		' A missing INI gives Nothing instead of an exception.
		Assert.Null(ProjectOptions.ReadFromIni(Nothing))
	End Sub

	<Fact>
	Public Sub IniGivesTheDefaultInItsTypeForAMissingKey()
		Dim ini As INI = IniTemporaneo()
		ini.Sezione = "S"
		ini.ScriviChiave("n", 7)
		' The type of the default picks the return type: 0 reads an Integer, True a Boolean and
		' "x" a String; a missing key returns the default itself.
		Assert.Equal(7, ini.LeggiChiave("n", 0))
		Assert.Equal(3, ini.LeggiChiave("manca", 3))
		Assert.True(ini.LeggiChiave("manca", True))
		Assert.Equal("x", ini.LeggiChiave("manca", "x"))
		' After CancellaTutto the key written above is gone, so reading it gives the default 0.
		ini.CancellaTutto()
		Assert.Equal(0, ini.LeggiChiave("n", 0))
		Dim assente As New INI
		' A random GUID name means the file surely does not exist, so LoadFile has to throw.
		assente.File = Path.Combine(Path.GetTempPath(), System.Guid.NewGuid.ToString & ".ini")
		Assert.ThrowsAny(Of Exception)(Sub() assente.LoadFile())
	End Sub

	<Fact>
	Public Sub ApplicationUpdateIsReadFromAStreamAndABadOneThrows()
		Dim xml As String = "<?xml version=""1.0""?><ApplicationUpdate><MaiorVersion>3</MaiorVersion><MinorVersion>1</MinorVersion><Beta>2</Beta><Url>http://127.0.0.1/x</Url></ApplicationUpdate>"
		Dim u As Update.ApplicationUpdate = Update.ApplicationUpdate.Restore(New MemoryStream(Text.Encoding.UTF8.GetBytes(xml)))
		Assert.Equal(3, u.MaiorVersion)
		Assert.Equal(1, u.MinorVersion)
		Assert.Equal(2, u.Beta)
		Assert.Equal("http://127.0.0.1/x", u.Url)
		' Text that is not XML throws rather than returning an empty update.
		Assert.ThrowsAny(Of Exception)(Function() Update.ApplicationUpdate.Restore(New MemoryStream(Text.Encoding.UTF8.GetBytes("not xml"))))
	End Sub

	<Fact>
	Public Sub SettingsSurviveSaveAndRestore()
		Dim s As New Settings With {.OPCServerRate = 250, .ExitWithNoClient = True, .UserID = New Byte() {1, 2},
			.FileRecenti = New ArrayList From {"/a.oio"}, .SettingsLog = New McLog.ImpostazioniLog With {.ScriviDati = True}}
		Dim f As String = Path.GetTempFileName()
		s.Save(f)
		Dim r As Settings = Settings.Restore(f)
		Assert.Equal(250, r.OPCServerRate)
		Assert.True(r.ExitWithNoClient)
		Assert.Equal(New Byte() {1, 2}, r.UserID)
		Assert.Equal("/a.oio", r.FileRecenti(0))
		Assert.True(r.SettingsLog.ScriviDati)
		' INI text is not the format Save writes, so Restore throws on it.
		File.WriteAllText(f, "[General]")
		Assert.ThrowsAny(Of Exception)(Function() Settings.Restore(f))
	End Sub

	<Fact>
	Public Sub ErrorCodesFallBackForUnknownCodes()
		Dim c As New Configuration
		' Only the first three space-separated words are compared, so any text after "Illegal Data
		' Address" in the message does not affect the test.
		Assert.Equal("Illegal Data Address", c.GetErrorCode(0, 2, 0).Split(" "c)(0) & " " & c.GetErrorCode(0, 2, 0).Split(" "c)(1) & " " & c.GetErrorCode(0, 2, 0).Split(" "c)(2))
		' A main code with no definition falls back to a fixed text.
		Assert.Equal("Undefined error", c.GetErrorCode(0, 99, 0))
		' No sub code: the main text alone.
		Assert.Equal(c.Definition.MainCodes.FindByMainCodeProtocol(2, 0).Errors, c.GetErrorCode(0, 2, 77))
	End Sub

	<Fact>
	Public Sub DataTypesOfAnAreaComeFromTheDefinition()
		Dim c As New Configuration
		Dim registri() As DefinitionDS.TipoDatiRow = c.TipoDatiFindByIDTipoPLCIDTipoArea(0, 4)
		Assert.Equal(6, registri.Length)
		' Function code 3 is the Modbus read of holding registers, so every data type in this area
		' is read that way.
		Assert.All(registri, Sub(r) Assert.Equal(3, CInt(r.FCRead)))
		Dim coil() As DefinitionDS.TipoDatiRow = c.TipoDatiFindByIDTipoPLCIDTipoArea(0, 0)
		Assert.Single(coil)
		' The single data type of area 0 is written with Modbus function code 15, the write of
		' multiple coils.
		Assert.Equal(15, CInt(coil(0).FCWrite))
		Assert.Equal(2, CInt(c.Definition.ElencoTipoDati.FindByID(Driver.DriverProtocollo.ProtocolDataType.TYPE_REAL).NumElem))
	End Sub

	<Fact>
	Public Sub AWrongRegistrationKeyIsRefused()
		Assert.False(Registrazione.IsKeyOK("0000000000000000", "Utente", "ABCDEFGH"))
		Assert.False(Registrazione.IsKeyOK(String.Empty, "Utente", "ABCDEFGH"))
	End Sub

	<Fact>
	Public Sub Base32DecodesWhatItEncodes()
		' The values near 255 set the high bits, which an encoder that drops bits would lose.
		Dim dati() As Byte = {0, 1, 2, 250, 251, 252, 253, 255}
		Dim codice As String = Base32.BytesToBase32(dati)
		Assert.Equal(dati, Base32.Base32ToBytes(codice))
		' Adding separators and then removing them must give back the same code.
		Assert.Equal(dati, Base32.Base32ToBytes(Base32.TogliSeparatore(Base32.InserisciSeparatore(codice))))
		Assert.Equal(String.Empty, Base32.StrToBase32(String.Empty))
	End Sub

	<Fact>
	Public Sub ModbusCrcAndSwaps()
		' C5 CD is the standard Modbus CRC of the six-byte request 01 03 00 00 00 0A; the count 6
		' keeps the two trailing 9s out of it.
		Assert.Equal(New Byte() {&HC5, &HCD}, Driver.DriverCommon.CRC(New Byte() {1, 3, 0, 0, 0, 10, 9, 9}, 6))
		Dim b() As Byte = {1, 2, 3, 4}
		Driver.DriverCommon.SwapByte(b)
		Assert.Equal(New Byte() {2, 1, 4, 3}, b)
		' SwapWord swaps the two 16-bit halves: {2,1,4,3} becomes {4,3,2,1}.
		Driver.DriverCommon.SwapWord(b)
		Assert.Equal(New Byte() {4, 3, 2, 1}, b)
		' 16 is the smallest multiple of 8 that is not less than 10.
		Assert.Equal(16, Driver.DriverCommon.CeilingModulo(8, 10))
	End Sub

End Class
