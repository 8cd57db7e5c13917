''' <summary>
''' Holds fixed identity constants for the application and, on first use of the module, reads an XML
''' resource into a typed dataset, picks the Application row whose ID equals AppID and caches that
''' row's option names. Most properties then read the cached row, so they depend on the constructor
''' having found a match.
''' </summary>
Friend Module AssemblyVersion
    Public Const VersionZNET As String = "1.32.7.0"
    Public Const Company As String = "Dratefen"
    Public Const CompanyFull As String = "Dratefen S.r.l."
    Private Const mCopyright As String = "Copyright © 2003-2016"
    Public Const Copyright As String = mCopyright & " " & CompanyFull
    Public Const Applicazione As String = "OPC Server IO"
    Public Const Version As String = "2.08.0.0"
    Public Const GUID = "357CE9F5-CA5D-4407-A1EF-31CE3065615E"

    ''' <summary>
    ''' Key the constructor looks up in the Application table; changing it selects a different row
    ''' and option set.
    ''' </summary>
    Public Const AppID = 1000

    Private mInfo As Res.InfoDS
    Private mApplicationInfo As Res.InfoDS.ApplicationRow
    Private mOptions As New List(Of String)

    Public ReadOnly Property ProjectExtension() As String
        Get
            Return mApplicationInfo.Extension
        End Get
    End Property

    Public ReadOnly Property ApplicationID() As String
        Get
            Return mApplicationInfo.ApplicationID
        End Get
    End Property

    Public ReadOnly Property FileName() As String
        Get
            Return mApplicationInfo.FileName
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return mApplicationInfo.Name
        End Get
    End Property

    ''' <summary>
    ''' Returns the live list, so a caller's changes are seen by every later reader.
    ''' </summary>
    Public ReadOnly Property Options() As List(Of String)
        Get
            Return mOptions
        End Get
    End Property

    Public ReadOnly Property ImportEnabled() As Boolean
        Get
            Return mApplicationInfo.ImportaFileEnabled
        End Get
    End Property

    Public ReadOnly Property ImportFileExtension() As String
        Get
            Return mApplicationInfo.FileImportExt
        End Get
    End Property

    Public ReadOnly Property LogoAbout() As Bitmap
        Get
            Return Res.CommonRes.LogoAboutModnet
        End Get
    End Property

    Public ReadOnly Property Icon() As Icon
        Get
            Return Res.CommonRes.IconModnet
        End Get
    End Property

    Sub New()
        Dim reader As IO.StringReader
        mInfo = New Res.InfoDS()
        reader = New IO.StringReader(Res.CommonRes.Info)
        mInfo.ReadXml(reader)
        reader.Close()

        ' FindByAppID returns Nothing when no row has this ID, and the option loop below needs a
        ' matching row.
        mApplicationInfo = mInfo.Application.FindByAppID(AppID)

        For Each opt As Res.InfoDS.OptionsRow In mApplicationInfo.GetOptionsRows
            mOptions.Add(opt.Name)
        Next
    End Sub

End Module
