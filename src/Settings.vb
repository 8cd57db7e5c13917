''' <summary>
''' Holds the user's application preferences as read/write properties over private fields, with
''' window layout kept in ImpostazioniFinestra and log options in McLog.ImpostazioniLog. Loading
''' comes from Configurazione.UserSettingsBase: the two shared Restore overloads call its generic
''' Restore(Of Settings), so callers get this type directly, and the constructors pass an optional
''' file path to the base. Every property except AvviaRidotto stores its value unchanged.
''' AvviaRidotto depends on CaricaUltimaConf, so the order in which the two are set matters. Fields
''' with initialisers give the defaults a freshly built instance starts with.
''' </summary>
Public Class Settings
    Inherits Configurazione.UserSettingsBase

    Private mAvviaRidotto As Boolean
    Private mUserID() As Byte
    Private mPassword() As Byte
    Private mSettingsLog As McLog.ImpostazioniLog
    Private mSettingsFinestra As ImpostazioniFinestra
    Private mFileRecenti As Collections.ArrayList
    Private mAvviato As Boolean
    Private mCaricaUltimaConf As Boolean
    ''' <summary>
    ''' A new instance starts in monitor mode, with an OPC server rate of 500 and with value updates
    ''' not limited to changes, until something assigns these properties.
    ''' </summary>
    Private mMonitorMode As Boolean = True
    Private mExitWithNoClient As Boolean
    Private mInstallationCode As String = String.Empty
    Private mRegistrationCode As String = String.Empty
    Private mSoftwareLicence As Boolean = False
    Private mOPCServerRate As Integer = 500
    Private mUpdateValueOnlyOnChange As Boolean = False

    Private mOutputCoilWrite05 As Boolean


    Public Property SettingsLog() As Landador.McLog.ImpostazioniLog
        Get
            Return mSettingsLog
        End Get
        Set(ByVal Value As Landador.McLog.ImpostazioniLog)
            mSettingsLog = Value
        End Set
    End Property

    Public Property SettingsFinestra() As ImpostazioniFinestra
        Get
            Return mSettingsFinestra
        End Get
        Set(ByVal Value As ImpostazioniFinestra)
            mSettingsFinestra = Value
        End Set
    End Property

    Public Property FileRecenti() As System.Collections.ArrayList
        Get
            Return mFileRecenti
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            mFileRecenti = Value
        End Set
    End Property

    Public Property Avviato() As Boolean
        Get
            Return mAvviato
        End Get
        Set(ByVal Value As Boolean)
            mAvviato = Value
        End Set
    End Property

    Public Property CaricaUltimaConf() As Boolean
        Get
            Return mCaricaUltimaConf
        End Get
        Set(ByVal Value As Boolean)
            mCaricaUltimaConf = Value
        End Set
    End Property

    Public Property MonitorMode() As Boolean
        Get
            Return mMonitorMode
        End Get
        Set(ByVal Value As Boolean)
            mMonitorMode = Value
        End Set
    End Property

    Public Property ExitWithNoClient() As Boolean
        Get
            Return mExitWithNoClient
        End Get
        Set(ByVal Value As Boolean)
            mExitWithNoClient = Value
        End Set
    End Property

    Public Property InstallationCode() As String
        Get
            Return mInstallationCode
        End Get
        Set(ByVal Value As String)
            mInstallationCode = Value
        End Set
    End Property

    Public Property RegistrationCode() As String
        Get
            Return mRegistrationCode
        End Get
        Set(ByVal Value As String)
            mRegistrationCode = Value
        End Set
    End Property

    Public Property SoftwareLicence() As Boolean
        Get
            Return mSoftwareLicence
        End Get
        Set(ByVal Value As Boolean)
            mSoftwareLicence = Value
        End Set
    End Property

    Public Property OPCServerRate() As Integer
        Get
            Return mOPCServerRate
        End Get
        Set(ByVal Value As Integer)
            mOPCServerRate = Value
        End Set
    End Property

    Public Property UpdateValueOnlyOnChange() As Boolean
        Get
            Return mUpdateValueOnlyOnChange
        End Get
        Set(ByVal Value As Boolean)
            mUpdateValueOnlyOnChange = Value
        End Set
    End Property

    Public Property AvviaRidotto() As Boolean
        Get
            Return mAvviaRidotto
        End Get
        Set(ByVal Value As Boolean)
            ' The value is kept only if CaricaUltimaConf is already True when this runs. Setting
            ' this while CaricaUltimaConf is False stores False, and later turning
            ' CaricaUltimaConf on does not bring it back, so CaricaUltimaConf must be assigned
            ' first.
            mAvviaRidotto = Value And CaricaUltimaConf
        End Set
    End Property

    Public Property UserID() As Byte()
        Get
            ' The array itself is returned, not a copy, so changing its bytes changes the stored
            ' setting; Password behaves the same way.
            Return mUserID
        End Get
        Set(ByVal Value() As Byte)
            mUserID = Value
        End Set
    End Property

    Public Property Password() As Byte()
        Get
            Return mPassword
        End Get
        Set(ByVal Value() As Byte)
            mPassword = Value
        End Set
    End Property

    Public Shared Shadows Function Restore(ByVal file As String) As Landador.Settings
        ' Shadows hides the base class's Restore members of this name, and the generic call fixes
        ' the result type, so callers need no cast.
        Return Configurazione.UserSettingsBase.Restore(Of Settings)(file)
    End Function

    Public Shared Shadows Function Restore() As Landador.Settings
        Return Configurazione.UserSettingsBase.Restore(Of Settings)()
    End Function

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal file As String)
        MyBase.New(file)
    End Sub

    Public Property OutputCoilWrite05() As Boolean
        Get
            Return mOutputCoilWrite05
        End Get
        Set(ByVal Value As Boolean)
            mOutputCoilWrite05 = Value
        End Set
    End Property


End Class

Public Class ImpostazioniFinestra
    ''' <summary>
    ''' Plain public fields hold window position, size, state and splitter position, plus two
    ''' column-width arrays that stay Nothing until assigned.
    ''' </summary>
    Public Left, Top, Width, Height As Integer
    Public WindowState As FormWindowState
    Public PosSplitter As Integer
    Public lvLogColumnsWidths() As Integer
    Public lvVarColumnsWidths() As Integer
End Class
