' Licenses the application with a typed registration code instead of hardware. Register compares
' the first 16 characters of the separator-free code against a fixed corporate string, then the
' fixed drive's volume serial, then the USB storage IDs listed in the registry, and stops as
' unlicensed if none matches. It then decodes the last 16 characters through Base32 to get
' version, points and option flags. InstallationCode builds an identifier from the application ID,
' volume serial and version and returns it Base32-encoded with separators. CheckLicense applies
' the same points and version rule as the dongle licence.
Imports Landador.Win32
Imports Landador.Utils
Imports Microsoft.Win32

Public Class LicenzaSW
	Private Const NUM_OPTIONS As Integer = 8

	Private mMajorVersionMax As Integer
	Private mMinorVersionMax As Integer
	Private mPunti As Integer
	Private mOptions() As Boolean
	Private mLicenceType As LicenceTypeEnum
	Private mRegistrationCode As String
	Private mInstallationCode As String

	Public Sub New()
		'inizializzo le variabili
		mPunti = Int32.MaxValue
		ReDim mOptions(NUM_OPTIONS - 1)
		mLicenceType = LicenceTypeEnum.LicenseNone
		mRegistrationCode = String.Empty
		mInstallationCode = String.Empty
	End Sub

	Public ReadOnly Property IsLicenced() As Boolean
		Get
			Return mLicenceType <> LicenceTypeEnum.LicenseNone
		End Get
	End Property

	Public ReadOnly Property MajorVersionMax() As Integer
		Get
			Return mMajorVersionMax
		End Get
	End Property

	Public ReadOnly Property MinorVersionMax() As Integer
		Get
			Return mMinorVersionMax
		End Get
	End Property

	Public ReadOnly Property Punti() As Integer
		Get
			Return mPunti
		End Get
	End Property

	Default Public ReadOnly Property Options(ByVal i As Integer) As Boolean
		Get
			If i < 0 Then i = 0
			If i > 7 Then i = 7
			Return mOptions(i)
		End Get
	End Property

	Public Property LicenceType() As LicenceTypeEnum
		Get
			Return mLicenceType
		End Get
		Set(ByVal value As LicenceTypeEnum)
			mLicenceType = value
		End Set
	End Property

	Public Property InstallationCode() As String
		Get
			' An empty, null or malformed stored code decodes to Nothing, which forces the code to
			' be rebuilt below.
			Dim oldInstallationCode() As Byte = Base32.Base32ToBytes(Base32.TogliSeparatore(mInstallationCode))

			Dim ApplicationID As String

			Dim serialNumber As String

			Dim myBytes() As Byte
			Dim PathDrive As String
			Dim VInfo As VolumeInfo
			Dim Versione() As String
			Dim bOK As Boolean

			' 18 bytes: 8 application ID characters, 8 serial characters, then major and minor
			' version. If the serial's hex is shorter than 8 characters, the bytes after it stay
			' 0.
			ReDim myBytes(17)
			'Calcolo l'Application
			ApplicationID = AssemblyVersion.ApplicationID.PadRight(8).Substring(0, 8)

			'Calcolo il serial number
			PathDrive = Left(configurazione.App.Path, 3)
			' Left(path, 3) gives a drive root such as "C:\"; a non-fixed drive uses "XXXXXXXX" as
			' its serial.
			If Kernel32.GetDriveType(PathDrive) = DriveType.DRIVE_FIXED Then
				VInfo = Kernel32.GetDriveVolumeInfo(PathDrive)
				serialNumber = Left(Hex(VInfo.serialNumber), 8)
			Else
				serialNumber = "XXXXXXXX"
			End If
			ApplicationID = ApplicationID + serialNumber

			'calcolo dei bytes del numero
			Base32.StringToBytes(ApplicationID).CopyTo(myBytes, 0)
			Versione = Split(configurazione.App.Versione, ".")
			' Both version parts must be numbers from 0 to 255, or CByte throws.
			myBytes(myBytes.Length - 2) = CByte(Versione(0))
			myBytes(myBytes.Length - 1) = CByte(Versione(1))

			'se il codice di installazione esiste già verifico la sua valenza
			bOK = False
			If Not oldInstallationCode Is Nothing Then
				' BytesToBase32 puts a random key byte in front of the data, so each encoding
				' gives a different string. Keeping the stored code when its bytes match keeps the
				' code stable between reads. With 18 bytes plus 2 no padding is added: 20 bytes,
				' 32 characters, decoded back to exactly 18.
				If myBytes.Length = oldInstallationCode.Length Then
					bOK = True
					Dim count As Integer
					For count = 0 To myBytes.Length - 1
						bOK = bOK And myBytes(count) = oldInstallationCode(count)
					Next count
				End If
			End If

			If Not bOK Then
				mInstallationCode = Base32.InserisciSeparatore(Base32.BytesToBase32(myBytes))
			End If

			Return mInstallationCode
		End Get
		Set(ByVal value As String)
			mInstallationCode = value
		End Set
	End Property

	Public ReadOnly Property RegistrationCode() As String
		Get
			Return mRegistrationCode
		End Get
	End Property

	Private Function getUSBStorID() As String()
		Dim rk As RegistryKey
		Dim storID() As String
		Dim Count As Integer

		rk = Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\USBSTOR\Enum")
		If rk Is Nothing Then
			Return Nothing
		End If

		' Entries are stored as values named "0", "1", ... up to the "Count" value.
		Count = CInt(rk.GetValue("Count", 0))
		If Count <> 0 Then
			Dim counter As Integer

			ReDim storID(Count - 1)
			For counter = 0 To Count - 1
				storID(counter) = rk.GetValue(counter.ToString).ToString
			Next
			Return storID
		End If

		Return Nothing
	End Function

	Private Function registerUSB(ByVal regCode As String) As Boolean
		Dim listStor() As String = getUSBStorID()
		Dim count As Integer
		Dim USBKey As String = Left(Base32.TogliSeparatore(regCode), 16)

		If Not listStor Is Nothing Then
			For count = 0 To listStor.Length - 1
				If Registrazione.IsKeyOK(USBKey, listStor(count), configurazione.App.GUID.ToString) Then
					Return True
				End If
			Next
		End If

		Return False
	End Function

	Public Sub Register(ByVal regCode As String)
		Dim SerialNumber As String
		Dim spartialCode As String
		Dim serialKey As String
		Dim myBytes() As Byte = New Byte(7) {}
		Dim PathDrive As String

		'Inietto in ingresso il codice di registrazione
		mRegistrationCode = regCode
		'registrazione in 4 modi
		'1 Corporate
		'2 Chiave
		'3 USB
		'4 NONE

		'Prende le prime 16 chifre e verifica che aiano quelle previste
		serialKey = Left(Base32.TogliSeparatore(regCode), 16)
		' The corporate key is checked against this fixed string in place of a machine serial.
		spartialCode = "GHILMNOP"
		If Registrazione.IsKeyOK(serialKey, spartialCode, configurazione.App.GUID.ToString.ToLower) Then
			mLicenceType = LicenceTypeEnum.LicenseCorporate
		Else
			PathDrive = Left(configurazione.App.Path, 3)
			If Kernel32.GetDriveType(PathDrive) = DriveType.DRIVE_FIXED Then
				'riporta il serial number Della macchina
				SerialNumber = Left(Hex(Kernel32.GetDriveVolumeInfo(PathDrive).serialNumber), 8)
				If Registrazione.IsKeyOK(serialKey, SerialNumber, configurazione.App.GUID.ToString.ToLower) Then
					mLicenceType = LicenceTypeEnum.LicenseSingle
				Else
					If registerUSB(regCode) Then
						mLicenceType = LicenceTypeEnum.LicenseUSB
					Else
						mLicenceType = LicenceTypeEnum.LicenseNone
						Return
					End If
				End If
			Else
				mLicenceType = LicenceTypeEnum.LicenseNone
				Return
			End If
		End If

		'recupera dalla chiave la proprieta su punti, versione
		'modem, slot mc-max, gestione allarmi, ...
		serialKey = Right(Base32.TogliSeparatore(regCode), 16)
		ReDim myBytes(7)

		'Se la lunghezza della licenza è quella corretta riprendo le informazioni
		'altrimenti non attribuisco la licenza
		myBytes = Base32.Base32ToBytes(serialKey)
		' Nothing means a bad character or a failed checksum, so the licence is dropped even
		' though the first half matched.
		If Not myBytes Is Nothing Then
			mMajorVersionMax = myBytes(0)
			mMinorVersionMax = myBytes(1)
			mPunti = BitConverter.ToInt16(myBytes, 2)

			Dim count As Integer
			For count = 0 To 7
				mOptions(count) = Converter.GetBit(myBytes(4), count)
			Next
		Else
			mLicenceType = LicenceTypeEnum.LicenseNone
		End If
	End Sub

	Public Function CheckLicense(ByVal puntiRichiesti As Integer) As Boolean
		Dim myCheck As Boolean

		If Not IsLicenced Then
			Return False
		End If

		' Zero points means no limit on points.
		If Punti = 0 Then
			myCheck = True
		Else
			myCheck = puntiRichiesti <= Punti
		End If

		myCheck = myCheck AndAlso Not (mMajorVersionMax * 1000 + mMinorVersionMax < configurazione.App.VersioneMaggiore * 1000 + configurazione.App.VersioneMinore)
		Return myCheck
	End Function
	Public Enum LicenceTypeEnum As Integer
		LicenseNone = 0
		LicenseSingle = 1
		LicenseCorporate = 2
		LicenseUSB = 3
	End Enum
End Class
