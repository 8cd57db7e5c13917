' Fetches a remote application-version document over HTTP as a background operation and reports
' its text back as an event. BeginDownloadAppVer stores the requested operation in mOperazione and
' calls Start. DoWork and OnCompleted both switch on that field: DoWork stores the downloaded text
' in mCommandResult, and OnCompleted hands it to OnCommand. OnCommand raises CommandCompleted
' directly when there is no Target; otherwise it posts the event to Target through BeginInvoke.
' Cancel and Abort share mReq and mReading with the request code, so an abort cuts off a pending
' request but never a response that is already being read.
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Net
Imports System.Threading

#If Not WindowsCE Then
Imports System.Xml
Imports System.Xml.Serialization
#End If

Imports Landador.Background

''' <summary>
''' Carries the downloaded text of a finished command to CommandCompleted handlers.
''' </summary>
Public Class CommandCompletedEventArgs
    Inherits EventArgs

    Private mResult As String

    Public Sub New(ByVal result As String)
        mResult = result
    End Sub

    Public ReadOnly Property Result() As String
        Get
            Return mResult
        End Get
    End Property

End Class

''' <summary>
''' Carries which operation finished to OperationCompleted handlers.
''' </summary>
Public Class OperationCompletedEventArgs
    Inherits EventArgs

    Private mOperation As Http.Operazione

    Public Sub New(ByVal op As Http.Operazione)
        mOperation = op
    End Sub

    Public ReadOnly Property Operation() As Http.Operazione
        Get
            Return mOperation
        End Get
    End Property

End Class

Public Class Http
    Inherits AsyncOperation

    Enum Operazione
        DownloadAppVer
    End Enum

    Private mReq As HttpWebRequest
    Private mRes As HttpWebResponse
    Private mReading As Boolean
    Private mUser As String = String.Empty
    Private mPassword As String = String.Empty
    Private mAddress As String
    Private mPort As Integer = 80
    ''' <summary>
    ''' Request timeout in milliseconds, copied into HttpWebRequest.Timeout on each request.
    ''' </summary>
    Private mTimeout As Integer = 10000
    Private mOperazione As Operazione
    Private mCommandResult As String

    ' versione utente
    Const APP_VER_URL As String = "http://www.vendor.example/Software/ZNET3/OPCServerIO_appver.xml"

    Public Event CommandCompleted As CommandCompletedEventHandler
    Public Event OperationCompleted As OperationCompletedEventHandler

    Public Sub New(ByVal address As String, ByVal port As Integer, ByVal user As String, ByVal password As String)
        mAddress = address
        mPort = port
        mUser = user
        mPassword = password
    End Sub

    Public Sub New(ByVal target As System.ComponentModel.ISynchronizeInvoke)
        MyBase.New(target)
    End Sub

    Public Sub New(ByVal target As System.ComponentModel.ISynchronizeInvoke, ByVal address As String, ByVal port As Integer, ByVal user As String, ByVal password As String)
        MyBase.New(target)
        mAddress = address
        mPort = port
        mUser = user
        mPassword = password
    End Sub

    Protected Overrides Sub DoWork()
        Try
            ' Only DownloadAppVer is dispatched; any other value of mOperazione leaves
            ' mCommandResult untouched.
            Select Case mOperazione
                Case Operazione.DownloadAppVer
                    mCommandResult = DownloadAppVer()
            End Select
        Catch ex As Exception
            If CancelRequested Then
                ' non rilanciamo l'eccezione, perchè la richiesta è stata cancellata volontariamente
            Else
                Throw ex
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Setting mOperazione must come before Start, since DoWork and OnCompleted read it to pick
    ''' their branch.
    ''' </summary>
    Public Sub BeginDownloadAppVer()
        mOperazione = Operazione.DownloadAppVer
        Start()
    End Sub

    Public Function DownloadAppVer() As String

        Try
            ' Runs synchronously on the calling thread, so it can also be called directly. Every
            ' failure, including the messages built in getHttpStream, is rethrown as a plain
            ' Exception carrying only the message.
            Return convertStreamToString(getHttpStream(APP_VER_URL))

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

    Protected Overrides Sub OnCompleted()

        ' risultato del comando sw_getAppVer
        Select Case mOperazione
            Case Operazione.DownloadAppVer
                OnCommand(mCommandResult)

        End Select

    End Sub

    Protected Sub OnCommand(ByVal result As String)
        Dim e As New CommandCompletedEventArgs(result)
        ' With no Target the handlers run on the worker's thread. With a Target, args holds
        ' (sender, e) to match the handler signature, and the call is queued to Target's thread
        ' without waiting.
        If Target Is Nothing Then
            RaiseEvent CommandCompleted(Me, e)
        Else
            Dim args(1) As Object
            args(0) = Me
            args(1) = e
            ' A request cancelled while its answer was being read still ends here; the closed
            ' dialog has no window any more (Mono), and throwing on this thread would end the
            ' program: nobody is left to receive the result.
            Try
                Target.BeginInvoke(CommandCompletedEvent, args)
            Catch ex As InvalidOperationException
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same dispatch as OnCommand, but a failing BeginInvoke is not caught here.
    ''' </summary>
    Protected Sub OnOperation(ByVal op As Operazione)
        Dim e As New OperationCompletedEventArgs(op)
        If Target Is Nothing Then
            RaiseEvent OperationCompleted(Me, e)
        Else
            Dim args(1) As Object
            args(0) = Me
            args(1) = e
            Target.BeginInvoke(OperationCompletedEvent, args)
        End If
    End Sub

    ''' <summary>
    ''' The base Cancel runs first so CancelRequested is already set when the abort makes
    ''' GetResponse throw RequestCanceled, which lets DoWork swallow that exception.
    ''' </summary>
    Public Overrides Sub Cancel()
        ' informiamo la classe padre che è stata invocata la cancellazione
        MyBase.Cancel()
        ' processo un abort immediato della richiesta http
        Abort()
    End Sub

    Public Property Address() As String
        Get
            Return mAddress
        End Get
        Set(ByVal Value As String)
            mAddress = Value
        End Set
    End Property

    Public Property Port() As Integer
        Get
            Return mPort
        End Get
        Set(ByVal Value As Integer)
            mPort = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return mPassword
        End Get
        Set(ByVal Value As String)
            mPassword = Value
        End Set
    End Property

    Public Property User() As String
        Get
            Return mUser
        End Get
        Set(ByVal Value As String)
            mUser = Value
        End Set
    End Property

    Public Property Timeout() As Integer
        Get
            Return mTimeout
        End Get
        Set(ByVal Value As Integer)
            mTimeout = Value
        End Set
    End Property

    Private ReadOnly Property AddressPort() As String
        Get
            ' Port 80 is left out of the text: address "host" with port 8080 gives "host:8080",
            ' and with port 80 just "host".
            If mPort = 80 Then
                Return mAddress
            Else
                Return (mAddress & ":" & mPort.ToString)
            End If
        End Get
    End Property

    ''' <summary>
    ''' This only aborts before the response is being read. Once convertStreamToString sets
    ''' mReading, calls do nothing until the next request, and before the first request mReq is
    ''' Nothing.
    ''' </summary>
    Public Sub Abort()
        ' non devo modificare l'oggetto durante la lettura della risposta
        ' anche perchè la thread che esegue l'abort abborta la risposta
        ' già alla prima chiamata, poi basta, le chiamate successive non fanno nemmeno l'abort
        If (Not mReading) Then
            If Not (mReq Is Nothing) Then
                mReq.Abort()
            End If
        End If
    End Sub

    Private Function getHttpStream(ByVal url As String) As Stream

        ' Clearing mReading before each new request lets Abort act again. It stays False until the
        ' response stream reaches convertStreamToString.
        mRes = Nothing
        mReading = False

        mReq = CType(WebRequest.Create(url), HttpWebRequest)
        With mReq
            .Method = "GET"
            .Timeout = mTimeout
            ' Credentials are built from mUser and mPassword on every request.
            .Credentials = New System.Net.NetworkCredential(mUser, mPassword)
        End With

        Try
            mRes = CType(mReq.GetResponse(), HttpWebResponse)
            Return mRes.GetResponseStream
        Catch ex As WebException
            ' For an HTTP error status the server's response comes on the exception. A 404 reply,
            ' for example, becomes the message "Protocol Error: 404 - " followed by the status
            ' description, and that response is closed before throwing.
            If ex.Status = WebExceptionStatus.ProtocolError Then
                mRes = CType(ex.Response, HttpWebResponse)
                Dim msg As String = "Protocol Error: " & CStr(CInt(mRes.StatusCode)) & " - " & mRes.StatusDescription
                mRes.Close()
                Throw New Exception(msg)
            ElseIf ex.Status = WebExceptionStatus.Timeout Then
                ' The timeout message comes from localized resources rather than from the
                ' exception.
                Throw New Exception(My.Resources.TestiCommon.Timeout)
            ElseIf ex.Status = WebExceptionStatus.RequestCanceled Then
                ' ok, è tutto a posto
                AcknowledgeCancel()
                ' An exception is still thrown after acknowledging the cancel, so DownloadAppVer
                ' yields no result. DoWork then discards it because CancelRequested is set.
                Throw New Exception(ex.Message & " - " & ex.Status.ToString)
            Else
                Throw New Exception(ex.Message & " - " & ex.Status.ToString)
            End If
        End Try

    End Function

    Private Function convertStreamToString(ByVal stmSource As Stream) As String
        Dim srPage As StreamReader = Nothing
        ' A Nothing stream yields an empty string instead of an error.
        If Not IsNothing(stmSource) Then
            Try
                srPage = New StreamReader(stmSource)
                SyncLock Me
                    ' Setting mReading before ReadToEnd is what stops Abort from touching the
                    ' request once reading has begun; the lock serialises the write of the flag.
                    mReading = True
                End SyncLock
                Return srPage.ReadToEnd
            Catch ex As Exception
                Throw ex
            Finally
                ' The response and the reader are closed both when reading succeeds and when it
                ' fails.
                mRes.Close()
                srPage.Close()
            End Try
        Else
            Return String.Empty
        End If
    End Function

End Class
