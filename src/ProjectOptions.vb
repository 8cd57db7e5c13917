' Holds project-wide settings for FTP polling, the download folder and bad-value substitution,
' persisted in the General section of the project INI. ReadFromIni builds a new instance through
' the property setters, so the same clamping applies to loaded values.
Imports Landador.Configurazione

Public Class ProjectOptions

  Private mGetConnectionIPAddress As Boolean = False
  Private mCheckFTPServerInterval As Integer = 60
  Private mFTPServer As String = String.Empty
  Private mFTPUser As String = String.Empty
  Private mFTPPassword As String = String.Empty
  Private mDownloadFolder As String
  ''' <summary>
  ''' Read by Variabile.Valore: when True, variables not in the Connesso status report their
  ''' configured bad value.
  ''' </summary>
  Private mApplyBadValue As Boolean

  Public Property CheckFTPServerInterval() As Integer
    Get
      Return mCheckFTPServerInterval
    End Get
    Set(ByVal value As Integer)
      ' Clamped to the range 10..86400, e.g. 5 becomes 10 and 100000 becomes 86400.
      If value < 10 Then value = 10
      If value > 86400 Then value = 86400
      mCheckFTPServerInterval = value
    End Set
  End Property

  Public Property GetConnectionIPAddress() As Boolean
    Get
      ' Reports True only when the flag is set and the server, user and password are all
      ' non-empty, so the raw flag alone has no effect.
      Return (mGetConnectionIPAddress AndAlso _
          FTPServer <> String.Empty AndAlso _
          FTPUser <> String.Empty AndAlso _
          FTPPassword <> String.Empty)
    End Get
    Set(ByVal value As Boolean)
      mGetConnectionIPAddress = value
    End Set
  End Property

  Public Property FTPServer() As String
    Get
      Return mFTPServer
    End Get
    Set(ByVal value As String)
      mFTPServer = value
    End Set
  End Property

  Public Property FTPUser() As String
    Get
      Return mFTPUser
    End Get
    Set(ByVal value As String)
      mFTPUser = value
    End Set
  End Property

  Public Property FTPPassword() As String
    Get
      Return mFTPPassword
    End Get
    Set(ByVal value As String)
      mFTPPassword = value
    End Set
  End Property

  Public Property DownloadFolder() As String
    Get
      Return mDownloadFolder
    End Get
    Set(ByVal value As String)
      mDownloadFolder = value
    End Set
  End Property

  Public Property ApplyBadValue() As Boolean
    Get
      Return mApplyBadValue
    End Get
    Set(ByVal value As Boolean)
      mApplyBadValue = value
    End Set
  End Property

  Private Const chGetConnectionIPAddress As String = "GetConnectionIPAddress"
  Private Const chCheckFTPServerInterval As String = "CheckFTPServerInterval"
  Private Const chFTPServer As String = "FTPServer"
  Private Const chFTPUser As String = "FTPUser"
  Private Const chFTPPassword As String = "FTPPassword"
  Private Const chDownloadFolder As String = "DownloadFolder"
  Private Const chApplyBadValue As String = "ApplyBadValue"

  ''' <summary>
  ''' Saves the effective GetConnectionIPAddress, so a set flag with an empty FTP server is written
  ''' as False; the previous section is restored afterwards.
  ''' </summary>
  Public Sub WriteToIni(ByVal ini As INI)

    If ini Is Nothing Then Exit Sub

    Dim iniSez As String = ini.Sezione

    ini.Sezione = "General"

    ini.ScriviChiave(chGetConnectionIPAddress, GetConnectionIPAddress)
    ini.ScriviChiave(chCheckFTPServerInterval, CheckFTPServerInterval)
    ini.ScriviChiave(chFTPServer, FTPServer)
    ini.ScriviChiave(chFTPUser, FTPUser)
    ini.ScriviChiave(chFTPPassword, FTPPassword)
    ini.ScriviChiave(chDownloadFolder, DownloadFolder)
    ini.ScriviChiave(chApplyBadValue, mApplyBadValue)

    ini.Sezione = iniSez

  End Sub

  ''' <summary>
  ''' Missing keys default to empty strings, an interval of 60 and both flags False; the caller's
  ''' section is restored before returning.
  ''' </summary>
  Public Shared Function ReadFromIni(ByVal ini As INI) As ProjectOptions

    If ini Is Nothing Then Return Nothing

    Dim iniSez As String = ini.Sezione
    ini.Sezione = "General"

    Dim po As New ProjectOptions
    With po
      .FTPServer = ini.LeggiChiave(chFTPServer, String.Empty)
      .FTPUser = ini.LeggiChiave(chFTPUser, String.Empty)
      .FTPPassword = ini.LeggiChiave(chFTPPassword, String.Empty)
      .CheckFTPServerInterval = ini.LeggiChiave(chCheckFTPServerInterval, 60)
      .GetConnectionIPAddress = ini.LeggiChiave(chGetConnectionIPAddress, False)
      .DownloadFolder = ini.LeggiChiave(chDownloadFolder, String.Empty)
      .ApplyBadValue = ini.LeggiChiave(chApplyBadValue, False)
    End With

    ini.Sezione = iniSez

    Return po

  End Function

End Class
