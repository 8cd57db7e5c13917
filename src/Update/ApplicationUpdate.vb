' Describes an available release as major and minor version numbers, a beta number and a download
' URL, stored through the shared settings base class. The Restore overloads hide the base ones and
' call its generic Restore with this type, so callers get an ApplicationUpdate back without
' casting. frmUpdate restores one from downloaded text.
Imports Landador.Configurazione

Namespace Update
Public Class ApplicationUpdate : Inherits UserSettingsBase

    Private mMaiorVersion As Integer
    Public Property MaiorVersion() As Integer
        Get
            Return mMaiorVersion
        End Get
        Set(ByVal value As Integer)
            mMaiorVersion = value
        End Set
    End Property

    Private mMinorVersion As Integer
    Public Property MinorVersion() As Integer
        Get
            Return mMinorVersion
        End Get
        Set(ByVal value As Integer)
            mMinorVersion = value
        End Set
    End Property

    ''' <summary>
    ''' frmUpdate treats 0 as a final release and ranks it above betas of the same major and minor.
    ''' </summary>
    Private mBeta As Integer
    Public Property Beta() As Integer
        Get
            Return mBeta
        End Get
        Set(ByVal value As Integer)
            mBeta = value
        End Set
    End Property

    ''' <summary>
    ''' Starts empty; an empty URL is not an absolute URI, so frmUpdate shows its error text instead
    ''' of opening it.
    ''' </summary>
    Private mUrl As String = String.Empty
    Public Property Url() As String
        Get
            Return mUrl
        End Get
        Set(ByVal value As String)
            mUrl = value
        End Set
    End Property

    Public Shared Shadows Function Restore(ByVal stream As System.IO.Stream) As ApplicationUpdate
        Return UserSettingsBase.Restore(Of ApplicationUpdate)(stream)
    End Function

    Public Shared Shadows Function Restore(ByVal file As String) As ApplicationUpdate
        Return UserSettingsBase.Restore(Of ApplicationUpdate)(file)
    End Function

    Public Shared Shadows Function Restore() As ApplicationUpdate
        Return UserSettingsBase.Restore(Of ApplicationUpdate)()
    End Function

    Public Sub New()
        MyBase.New(False)
    End Sub

    Public Sub New(file As String)
        MyBase.New(file, False)
    End Sub
End Class
End Namespace
