' Runs a background FTP scan that collects the newest IP address reported for each known
' connection. A caller invokes BeginCheckServerFTP, which stores host and credentials, clears the
' result list and calls Start. DoWork then dispatches on the stored operation to CheckServerFTP,
' which logs in, reads the "*.ip" files, keeps the newest address per connection name in
' ConnectionIPAddresses and deletes each accepted file. Cancel reaches both the base operation and
' the FTP client.
Imports Landador.Background
Imports Landador.FTP
Imports Landador.RegularExpressions
Imports Landador.Driver

#Region "AsyncOpCompletedEventArgs"
''' <summary>
''' Event data whose only content is the operation value given to the constructor.
''' </summary>
Public Class AsyncOpCompletedEventArgs
    Inherits System.EventArgs

    Sub New(ByVal op As AsyncOp.Operazione)
        mOperation = op
    End Sub
    Private mOperation As AsyncOp.Operazione
    Public ReadOnly Property Operation() As AsyncOp.Operazione
        Get
            Return mOperation
        End Get
    End Property
End Class

Public Class AsyncOp
    Inherits AsyncOperation

    Enum Operazione
        GetConnIPAddress
    End Enum

    Private mOperazione As Operazione
    Private WithEvents mStato As New Stato
    Private mFtp As ClientFTP

    Public Sub New(ByVal target As System.ComponentModel.ISynchronizeInvoke)
        MyBase.New(target)
        mFtp = New ClientFTP()
    End Sub

    Private mConnectionIPAddresses As New List(Of ConnectionIPAddress)
    Public ReadOnly Property ConnectionIPAddresses() As List(Of ConnectionIPAddress)
        Get
            Return mConnectionIPAddresses
        End Get
    End Property
    ''' <summary>
    ''' Acknowledges a pending cancel request and reports whether there was one, so a caller checks
    ''' and confirms cancellation in one step.
    ''' </summary>
    Private Function Cancellazione() As Boolean
        If CancelRequested Then
            AcknowledgeCancel()
            Return True
        End If
        Return False
    End Function
    Private mErrorOrCancel As Boolean

    Protected Overrides Sub DoWork()
        Try
            Select Case mOperazione
                Case Operazione.GetConnIPAddress
                    Me.CheckServerFTP()
            End Select

            ' Reached when the work ends without an exception; records whether a cancel arrived
            ' meanwhile.
            mErrorOrCancel = Cancellazione()
        Catch ex As Exception
            mErrorOrCancel = True
            ' An exception raised while a cancel is pending is treated as that cancel and
            ' swallowed; otherwise it propagates out of DoWork.
            If Not Cancellazione() Then
                Throw ex
            End If
        End Try
    End Sub

    Private mHost As String
    Private mUser As String
    Private mPassword As String

    Private Sub initFTP()
        ' Logging out first and resetting the client's cancel flag lets each run start a fresh
        ' session, even after a cancelled run.
        mFtp.Logout()
        With mFtp
            .ResetCancel()
            .RemoteHost = mHost
            .RemoteUser = mUser
            .RemotePassword = mPassword
            .RemotePath = "/"
        End With
    End Sub

    Public Sub BeginCheckServerFTP(ByVal host As String, ByVal user As String, ByVal password As String)
        mHost = host
        mUser = user
        mPassword = password
        ' Results of an earlier run are dropped before Start, so the list holds only this run's
        ' findings.
        mConnectionIPAddresses.Clear()

        mOperazione = Operazione.GetConnIPAddress

        Start()
    End Sub


    Public Sub CheckServerFTP()
        initFTP()
        Try
            Try
                mFtp.Login()
                For Each file As FileInfoFTP In mFtp.GetList("*.ip")
                    With file
                        If Not .IsDirectory Then
                            If .Name.ToLower().EndsWith(".ip") Then
                                Dim el() As String = .Name.Substring(0, .Name.Length - 3).Split(" "c)

                                Dim reg As New Text.RegularExpressions.Regex(RegExp.GetPattern(RegExp.Patterns.ipNoMask))
                                ' A file is accepted only if it has exactly two parts, an address
                                ' matching the unmasked IP pattern and a name that modConnessioni
                                ' resolves to a connection.
                                If el.Length = 2 AndAlso reg.IsMatch(el(1)) AndAlso Not modConnessioni.ConnessioneDalNome(el(0)) Is Nothing Then
                                    Dim nodo As ConnectionIPAddress = getConnByName(el(0))
                                    If nodo Is Nothing Then
                                        nodo = New ConnectionIPAddress(el(0), el(1), .LastWriteTime)
                                        mConnectionIPAddresses.Add(nodo)
                                    Else
                                        ' For a duplicate name the later LastWriteTime wins. The
                                        ' entry is replaced, not changed, because
                                        ' ConnectionIPAddress has no setters.
                                        If nodo.TimeStamp < .LastWriteTime Then
                                            mConnectionIPAddresses.Remove(nodo)
                                            nodo = New ConnectionIPAddress(el(0), el(1), .LastWriteTime)
                                            mConnectionIPAddresses.Add(nodo)
                                        End If
                                    End If

                                    ' Each accepted file is deleted whether or not it became the
                                    ' kept entry; a failed delete is only logged, so the scan goes
                                    ' on.
                                    Try
                                        mFtp.DeleteFile(.Name)
                                    Catch ex As Exception
                                        OnLog(ex.Message)
                                    End Try
                                End If
                            End If
                        End If
                    End With
                Next
            Catch ex As Exception
                Throw ex
            End Try
        Finally
            ' Logout runs after success, error and cancellation alike.
            mFtp.Logout()
        End Try
    End Sub

    Private Function getConnByName(ByVal name As String) As ConnectionIPAddress
        For Each conn As ConnectionIPAddress In mConnectionIPAddresses
            If conn.Name = name Then
                Return conn
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' After flagging the base operation, also cancels the FTP client so the transfer is told to
    ''' stop as well.
    ''' </summary>
    Public Overrides Sub Cancel()
        MyBase.Cancel()
        If Not mFtp Is Nothing Then
            mFtp.Cancel()
        End If
    End Sub

    Protected Overrides Sub OnCompleted()
        MyBase.OnCompleted()
    End Sub

    Private Sub mStato_Cancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles mStato.Cancel
        If Me.IsRunning Then
            Cancel()
        End If
    End Sub

    Private Sub AsyncOp_Failed(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs) Handles Me.Failed
    End Sub

    Private Sub AsyncOp_Log(ByVal sender As Object, ByVal e As Background.MsgEventArgs) Handles Me.Log

    End Sub

    Private Sub AsyncOp_Cancelled(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Cancelled

    End Sub

    Private Sub AsyncOp_Error(ByVal sender As Object, ByVal e As Background.MsgEventArgs) Handles Me.Error

    End Sub

    Private Sub AsyncOp_Percent(ByVal sender As Object, ByVal e As Background.PercentEventArgs) Handles Me.Percent

    End Sub

    Private Sub AsyncOp_Progress(ByVal sender As Object, ByVal e As Background.MsgEventArgs) Handles Me.Progress

    End Sub
End Class

''' <summary>
''' Immutable result holding a connection name, its address text and the file time used to pick the
''' newest entry.
''' </summary>
Public Class ConnectionIPAddress
    Private mName As String
    Private mAddress As String
    Private mTimeStamp As DateTime
    Public Sub New(ByVal name As String, ByVal address As String, ByVal timestamp As DateTime)
        mName = name
        mAddress = address
        mTimeStamp = timestamp
    End Sub
    Public ReadOnly Property Name() As String
        Get
            Return mName
        End Get
    End Property
    Public ReadOnly Property Address() As String
        Get
            Return mAddress
        End Get
    End Property
    Public ReadOnly Property TimeStamp() As DateTime
        Get
            Return mTimeStamp
        End Get
    End Property
End Class
#End Region
