' Reads licence data from a hardware dongle through a native library, choosing the 32-bit or
' 64-bit DLL from the pointer size of the running process. The constructor stores the application
' ID and runs FindLicence at once, so all properties are filled as soon as the object exists.
' FindLicence reads 16 integer words, decodes the user name from three of them, looks for the
' entry matching the application ID, and unpacks version, points and eight option flags.
' CheckLicense then tests requested points and the running application's version against those
' values.
Imports Landador.Utils

Class LicenzaMx
    Private Const NUM_LIC_MAX As Integer = 3
    Private Const NUM_OPT_MAX As Integer = 4
    Private Const NUM_OPTIONS As Integer = 8

    Private mAppID As Short
    Private mMajorVersionMax As Integer
    Private mMinorVersionMax As Integer
    Private mPunti As Integer
    Private mUser As String
    Private mIsLicenced As Boolean
    ''' <summary>
    ''' Eight option flags; when no dongle is found they are all set True.
    ''' </summary>
    Private mOptions(NUM_OPTIONS - 1) As Boolean

    Public Sub New(ByVal appId As Short)
        mAppID = appId
        FindLicence()
    End Sub

    Public ReadOnly Property IsLicenced() As Boolean
        Get
            Return mIsLicenced
        End Get
    End Property

    Public ReadOnly Property AppID() As Short
        Get
            Return mAppID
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

    ''' <summary>
    ''' The index is clamped to 0..7, so out-of-range requests return the first or last flag instead
    ''' of throwing.
    ''' </summary>
    Default Public ReadOnly Property Options(ByVal i As Integer) As Boolean
        Get
            If i < 0 Then i = 0
            If i > 7 Then i = 7
            Return mOptions(i)
        End Get
    End Property

    Public ReadOnly Property User() As String
        Get
            Return mUser
        End Get
    End Property

    ''' <summary>
    ''' Word indexes inside the 16-word dongle block; names sharing a value refer to the low and
    ''' high halves of the same word.
    ''' </summary>
    Private Enum offsetWord As Integer
        AppID = 0
        Version = 0
        Punti = 1
        Modem = 1
        DataMax = 2
        SlotMxNET = 3
        Libero1_1 = 4
        Libero1_2 = 5
        Utente = 12
    End Enum

    Private Class McMxLib32
        Private Const MCMXLIB_DLL As String = ".\McMxLib32.dll"

        Public Declare Function NumberOfDongles Lib ".\McMxLib32.dll" Alias "NumberOfDongles" () As Short
        Public Declare Function FindDongle Lib ".\McMxLib32.dll" Alias "FindDongle" (ByVal AppID As Short, ByRef Number As Short, ByRef Port As Short) As Short
        Public Declare Function ReadData Lib ".\McMxLib32.dll" Alias "ReadData" (ByVal DataIn() As Integer, ByVal DNG_Number As Short, ByVal DNG_Port As Short) As Short
    End Class

    Private Class McMxLib64
        Private Const MCMXLIB_DLL As String = ".\McMxLib64.dll"

        Public Declare Function NumberOfDongles Lib ".\McMxLib64.dll" Alias "NumberOfDongles" () As Short
        Public Declare Function FindDongle Lib ".\McMxLib64.dll" Alias "FindDongle" (ByVal AppID As Short, ByRef Number As Short, ByRef Port As Short) As Short
        Public Declare Function ReadData Lib ".\McMxLib64.dll" Alias "ReadData" (ByVal DataIn() As Integer, ByVal DNG_Number As Short, ByVal DNG_Port As Short) As Short
    End Class

    ''' <summary>
    ''' IntPtr.Size is 8 only in a 64-bit process.
    ''' </summary>
    Private Shared Function is64Bit() As Boolean
        Return IntPtr.Size = 8
    End Function

    Private Shared Function NumberOfDongles() As Short
        If is64Bit() Then
            Return McMxLib64.NumberOfDongles()
        Else
            Return McMxLib32.NumberOfDongles()
        End If
    End Function

    Private Shared Function FindDongle(ByVal AppID As Short, ByRef Number As Short, ByRef Port As Short) As Short
        If is64Bit() Then
            Return McMxLib64.FindDongle(AppID, Number, Port)
        Else
            Return McMxLib32.FindDongle(AppID, Number, Port)
        End If
    End Function

    Private Shared Function ReadData(ByVal DataIn() As Integer, ByVal DNG_Number As Short, ByVal DNG_Port As Short) As Short
        If is64Bit() Then
            Return McMxLib64.ReadData(DataIn, DNG_Number, DNG_Port)
        Else
            Return McMxLib32.ReadData(DataIn, DNG_Number, DNG_Port)
        End If
    End Function

    Public Sub FindLicence()
        Dim Ex_ID As Short
        Dim Ex_Port As Short
        Dim ris As Boolean
        Dim Dongle_Data(15) As Integer
        Dim Licence_Pos As Integer
        Dim walker As Integer

        Try
            ' Only a positive return counts as found; any exception, such as the DLL failing to
            ' load, is shown in a message box and treated as no dongle.
            ris = FindDongle(mAppID, Ex_ID, Ex_Port) > 0
        Catch ex As Exception
            MsgBox(ex.ToString)
            ris = False
        End Try

        If ris Then
            'solo se trovo la licenza la leggo
            ReadData(Dongle_Data, Ex_ID, Ex_Port)

            ' Licence_User Global...
            walker = Dongle_Data(offsetWord.Utente)
            ' Each word yields four characters: low then high byte of the low short, then low then
            ' high byte of the high short, so words 12 to 14 give a 12-character name.
            mUser = Chr(Converter.LoByte(Converter.LoShort(walker))) + Chr(Converter.HiByte(Converter.LoShort(walker))) + Chr(Converter.LoByte(Converter.HiShort(walker))) + Chr(Converter.HiByte(Converter.HiShort(walker)))
            walker = Dongle_Data(offsetWord.Utente + 1)
            mUser = mUser + Chr(Converter.LoByte(Converter.LoShort(walker))) + Chr(Converter.HiByte(Converter.LoShort(walker))) + Chr(Converter.LoByte(Converter.HiShort(walker))) + Chr(Converter.HiByte(Converter.HiShort(walker)))
            walker = Dongle_Data(offsetWord.Utente + 2)
            mUser = mUser + Chr(Converter.LoByte(Converter.LoShort(walker))) + Chr(Converter.HiByte(Converter.LoShort(walker))) + Chr(Converter.LoByte(Converter.HiShort(walker))) + Chr(Converter.HiByte(Converter.HiShort(walker)))

            ' cerco la licenza nel vettore
            walker = 0
            ' Entries start at words 0, 2 and 4 and the last match wins; with no match Licence_Pos
            ' stays 0, so entry 0 is used. Example: if word 2's low short equals mAppID, version
            ' comes from word 2 and points and options from word 3.
            Do While walker < 3
                If Converter.LoShort(Dongle_Data(0 + walker * 2)) = mAppID Then Licence_Pos = walker * 2
                walker = walker + 1
            Loop

            mMajorVersionMax = Converter.LoByte(Converter.HiShort(Dongle_Data(0 + Licence_Pos)))
            mMinorVersionMax = Converter.HiByte(Converter.HiShort(Dongle_Data(0 + Licence_Pos)))

            mPunti = Converter.LoShort(Dongle_Data(1 + Licence_Pos))

            For walker = 0 To 7
                ' The flags are bits 16 to 23 of the entry's second word, i.e. the low byte of its
                ' high short.
                mOptions(walker) = Converter.GetBit(Dongle_Data(1 + Licence_Pos), 16 + walker)
            Next

            mIsLicenced = True
        Else
            mIsLicenced = False
            mMajorVersionMax = 0
            mMinorVersionMax = 0
            mPunti = 0
            mUser = String.Empty

            ' Options are all enabled here, but mIsLicenced stays False, so CheckLicense still
            ' fails.
            For walker = 0 To 7
                mOptions(walker) = True
            Next
        End If
    End Sub

    Public Function CheckLicense(ByVal puntiRichiesti As Integer) As Boolean
        Dim myCheck As Boolean

        If Not mIsLicenced Then
            Return False
        End If

        ' Zero points means no limit on points.
        If Punti = 0 Then
            myCheck = True
        Else
            myCheck = puntiRichiesti <= Punti
        End If

        ' Versions compare as major*1000+minor: a 2.5 licence (2005) passes for application 2.3
        ' (2003) but fails for 3.0 (3000).
        myCheck = myCheck AndAlso Not (mMajorVersionMax * 1000 + mMinorVersionMax < configurazione.App.VersioneMaggiore * 1000 + configurazione.App.VersioneMinore)
        Return myCheck
    End Function

End Class
