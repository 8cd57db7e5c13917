' Drives one communication link (TCP, UDP or serial, optionally through a dial-up modem) that is
' shared by the devices in Dispositivi, keeping one request in flight at a time. Connetti builds
' the mConn transport. Its Connected event, after an AT/dial exchange when IsModem, sets the state
' to Connesso and starts polling, which walks devices and variables through the
' mDispositivoCorrente and mVariabiliCorrenti cursors and gives pending writes priority. Each
' reply lands in mConn_DataReceived and each silence in mConn_TimeOut; both either retry or
' advance the cursors, then call polling again, either directly or through tmrDelay. When a
' device's download command is set, polling switches to a chunked file-record download that ends
' in a CSV file, and connection errors tear the link down so tmrErrore can reconnect after
' WatchTime.
Imports Landador.Utils
Imports Landador.DriverIO
Imports Landador.RegularExpressions
Imports System.Text


Namespace Driver


    ''' <summary>
    ''' Nome, Dispositivi, mStato, Delay, WatchTime, TreeView, ModemEnabled, ModemTelephon,
    ''' ModemTimeout and the Refresh/Connect/Connected OPC variables are used here but are not
    ''' declared in this class.
    ''' </summary>
    Public Class Connessione
        Inherits ConnessioneBase

        Public Const PortaRemotaMin As Integer = 1
        Public Const PortaRemotaMax As Integer = 65535
        Public Const WatchTimeMin As Integer = 1
        Public Const WatchTimeMax As Integer = 600
        Public Const DelayMin As Integer = 0
        ''' <summary>
        ''' DelayMax also serves as the seconds-to-milliseconds factor. tmrErrore gets WatchTime *
        ''' 1000 ms (WatchTime 30 gives 30000 ms), and the modem session timer gets ModemTimeout *
        ''' 1000 * 60 ms.
        ''' </summary>
        Public Const DelayMax As Integer = 1000
        ''' <summary>
        ''' Polling tick period. Each tick adds this amount to mTempoInattivita, so idle time is
        ''' counted in 100 ms steps.
        ''' </summary>
        Const MsTimerPolling As Double = 100.0R
        ''' <summary>
        ''' Length of the link-occupation statistics window. Every elapse logs the figures and
        ''' resets the counters.
        ''' </summary>
        Const MsOccupazioneConn As Double = 30000.0R
        ''' <summary>
        ''' A new transport is created on every Connetti and set to Nothing on Disconnetti. Because
        ''' the field is WithEvents, assigning it rewires the Connected, Error, TimeOut and
        ''' DataReceived handlers below.
        ''' </summary>
        Private WithEvents mConn As DriverIO.ConnectionBase
        Private WithEvents mModem As DriverIO.Modem
        ''' <summary>
        ''' Started only when a full sweep of all devices finds nothing to send. initPolling sets
        ''' AutoReset to False, so each Start yields a single retry tick.
        ''' </summary>
        Private WithEvents tmrPolling As New System.Timers.Timer(MsTimerPolling)
        ''' <summary>
        ''' Reconnect timer armed after connection, modem or timeout errors. Its interval is set
        ''' just before each Start.
        ''' </summary>
        Private WithEvents tmrErrore As New System.Timers.Timer
        ''' <summary>
        ''' Paces requests when Delay &gt; 0. initTimers replaces this instance on every Connetti.
        ''' </summary>
        Private WithEvents tmrDelay As New System.Timers.Timer
        Private WithEvents tmrOccupazioneConn As New System.Timers.Timer(MsOccupazioneConn)
        ''' <summary>
        ''' Limits how long a dialled modem session may stay up. It is armed in modemResponse only
        ''' when ModemTimeout &gt; 0.
        ''' </summary>
        Private WithEvents tmrModemConnect As New System.Timers.Timer

        ''' <summary>
        ''' Milliseconds counted by polling ticks since the last statistics reset. Time spent
        ''' waiting on replies does not add to it.
        ''' </summary>
        Private mTempoInattivita As Double
        Private mNumComandi As Integer
        ''' <summary>
        ''' The last request sent. It is kept so that a download timeout can resend the same frame.
        ''' </summary>
        Private mBytComando As Byte()
        ''' <summary>
        ''' A single retry counter for the whole connection, not one per device. It is reset on
        ''' every good reply and when a device gives up.
        ''' </summary>
        Private mRetry As Short
        ''' <summary>
        ''' Index into Dispositivi of the device being polled. It wraps through
        ''' dispositivoSuccessivo.
        ''' </summary>
        Private mDispositivoCorrente As Integer
        ''' <summary>
        ''' One cursor per device, holding the index of the next variable to consider in that
        ''' device's Variabili list. It is resized and zeroed by initPolling.
        ''' </summary>
        Private mVariabiliCorrenti() As Integer
        ''' <summary>
        ''' Number of consecutive variables covered by the last read request. mConn_DataReceived
        ''' uses it to rebuild the same group when the reply arrives.
        ''' </summary>
        Private mNumVariabili As Integer
        ''' <summary>
        ''' Element count requested by the last read. It is the largest span NumeroElementi returned
        ''' for the group, or the data-type count for a single variable.
        ''' </summary>
        Private mNumElem As Integer
        Private mTipoConnessione As TipiConnessione
        Private mPortaRemota As Integer = 502
        Private mHostRemoto As String = "Server"
        Private mPortaCOM As Integer = 1
        Private mBaudRate As Integer = 9600
        Private mStopBits As StopBitEnum = StopBitEnum.One
        Private mParità As ParityEnum = ParityEnum.None
        Private mReadIntervalTimeout As Integer = 1
        Private mDataBits As Integer = 8
        Private mIsGPRS As Boolean
        Private mResetCOM As Boolean = True
        Private mIsASCII As Boolean = False
        Private mFirstConnError As Boolean = True
        ''' <summary>
        ''' Starts at &amp;HFF so that the first contatore_TCPIP call wraps to 0.
        ''' </summary>
        Private mBytContatore As Byte = &HFF
        ''' <summary>
        ''' Non-Nothing while a file download is running. Downloading tests it, and
        ''' scriviDownloadFile clears it.
        ''' </summary>
        Private mDownloadDisp As Dispositivo = Nothing
        ''' <summary>
        ''' Zero-based file index, one less than the device's file-number variable.
        ''' </summary>
        Private mFile As Integer
        Private mNumeroRecord As Integer
        Private mRecordLength As Integer
        ''' <summary>
        ''' One entry per record of the file being downloaded, filled in place by ValoreRegistri2 as
        ''' replies arrive.
        ''' </summary>
        Private mFileDownload As DriverProtocollo.FileModbus()
        ''' <summary>
        ''' Time the download started. The CSV writers use it for the file name and, for PC devices,
        ''' to derive row timestamps.
        ''' </summary>
        Private mOraDownload As DateTime
        Private mRecordDownloaded As Integer
        ''' <summary>
        ''' Records asked for in each full request. mRecordRichiesta is the count for the current
        ''' request, which is smaller only on the last one.
        ''' </summary>
        Private mRecordPerRichiesta As Integer
        Private mRecordRichiesta As Integer
        ''' <summary>
        ''' Total number of requests the download needs (mNumeroLetture) and the zero-based index of
        ''' the current request (mNumeroLettura).
        ''' </summary>
        Private mNumeroLetture As Integer
        Private mNumeroLettura As Integer
        ''' <summary>
        ''' Published only for GPRS TCP connections, holding the remote host as a packed 32-bit
        ''' value built by setVariableIPAddress.
        ''' </summary>
        Private mVariableIPAddress As New VariabileOPC("IPAddress", String.Empty, False, 0UI, Me)
        Private Const ConstGPRS As String = "FTP Server Check: "

#Region "CHIAVI INI"
        Private Const chName As String = "Name"
        Private Const chConnType As String = "ConnType"
        Private Const chRemotePort As String = "RemotePort"
        Private Const chRemoteHost As String = "RemoteHost"
        Private Const chWatchTime As String = "WatchTime"
        Private Const chDelay As String = "Delay"
        Private Const chBaudRate As String = "BaudRate"
        Private Const chDataBits As String = "DataBits"
        Private Const chStopBits As String = "StopBits"
        Private Const chParity As String = "Parity"
        Private Const chCOMPort As String = "COMPort"
        Private Const chReadIntervalTimeout As String = "ReadIntervalTimeout"
        Private Const chDesc As String = "Desc"
        Private Const chIsGPRS As String = "IsGPRS"
        Private Const chModemEnabled As String = "ModemEnabled"
        Private Const chModemTelephon As String = "ModemTelephon"
        Private Const chModemTimeout As String = "ModemTimeout"
#End Region

        Public Property TipoConnessione() As TipiConnessione
            Get
                Return mTipoConnessione
            End Get
            Set(ByVal Value As TipiConnessione)
                mTipoConnessione = Value
            End Set
        End Property
        Public Property PortaRemota() As Integer
            Get
                Return mPortaRemota
            End Get
            Set(ByVal Value As Integer)
                mPortaRemota = Value
            End Set
        End Property
        Public Property HostRemoto() As String
            Get
                Return mHostRemoto
            End Get
            Set(ByVal Value As String)
                mHostRemoto = Value
            End Set
        End Property
        Public Property PortaCOM() As Integer
            Get
                Return mPortaCOM
            End Get
            Set(ByVal Value As Integer)
                mPortaCOM = Value
            End Set
        End Property
        Public Property BaudRate() As Int32
            Get
                Return mBaudRate
            End Get
            Set(ByVal Value As Int32)
                mBaudRate = Value
            End Set
        End Property
        Public Property DataBits() As Integer
            Get
                Return mDataBits
            End Get
            Set(ByVal value As Integer)
                mDataBits = value
            End Set
        End Property
        Public Property StopBits() As StopBitEnum
            Get
                Return mStopBits
            End Get
            Set(ByVal Value As StopBitEnum)
                mStopBits = Value
            End Set
        End Property
        Public Property Parità() As ParityEnum
            Get
                Return mParità
            End Get
            Set(ByVal Value As ParityEnum)
                mParità = Value
            End Set
        End Property
        Public Property ReadIntervalTimeout() As Integer
            Get
                Return mReadIntervalTimeout
            End Get
            Set(value As Integer)
                mReadIntervalTimeout = value
            End Set
        End Property
        Public Property IsGPRS() As Boolean
            Get
                Return mIsGPRS
            End Get
            Set(ByVal value As Boolean)
                mIsGPRS = value
            End Set
        End Property
        ''' <summary>
        ''' A serial connection is treated as a modem link only when the modem is enabled and a
        ''' phone number is set. An empty number keeps plain serial behaviour.
        ''' </summary>
        Public ReadOnly Property IsModem() As Boolean
            Get
                Return mTipoConnessione = TipiConnessione.ConnCOM AndAlso ModemEnabled AndAlso ModemTelephon.Length > 0
            End Get
        End Property

        ''' <summary>
        ''' The timer's AutoReset is left at its default, so it is stopped first. Otherwise a
        ''' failing Connetti would be retried on every interval on top of the retries its own error
        ''' path schedules.
        ''' </summary>
        Private Sub tmrErroreElapsed(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrErrore.Elapsed
            tmrErrore.Stop()
            Me.Connetti()
        End Sub
        ''' <summary>
        ''' A one-shot pause between requests. The next poll starts here instead of directly from
        ''' the reply or timeout handler.
        ''' </summary>
        Private Sub tmrDelayElapsed(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrDelay.Elapsed
            tmrDelay.Stop()
            polling()
        End Sub
        ''' <summary>
        ''' Idle time is counted on every tick, but a poll is attempted only while connected. A tick
        ''' that arrives after a disconnect does nothing else.
        ''' </summary>
        Private Sub tmrPolling_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrPolling.Elapsed
            mTempoInattivita += tmrPolling.Interval
            If Me.mStato = modDefinizioni.StatoEnum.Connesso Then polling()
        End Sub
        Private Sub tmrOccupazioneConn_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrOccupazioneConn.Elapsed
            Try
                ' Busy fraction equals (window − idle) / window. For example, 6000 ms idle in a
                ' 30000 ms window gives 0.8, logged as 80.00%. With 120 commands in that window,
                ' the average is 24000 / 120 = 200 ms per command.
                Dim occupazione As Double = (Me.tmrOccupazioneConn.Interval - Me.mTempoInattivita) / Me.tmrOccupazioneConn.Interval
                Dim tempoMedioPerComando As Double = (Me.tmrOccupazioneConn.Interval - Me.mTempoInattivita) / Me.mNumComandi

                Logger.WriteTrace(My.Resources.TestiCommon.OccupazioneConnessione_ElapsedFormat(Me.Nome, Format(occupazione, "0.00%")))
                Logger.WriteTrace(My.Resources.TestiCommon.OccupazioneConnessione_Elapsed2Format(Me.Nome, Format(tempoMedioPerComando, "0.00")))
                ' Both counters restart, so each log line describes only the last window.
                ' Exceptions from the resources or the logger are ignored.
                Me.mTempoInattivita = 0
                Me.mNumComandi = 0
            Catch ex As Exception
            End Try
        End Sub
        Private Sub tmrModemConnect_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrModemConnect.Elapsed
            ' Clearing Connect before DisconnettiModem means the Connetti inside it builds the COM
            ' transport without dialling again. The port stays closed until Connect is written
            ' True.
            VariableConnect.Value = False
            DisconnettiModem()
            Logger.WriteInfo("Modem disconnected due timeout modem connection.")
        End Sub
        Private Sub mConn_Connected(ByVal sender As Object, ByVal e As System.EventArgs) Handles mConn.Connected
            ' mFirstConnError returns to True after every successful connect, so the next
            ' transport error gets one immediate reconnect before the WatchTime back-off applies.
            If TipoConnessione <> TipiConnessione.ConnCOM Then Logger.WriteTrace(My.Resources.TestiCommon.ConnessioneLogFormat(Me.Nome, "Connected."))
            mFirstConnError = True
            ' On a modem link the state is not yet Connesso. DTR and RTS are raised and the AT
            ' init string is sent, and polling starts only after mConn_DataReceived sees OK,
            ' dials, and modemResponse reports Connected.
            If IsModem Then
                DirectCast(mConn, COM2).RS.Dtr = True
                DirectCast(mConn, COM2).RS.Rts = True
                mModem.ToneDialing = False
                Dim str As String = mModem.AT
                dataLog(str, True)
                mConn.SetTimeout(mModem.CurrentTimeout)
                mConn.SendAndReceive(str & vbCrLf)
            Else
                Me.ImpostaStato(modDefinizioni.StatoEnum.Connesso)
                ' initPolling returns False when there are no devices or the timeout cannot be
                ' set. In that case no request is sent.
                If Me.initPolling() Then Me.polling()
            End If
        End Sub
        Private Sub mConn_Error(ByVal sender As Object, ByVal e As MsgEventArgs) Handles mConn.Error
            Try
                ' Only TCP errors whose message starts with "timeout" take this branch. A live
                ' socket is handled like a reply timeout, while a dead socket forces a disconnect
                ' and reconnect.
                If (mTipoConnessione = TipiConnessione.ConnTCP) AndAlso e.Message.ToLower.StartsWith("timeout") Then
                    Logger.WriteError(My.Resources.TestiCommon.ConnessioneLogFormat(Me.Nome, e.Message))
                    If Me.mTipoConnessione = TipiConnessione.ConnTCP Then
                        If Not DirectCast(mConn, TCP).SocketConnected Then
                            Disconnetti()
                            Connetti()
                        Else
                            mConn_TimeOut(sender, EventArgs.Empty)
                        End If
                    Else
                        If Delay > 0 Then
                            tmrDelay.Start()
                        Else
                            polling()
                        End If
                    End If
                Else


                    ' On the first error mFirstConnError is still True. Disconnetti then leaves
                    ' the displayed state alone, and the link is reopened at once. A second
                    ' consecutive error, or any error while downloading, is logged and marked as a
                    ' failure, and reconnection waits for tmrErrore.
                    Disconnetti()
                    If mFirstConnError AndAlso Not Downloading Then
                        mFirstConnError = False
                        Connetti()
                    Else
                        Logger.WriteError(My.Resources.TestiCommon.ConnessioneLogFormat(Me.Nome, e.Message))

                        If Downloading Then
                            'DOWNLOAD
                            scriviDownloadFile(Dispositivo.DownloadErrorEnum.DownloadError)
                        Else
                            Me.ImpostaStato(modDefinizioni.StatoEnum.Errore)
                        End If
                        ' WatchTime is in seconds. For example, 30 gives a 30000 ms wait before
                        ' tmrErrore calls Connetti again.
                        tmrErrore.Interval = WatchTime * DelayMax
                        tmrErrore.Start()

                    End If

                End If

            Catch ex As Exception
                Logger.WriteException(ex.ToString)
            End Try
        End Sub
        Private Sub mConn_TimeOut(ByVal sender As Object, ByVal e As EventArgs) Handles mConn.TimeOut

            ' A pending modem command takes precedence over polling timeouts. After Dial or Init
            ' goes unanswered, "/" is sent with a 1000 ms timeout, the command is cleared, and
            ' modemResponse(TimeOut) disconnects and schedules a reconnect.
            If IsModem AndAlso mModem.Command <> DriverIO.Modem.ModemCommands.None Then
                Select Case mModem.Command
                    Case Modem.ModemCommands.Dial
                        If Not (mConn Is Nothing) Then
                            mConn.SetTimeout(DelayMax)
                            mConn.SendAndReceive("/")
                        End If
                        mModem.ResetCommand()
                        modemResponse(Modem.ModemStatus.TimeOut)
                    Case Modem.ModemCommands.Init
                        'la gestione gestisce il reset
                        If Not (mConn Is Nothing) Then
                            mConn.SetTimeout(DelayMax)
                            mConn.SendAndReceive("/")
                        End If
                        mModem.ResetCommand()
                        modemResponse(Modem.ModemStatus.TimeOut)
                End Select
                Return
            End If

            ' During a download a timeout resends the stored frame unchanged, except for the
            ' counter byte. Polling instead rebuilds its request.
            If Downloading Then
                Try
                    If Me.mStato = modDefinizioni.StatoEnum.Connesso Then
                        Dim d As Dispositivo = mDownloadDisp
                        Logger.WriteTrace(My.Resources.TestiCommon.ConnessioneTimeOutFormat(Me.Nome, d.Nome, Me.mRetry.ToString))
                        ' As in polling, the retry limit is matched with ">=": the count may come
                        ' from the polling retries of another device. A device that gives up ends
                        ' the whole download with a timeout error, and the records received so far
                        ' are still written.
                        If Me.mRetry >= d.Retries Then
                            Me.mRetry = 0
                            d.Online = False
                            d.ImpostaStato(modDefinizioni.StatoEnum.Errore)
                            Logger.WriteError(My.Resources.TestiCommon.ConnessioneTimeOut2Format(Me.Nome, d.Nome))
                            'DOWNLOAD
                            scriviDownloadFile(Dispositivo.DownloadErrorEnum.DownloadErrorTimeout)
                        Else
                            Me.mRetry += CType(1, Short)
                            ' On TCP and UDP, byte 1 of the frame carries the transaction counter.
                            ' The resend gets a fresh value, because replies are checked against
                            ' CurrentTCPCounter.
                            If Me.mTipoConnessione = TipiConnessione.ConnTCP Or Me.mTipoConnessione = TipiConnessione.ConnUDP Then Me.mBytComando(1) = Me.contatore_TCPIP
                            Me.mConn.SendAndReceive(Me.mBytComando)
                            dataLog(mBytComando, True, Me.mIsASCII)
                        End If
                    End If
                Catch ex As Exception
                    Logger.WriteException(ex.ToString)
                End Try

            Else
                Try
                    If Me.mStato = modDefinizioni.StatoEnum.Connesso Then

                        ' Polling timeout: the cursors were not advanced when the request was
                        ' sent, so pollingDispositivo is called again and normally picks the same
                        ' variable.
                        Dim d As Dispositivo = Me.Dispositivi.Item(Me.mDispositivoCorrente)
                        Logger.WriteTrace(My.Resources.TestiCommon.ConnessioneTimeOutFormat(Me.Nome, d.Nome, Me.mRetry.ToString))

                        ' With Retries = 3, the timeouts seen at mRetry 0, 1 and 2 each lead to
                        ' another try. The timeout seen at mRetry 3 marks the device offline and
                        ' in error and moves to the next device. A device set offline is skipped
                        ' until initPolling or Disconnetti sets Online again.
                        If Me.mRetry >= d.Retries Then
                            Me.mRetry = 0
                            d.Online = False
                            d.ImpostaStato(modDefinizioni.StatoEnum.Errore)
                            Logger.WriteError(My.Resources.TestiCommon.ConnessioneTimeOut2Format(Me.Nome, d.Nome))
                            Me.dispositivoSuccessivo()
                            ' After a device gives up on TCP, the socket is rebuilt. On other
                            ' transports polling continues with the next device, either at once or
                            ' after Delay.
                            If Me.mTipoConnessione = TipiConnessione.ConnTCP Then
                                Logger.WriteInfo("Connessione """ & Me.Nome & """ - RECONNECT")
                                Me.Disconnetti()
                                Me.Connetti()
                            Else
                                If Delay > 0 Then
                                    tmrDelay.Start()
                                Else
                                    polling()
                                End If
                            End If
                        Else
                            Me.mRetry += CType(1, Short)
                            Logger.WriteTrace("Connessione """ & Me.Nome & """ - Retry N. " & Me.mRetry)
                            Me.polling()
                        End If
                    Else
                        ' A timeout while not connected is treated as a link failure and gets the
                        ' same WatchTime back-off as a connection error.
                        Logger.WriteError("Connessione """ & Me.Nome & """ - Timeout")
                        Me.Disconnetti()
                        Me.ImpostaStato(modDefinizioni.StatoEnum.Errore)
                        Me.tmrErrore.Interval = WatchTime * DelayMax
                        Me.tmrErrore.Start()
                    End If
                Catch ex As Exception
                    Logger.WriteException(ex.ToString)
                End Try
            End If

        End Sub
        Private Sub mConn_DataReceived(ByVal sender As Object, ByVal e As DataEventArgs) Handles mConn.DataReceived
            'GESTISCE GSM INVIARE COMANDO. RISPOSTA OK e poi AT COMANDO. ERRORI VARI
            If IsModem Then
                Dim s As String = e.Message.Trim
                If s.Contains("NO CARRIER") Then
                    dataLog(s, False)
                    modemResponse(Modem.ModemStatus.NoCarrier)
                    Return
                ElseIf mModem.Command <> DriverIO.Modem.ModemCommands.None Then
                    dataLog(s, False)
                    Select Case mModem.Command
                        Case DriverIO.Modem.ModemCommands.Dial
                            ' The checks run in order, and the first substring found wins. A reply
                            ' that only echoes the last command means the real answer has not
                            ' arrived yet, so the code waits again with the dial timeout instead
                            ' of failing.
                            If s.Contains("CONNECT") Then
                                modemResponse(Modem.ModemStatus.Connected)
                            ElseIf s.Contains("NO ANSWER") Then
                                modemResponse(Modem.ModemStatus.NoAnswer)
                            ElseIf s.Contains("NO DIALTONE") Then
                                modemResponse(Modem.ModemStatus.NoDialTone)
                            ElseIf s.Contains("ERROR") Then
                                modemResponse(Modem.ModemStatus.InitError)
                            ElseIf s.Contains("BUSY") Then
                                modemResponse(Modem.ModemStatus.Busy)
                            ElseIf s.Contains(mModem.LastCommand) Then
                                'gestisce eco ricevuto troppo lentamente
                                mConn.SetTimeout(mModem.DialTimeout)
                                mConn.Receive()
                            Else
                                modemResponse(Modem.ModemStatus.InitError)
                            End If
                        Case DriverIO.Modem.ModemCommands.Init
                            ' Init succeeded, so the dial string is sent with echo disabled. Its
                            ' CONNECT or failure text comes back through the Dial branch above.
                            If s.Contains("OK") Then
                                s = mModem.Dial(ModemTelephon, DriverIO.Modem.EchoFlags.Disable, DriverIO.Modem.SpeakerFlags.Default, DriverIO.Modem.VolumeFlags.Default)
                                dataLog(s, True)
                                mConn.SetTimeout(mModem.CurrentTimeout)
                                ' dopo il reset potrebbe essere ancora presente la stringa ricevuta
                                DirectCast(mConn, COM2).ClearInputBuffer()
                                mConn.SendAndReceive(s & vbCrLf)
                            ElseIf s.Contains(mModem.LastCommand) Then
                                mConn.Receive()
                            Else
                                modemResponse(Modem.ModemStatus.InitError)
                            End If
                    End Select
                    Return
                End If
            End If

            dataLog(e.Bytes, False, Me.mIsASCII)

            If Me.Downloading Then
                Dim errStr As String = String.Empty
                ' An error reply ends the download at once. mResetCOM is set so the next serial
                ' request first clears stale input.
                If DriverProtocollo.CodiceDiErrore(Me.mTipoConnessione, e.Bytes, Me.CurrentTCPCounter, errStr) Then
                    Me.mResetCOM = True
                    Logger.WriteError(errStr)
                    'DOWNLOAD
                    scriviDownloadFile(Dispositivo.DownloadErrorEnum.DownloadError)
                Else
                    ' Records from this reply are stored starting at mNumeroLettura *
                    ' mRecordPerRichiesta. For example, the third request (index 2) with 17
                    ' records per request fills entries 34 to 50.
                    DriverProtocollo.ValoreRegistri2(Me.mTipoConnessione, Me.mFileDownload, Me.mNumeroLettura * mRecordPerRichiesta, mRecordRichiesta, e.Bytes)
                    mRecordDownloaded += mRecordRichiesta
                    mDownloadDisp.VariabileRecordNumber.Value = mRecordDownloaded
                    ' The download ends after the last request, or early when the device's
                    ' download command has been cleared meanwhile. Either way the records received
                    ' so far are written.
                    If mNumeroLettura = mNumeroLetture - 1 OrElse Not CBool(mDownloadDisp.VariabileDownloadCmd.Value) Then
                        'finito
                        'DOWNLOAD
                        scriviDownloadFile(Dispositivo.DownloadErrorEnum.NoError)
                    Else
                        mNumeroLettura += 1
                        downloadNextRequest()
                    End If
                End If
            Else
                If Me.mStato = modDefinizioni.StatoEnum.Connesso Then

                    ' Any reply, even an error reply, proves the device answered, so the shared
                    ' retry counter starts over.
                    Me.mRetry = 0

                    Dim d As Dispositivo = Me.Dispositivi.Item(Me.mDispositivoCorrente)
                    Dim v As Variabile = CType(d.Variabili.GetByIndex(Me.mVariabiliCorrenti(Me.mDispositivoCorrente)), Variabile)
                    Dim varArr(Me.mNumVariabili - 1) As Variabile

                    ' The group covered by the request is rebuilt from the cursor. This also moves
                    ' the cursor past it. For example, with the cursor at 4 and mNumVariabili = 3,
                    ' varArr holds variables 4, 5 and 6 and the cursor ends at 7, modulo the
                    ' variable count.
                    For i As Integer = 0 To Me.mNumVariabili - 1
                        varArr(i) = v
                        Me.variabileSuccessiva(Me.mDispositivoCorrente)
                        v = CType(d.Variabili.GetByIndex(Me.mVariabiliCorrenti(Me.mDispositivoCorrente)), Variabile)
                    Next i

                    'COMANDO SCRITTURA MULTIPLO! (chiamiamo il comando lettura ...)
                    Dim errStr As String = String.Empty
                    If DriverProtocollo.CodiceDiErrore(Me.mTipoConnessione, e.Bytes, Me.CurrentTCPCounter, errStr) Then
                        Me.mResetCOM = True
                        ' Every variable name in the group is appended to the logged error.
                        ' Variables with a pending write keep their state, so that write can still
                        ' be sent.
                        If varArr.Length > 0 Then
                            errStr &= " Var: " & varArr(0).Nome
                            For i As Integer = 1 To varArr.Length - 1
                                errStr &= " - " & varArr(i).Nome
                            Next
                            For i As Integer = 0 To varArr.Length - 1
                                If Not varArr(i).Scrivi Then
                                    If errStr <> "TCP Counter Error" Then
                                        ' Si può verificare errore di comunicazione, ma timeout di ogni variabile,
                                        ' soprattutto se interrogo un solo dispositivo per connessione.
                                        varArr(i).ImpostaStato(modDefinizioni.StatoEnum.Errore)
                                    End If
                                End If
                            Next
                        End If

                        Logger.WriteError(errStr)
                    Else
                        'NON SCRIVERE LA VARIABILE PRIMA DI AVER INVIATO IL COMANDO DI SCRITTURA
                        If varArr(0).InScrittura Then
                            varArr(0).Valore = varArr(0).ValoreDaScrivere
                            varArr(0).ImpostaStato(modDefinizioni.StatoEnum.Connesso)
                        Else
                            ' A read reply is decoded into all the grouped variables using the
                            ' element count that was requested.
                            DriverProtocollo.ValoreVariabile(Me.mTipoConnessione, e.Bytes, varArr, Me.mNumElem)
                        End If
                    End If

                    d.ImpostaStato(modDefinizioni.StatoEnum.Connesso)
                    ' The write flag is cleared whether the reply succeeded or failed.
                    varArr(0).InScrittura = False

                    Me.dispositivoSuccessivo()
                    ' If the link was dropped while this reply was being handled, the device and
                    ' the variable now at the cursor show Disconnesso.
                    If Me.mStato = modDefinizioni.StatoEnum.Disconnesso Then
                        d.ImpostaStato(modDefinizioni.StatoEnum.Disconnesso)
                        v.ImpostaStato(modDefinizioni.StatoEnum.Disconnesso)
                    End If
                    ' The next request follows either directly or after Delay milliseconds. This
                    ' chain of reply, poll and send keeps exactly one request outstanding.
                    If Delay > 0 Then
                        tmrDelay.Start()
                    Else
                        polling()
                    End If

                End If
            End If
        End Sub
        Private Sub initTimers()
            ' tmrDelay is rebuilt on every connect, and the old instance is disposed. The other
            ' timers keep their instances and get their SynchronizingObject only once. Setting it
            ' to the TreeView makes their Elapsed handlers run on that control's thread, through
            ' its ISynchronizeInvoke.
            If Not (tmrDelay Is Nothing) Then
                tmrDelay.Dispose()
            End If
            tmrDelay = New System.Timers.Timer()
            tmrDelay.SynchronizingObject = TreeView

            'Solo Prima volta
            If tmrPolling.SynchronizingObject Is Nothing Then
                tmrPolling.SynchronizingObject = TreeView
                tmrErrore.SynchronizingObject = TreeView
                tmrOccupazioneConn.SynchronizingObject = TreeView
                If Not (tmrModemConnect Is Nothing) Then
                    tmrModemConnect.SynchronizingObject = TreeView
                End If
            End If
        End Sub
        Private Function initPolling() As Boolean

            ' Locks on the instance so that concurrent callers cannot interleave the cursor reset
            ' with each other.
            SyncLock Me
                Try
                    If Me.Dispositivi.Count = 0 Then
                        Logger.WriteError(My.Resources.TestiCommon.InitPollingFormat(Me.Nome))
                        Me.Disconnetti()
                        Me.ImpostaStato(modDefinizioni.StatoEnum.Errore)
                        Return False
                    End If

                    ' The device cursor can be past the end after devices were removed. In that
                    ' case it restarts from the first device.
                    If Not Me.mDispositivoCorrente < Me.Dispositivi.Count Then
                        Me.mDispositivoCorrente = 0
                    End If

                    Dim i As Integer
                    Dim d As Dispositivo = Me.Dispositivi.Item(Me.mDispositivoCorrente)

                    If d Is Nothing Then
                        Me.mDispositivoCorrente = 0
                        d = Me.Dispositivi.Item(Me.mDispositivoCorrente)
                    End If

                    Try
                        ' The transport timeout is set to the current device's timeout. If mConn
                        ' is Nothing or the call throws, polling is not started.
                        Me.mConn.SetTimeout(d.Timeout)
                    Catch ex As Exception
                        Logger.WriteException(Me.Nome & ": " & ex.ToString)
                        Return False
                    End Try

                    ' Every device's variable cursor restarts at 0. Devices without variables are
                    ' marked in error and offline, so the sweep skips them.
                    ReDim Me.mVariabiliCorrenti(Me.Dispositivi.Count - 1)

                    For i = 0 To Me.Dispositivi.Count - 1
                        Me.mVariabiliCorrenti(i) = 0
                        d = Me.Dispositivi.Item(i)
                        If d.Variabili.Count = 0 Then
                            Logger.WriteError(My.Resources.TestiCommon.InitPolling2Format(d.Nome))
                            d.ImpostaStato(modDefinizioni.StatoEnum.Errore)
                            d.Online = False
                        Else
                            d.Online = True
                        End If
                    Next i

                    ' The polling and delay timers become one-shot, and a new occupation window
                    ' starts with zeroed counters.
                    Me.tmrPolling.AutoReset = False
                    Me.tmrOccupazioneConn.Enabled = True
                    Me.mTempoInattivita = 0
                    Me.mNumComandi = 0
                    Me.tmrDelay.AutoReset = False
                    ' With Delay = 0 the interval is left as it is, because the handlers then call
                    ' polling directly instead of starting tmrDelay.
                    If Delay > 0 Then
                        Me.tmrDelay.Interval = Delay
                    End If
                    Return True
                Catch ex As Exception
                    Logger.WriteException(Me.Nome & ": " & ex.ToString)
                    If Not (ex.InnerException Is Nothing) Then
                        Logger.WriteException(Me.Nome & ": " & ex.InnerException.ToString)
                    End If
                    Return False
                End Try
            End SyncLock

        End Function
        Private Sub polling()

            ' Does nothing unless the connection is Connesso, which is why calls made after
            ' Disconnetti are harmless.
            If mStato = StatoEnum.Connesso Then

                ' A download request from any device takes precedence over normal polling.
                ' someFileToDownload also sets mDownloadDisp as a side effect.
                If someFileToDownload() Then
                    initDownload()
                Else
                    Try
                        Dim fromDisp As Integer = mDispositivoCorrente
                        ' pollingDispositivo returns True when the current device sent nothing, so
                        ' the sweep moves on. With three devices and a start at 1, it tries 1, 2
                        ' and 0, and on returning to 1 it arms the 100 ms tick and stops. A False
                        ' result means a request is in flight, and its reply or timeout continues
                        ' the chain.
                        While pollingDispositivo()
                            dispositivoSuccessivo()
                            If fromDisp = mDispositivoCorrente Then
                                'ho fatto un giro e non ho inviato polling
                                tmrPolling.Start()
                                Exit While
                            End If
                        End While
                    Catch ex As Exception
                        Logger.WriteException(ex.ToString)
                    End Try
                End If
            End If

        End Sub
        ''' <summary>
        ''' Returns False once a request has been sent or a reconnect has been started, and True
        ''' when the current device has nothing to send.
        ''' </summary>
        Private Function pollingDispositivo() As Boolean
            Dim nVar As Integer
            Dim next_variabile As Boolean
            Dim index As Integer
            Dim list As SortedList = Nothing
            Dim d As Dispositivo
            Dim v As Variabile = Nothing
            Try
                d = CType(Me.Dispositivi.Item(Me.mDispositivoCorrente), Dispositivo)

                ' An offline device or an empty variable list counts as nothing to send. An empty
                ' list also marks the device offline.
                If d.Online Then
                    ' Prendo elenco variabili di polling
                    nVar = d.Variabili.Count
                    If nVar = 0 Then
                        d.Online = False
                        Return True ' Passo a dispositivo successivo
                    End If

                    list = d.Variabili
                    Try
                        ' The cursor array is sized by initPolling. If a device added later has no
                        ' slot, the resulting exception skips that device.
                        index = Me.mVariabiliCorrenti(Me.mDispositivoCorrente)
                    Catch ex As Exception
                        Logger.WriteException("Connessione """ & Me.Nome & """ - Dispositivo: """ & d.Nome & """: " & ex.ToString)
                        Return True ' Passo a dispositivo successivo
                    End Try

                    v = CType(list.GetByIndex(index), Variabile)

                    'Cerco la prima variabile da interrogare (attiva, sottoscritta e da inizializzare)
                    ' S C A N S I O N E   C I C L I C A


                    While (Not ((v.Attivo Or v.Sottoscritta) AndAlso v.Stato <> modDefinizioni.StatoEnum.Errore)) OrElse (Not v.Scrivi)
                        If Not v.Attivo AndAlso Not v.Sottoscritta Then
                            ' Shows unused variables as Disconnesso while the scan passes over
                            ' them.
                            v.ImpostaStato(modDefinizioni.StatoEnum.Disconnesso)
                        End If
                        index = (index + 1) Mod nVar
                        v = CType(list.GetByIndex(index), Variabile)
                        If index = Me.mVariabiliCorrenti(Me.mDispositivoCorrente) Then
                            'Ho scansionato tutta la coda senza trovare nessuna variabile da aggiornare
                            next_variabile = True ' Continuo con variabili
                            Exit While
                        End If
                    End While
                    If next_variabile Then
                        ' Non ho trovato variabili che scrivono
                        next_variabile = False

                        ' Second pass, looking for reads: index is back at the cursor here, and
                        ' the scan looks for an eligible variable whose elapsed time has reached
                        ' its current refresh time. A variable refreshed 400 ms ago with a 1000 ms
                        ' refresh time is skipped.
                        v = CType(list.GetByIndex(index), Variabile)

                        While (Not ((v.Attivo Or v.Sottoscritta) AndAlso v.Stato <> modDefinizioni.StatoEnum.Errore)) OrElse v.MsTrascorsi < v.CurrentRefreshTime
                            If Not v.Attivo AndAlso Not v.Sottoscritta Then
                                v.ImpostaStato(modDefinizioni.StatoEnum.Disconnesso)
                            End If
                            index = (index + 1) Mod nVar
                            v = CType(list.GetByIndex(index), Variabile)
                            If index = Me.mVariabiliCorrenti(Me.mDispositivoCorrente) Then
                                'Ho scansionato tutta la coda senza trovare nessuna variabile da aggiornare
                                next_variabile = True
                                Exit While
                            End If
                        End While
                    End If
                Else
                    ' dispositivo non online
                    next_variabile = True
                End If

                If next_variabile Then
                    ' Non ho trovato variabili(o dispositivi) da interrogare
                    Return True ' Continuo con dispositivi
                End If


                ' The cursor is stored here because index is reused below for NumeroElementi
                ' results and no longer points at primaVar after that loop.
                Me.mVariabiliCorrenti(Me.mDispositivoCorrente) = index
                Dim primaVar As Variabile = v

                ' The element count starts with what primaVar's data type needs. Grouped reads may
                ' enlarge it below.
                Me.mNumElem = DriverProtocollo.ElementiPerTipoDato(primaVar.TipoDati)

                Me.mNumVariabili = 1

                If primaVar.Scrivi Then
                    Try
                        ' A write is always sent alone. mNumVariabili stays 1, which is what
                        ' mConn_DataReceived relies on when it commits varArr(0).
                        Me.mBytComando = DriverProtocollo.ComandoScrittura(Me.mTipoConnessione, primaVar, CByte(d.Indirizzo), Me.contatore_TCPIP)
                    Catch ex As Exception
                        Logger.WriteException(ex.ToString)
                        Me.mBytComando = Nothing
                    End Try
                Else
                    'scansiono le variabili successive alla mVariabiliCorrenti con lo stesso TIPO fino a che ho scansionato 
                    'tutte le variabili, oppure non trovo una variabile con registro non in sequenza
                    'con il registro precedente
                    'Se c'è una scrittura schedula subito il polling
                    For iVar As Integer = Me.mVariabiliCorrenti(Me.mDispositivoCorrente) + 1 To nVar - 1
                        v = CType(list.GetByIndex(iVar), Variabile)

                        Dim condizione1 As Boolean = v.Tipo = primaVar.Tipo AndAlso v.Stato <> modDefinizioni.StatoEnum.Errore
                        Dim condizione2 As Boolean = v.Scrivi
                        If condizione1 = False OrElse condizione2 Then Exit For

                        ' NumeroElementi is limited by the device's MaxByteData, converted to
                        ' elements for primaVar's type. A result of 0 ends the group, and
                        ' otherwise the largest span seen becomes the request size.
                        index = DriverProtocollo.NumeroElementi(primaVar, v, DriverProtocollo.ByteToElementi(primaVar.Tipo, d.MaxByteData))

                        If index = 0 Then
                            Exit For
                        Else
                            If index > Me.mNumElem Then Me.mNumElem = index
                        End If
                        Me.mNumVariabili += 1
                    Next iVar

                    Try
                        Me.mBytComando = DriverProtocollo.ComandoLettura(Me.mTipoConnessione, primaVar, CByte(d.Indirizzo), Me.contatore_TCPIP, Me.mNumElem)
                    Catch ex As Exception
                        Logger.WriteException(ex.ToString)
                        Me.mBytComando = Nothing
                    End Try
                End If


                ' When building the frame throws, mBytComando is Nothing and the method returns
                ' True. The sweep then moves to the next device, and the cursor stays put.
                If Not Me.mBytComando Is Nothing Then

                    Me.mConn.SetTimeout(d.Timeout)

                    ' After an error reply, mResetCOM causes the serial input buffer to be emptied
                    ' once before the next request, so leftover bytes are not read as its reply.
                    If Me.mResetCOM AndAlso Me.mTipoConnessione = TipiConnessione.ConnCOM Then
                        DirectCast(Me.mConn, COM2).ClearInputBuffer()
                        Me.mResetCOM = False
                    End If

                    If Me.mTipoConnessione = TipiConnessione.ConnTCP Then
                        ' A dead socket triggers a reconnect instead of a send. A write that was
                        ' already marked as in progress is flagged as pending again, so it is sent
                        ' after reconnecting. Returning False stops the sweep, and the Connected
                        ' handler restarts polling.
                        If Not (DirectCast(Me.mConn, TCP).SocketConnected) Then
                            Logger.WriteError(Me.Nome & ": Socket disconnected!")
                            ' Fare un reset sulla variabile che non può essere scritta perchè non è collegato.
                            If primaVar.InScrittura Then
                                primaVar.InScrittura = False
                                primaVar.Scrivi = True
                            End If
                            Me.Disconnetti()
                            Me.Connetti()
                            Return False
                        End If
                    End If

                    dataLog(mBytComando, True, Me.mIsASCII)
                    Me.mConn.SendAndReceive(Me.mBytComando)
                    ' Counts requests for the occupation statistics. Download requests are not
                    ' counted here.
                    Me.mNumComandi += 1

                    Return False
                End If

                Return True

            Catch ex As Exception
                Logger.WriteException(ex.ToString)
                Return True
            End Try
        End Function
        Private Function contatore_TCPIP() As Byte
            ' The addition is done in Integer, so 255 + 1 = 256, and 256 Mod 256 gives 0 without a
            ' Byte overflow. The counter therefore cycles 0 to 255.
            mBytContatore = CByte((mBytContatore + 1) Mod 256)
            Return mBytContatore
        End Function
        ''' <summary>
        ''' The value most recently handed out by contatore_TCPIP, which is the counter the pending
        ''' reply must carry.
        ''' </summary>
        Public ReadOnly Property CurrentTCPCounter() As Byte
            Get
                Return mBytContatore
            End Get
        End Property
        Private Sub dispositivoSuccessivo()
            ' Needs at least one device; initPolling refuses to start when there are none.
            mDispositivoCorrente = (mDispositivoCorrente + 1) Mod Me.Dispositivi.Count
        End Sub
        Private Sub variabileSuccessiva(ByVal i As Integer)
            ' Wraps the given device's cursor to 0 after its last variable.
            mVariabiliCorrenti(i) = (mVariabiliCorrenti(i) + 1) Mod CType(Me.Dispositivi.Item(i), Dispositivo).Variabili.Count
        End Sub

#Region "DOWNLOAD"
        Public ReadOnly Property Downloading() As Boolean
            Get
                Return Not mDownloadDisp Is Nothing
            End Get
        End Property
        Private Function someFileToDownload() As Boolean
            ' Devices are checked in list order, and the first one with its download command set
            ' is chosen. One download runs at a time.
            For Each d As Dispositivo In Me.Dispositivi
                If CBool(d.VariabileDownloadCmd.Value) Then
                    mDownloadDisp = d
                    Return True
                End If
            Next
            Return False
        End Function
        Private Sub setRecordNumber_RecordLength()
            'uRTU
            Dim numRecord As Integer = CInt(mDownloadDisp.VariabileRecordNumber.Value)
            Dim maxValue As Integer
            If mDownloadDisp.Is_uRTU_PC Then
                If mFile = 0 Then
                    maxValue = 4320
                    mRecordLength = 7
                ElseIf mFile = 1 Then
                    maxValue = 30
                    mRecordLength = 25
                Else
                    'file 2: valore minuto
                    maxValue = 1440
                    'NON RACCOLTO NUMERO FUORI LIMITI E TEMPO FUORI LIMITI
                    mRecordLength = 120
                End If
            Else
                If mFile = 0 Then
                    maxValue = 65536
                    mRecordLength = 8
                Else
                    'file 2: valore minuto
                    maxValue = 32768
                    mRecordLength = 16
                End If
            End If
            If numRecord = 0 OrElse numRecord > maxValue Then
                numRecord = maxValue
            End If
            mNumeroRecord = numRecord
            mDownloadDisp.VariabileRecordNumber.Value = numRecord
        End Sub
        Private Sub initDownload()
            ' The file-number variable counts from 1. A value of 2 selects mFile 1.
            mFile = CInt(mDownloadDisp.VariabileFileNumber.Value) - 1 ' -1 perchè i file partono da 0
            setRecordNumber_RecordLength()
            ' The buffer is sized to the clamped record count. Each entry knows its file, its
            ' record index and its length.
            ReDim mFileDownload(mNumeroRecord - 1)
            Dim i As Integer
            For i = 0 To mNumeroRecord - 1
                mFileDownload(i) = New DriverProtocollo.FileModbus(mFile, i, mRecordLength)
            Next
            mOraDownload = Now
            mRecordDownloaded = 0
            ' From here on the record-number variable reports progress and is raised after each
            ' reply.
            mDownloadDisp.VariabileRecordNumber.Value = 0
            ' Records per request equal 123 divided, with integer division, by the record length,
            ' and the number of requests is rounded up. If each record's Length is 7, that gives
            ' 17 per request, and 4320 records need 255 requests, the last one carrying 4320 − 254
            ' × 17 = 2 records.
            mRecordPerRichiesta = 123 \ mFileDownload(0).Length
            If (mFileDownload.Length Mod mRecordPerRichiesta) = 0 Then
                mNumeroLetture = mFileDownload.Length \ mRecordPerRichiesta
            Else
                mNumeroLetture = mFileDownload.Length \ mRecordPerRichiesta + 1
            End If
            mNumeroLettura = 0

            Logger.WriteInfo(My.Resources.TestiCommon.ConnessioneDispositivoFormat(Nome, mDownloadDisp.Nome, "Start Download File n. " & CType(mFile + 1, String)))
            mDownloadDisp.VariabileDownloadState.Value = Dispositivo.DownloadErrorEnum.Downloading

            downloadNextRequest()
        End Sub
        Private Sub downloadNextRequest()
            ' Only the last request asks for the remainder. All earlier requests ask for
            ' mRecordPerRichiesta records.
            If mNumeroLettura = mNumeroLetture - 1 Then
                mRecordRichiesta = mFileDownload.Length - mNumeroLettura * mRecordPerRichiesta
            Else
                mRecordRichiesta = mRecordPerRichiesta
            End If
            ' Each request gets a fresh transaction counter. The frame is stored in mBytComando so
            ' a timeout can resend it.
            mBytComando = DriverProtocollo.ComandoReadFileRecord2(TipoConnessione, CByte(mDownloadDisp.Indirizzo), mFileDownload, mNumeroLettura * mRecordPerRichiesta, mRecordRichiesta, contatore_TCPIP)
            dataLog(mBytComando, True, mIsASCII)
            mConn.SendAndReceive(mBytComando)
        End Sub
        Private Sub scriviDownloadFile(ByVal state As Dispositivo.DownloadErrorEnum)
            ' Whatever ended the download, the records received so far are saved, provided there
            ' is at least one. GP devices and all other devices use different CSV layouts.
            Logger.WriteInfo(My.Resources.TestiCommon.ConnessioneDispositivoFormat(Nome, mDownloadDisp.Nome, "File n. " & CType(mFile + 1, String) & " downloaded " & CType(mRecordDownloaded, String) & " records."))
            If mRecordDownloaded > 0 Then
                If mDownloadDisp.Is_uRTU_GP Then
                    scriviFileRecordGP(mOraDownload, mFileDownload, mRecordDownloaded)
                Else
                    scriviFileRecordPC(mOraDownload, mFileDownload, mRecordDownloaded)
                End If
            End If
            ' Clearing the download command keeps someFileToDownload from picking the same device
            ' again. mDownloadDisp is cleared before polling, so polling resumes normal scanning
            ' or starts another requested download.
            mDownloadDisp.VariabileDownloadState.Value = state
            mDownloadDisp.VariabileDownloadCmd.Value = False
            mDownloadDisp = Nothing
            polling()
        End Sub
        Private Function getDateFromSeconds(ByVal sec As Double) As DateTime
            ' Turns a seconds count from a device record into a DateTime by adding it to the fixed
            ' base date written in this method.
            Return New DateTime(2000, 1, 1).AddSeconds(sec)
        End Function

        Private Sub scriviFileRecordGP(ByVal ora As DateTime, ByVal f() As DriverProtocollo.FileModbus, ByVal numRecord As Integer)
            Try
                Dim stringaFile As New StringBuilder
                Dim record As String
                Dim i, j As Integer
                Dim sep As String = ";"
                Dim seconds As Double
                Dim d2 As Date
                Dim fName As String

                'CSV
                Dim dirName As String = OpzioniProgetto.DownloadFolder
                ' The file name is built as "<folder><separator><device> <download date> <download
                ' time> File " plus a suffix such as "01.csv". WriteAllText with append set to
                ' False replaces any earlier file of the same name.
                d2 = ora.AddSeconds(-ora.Second)
                fName = String.Concat(dirName, System.IO.Path.DirectorySeparatorChar, mDownloadDisp.Nome, " ", ora.ToString("yyyy-MM-dd"), " ", ora.ToString("HH-mm-ss"), " File ")
                If Not System.IO.Directory.Exists(dirName) Then
                    System.IO.Directory.CreateDirectory(dirName)
                End If

                Select Case f(0).File

                    Case 0
                        stringaFile.AppendLine(Testi.TestiComuni.Data & sep & Testi.TestiComuni.Ora & sep & "AIN1" & sep & "AIN2")

                        For i = 0 To numRecord - 1
                            For j = 0 To 1
                                ' Each file-0 record holds two samples of four registers.
                                ' Registers 0 and 1 are the low and high words of a seconds count,
                                ' and registers 2 and 3 are the two values. For example, 16 and 2
                                ' give 16 + 65536 × 2 = 131088 seconds.
                                seconds = f(i).RegisterUValue(j * 4 + 0) + 65536 * f(i).RegisterUValue(j * 4 + 1)
                                d2 = getDateFromSeconds(seconds)
                                record = d2.ToShortDateString & sep & d2.ToString("HH:mm:ss")
                                record &= sep & f(i)(j * 4 + 2).ToString
                                record &= sep & f(i)(j * 4 + 3).ToString
                                stringaFile.AppendLine(record)
                            Next j
                        Next i
                        fName &= "01.csv"
                        My.Computer.FileSystem.WriteAllText(fName, stringaFile.ToString, False)

                    Case 1
                        stringaFile.AppendLine(Testi.TestiComuni.Data & sep & Testi.TestiComuni.Ora & sep & "Stato" & sep & "Eventi" & sep & "AIN1" & sep & "AIN2" & sep & "Tot 1" & sep & "Tot 2" & sep & "Tot 3" & sep & "Tot 4")
                        For i = 0 To numRecord - 1

                            seconds = f(i).RegisterUValue(0) + 65536 * f(i).RegisterUValue(1)
                            d2 = getDateFromSeconds(seconds)
                            record = d2.ToShortDateString & sep & d2.ToString("HH:mm")
                            ' Two 32-bit fields are printed as eight hex digits with the high word
                            ' first. Register 3 is printed before register 2, and register 7
                            ' before register 6.
                            record &= sep & f(i).RegisterUValue(3).ToString("X4") & f(i).RegisterUValue(2).ToString("X4")
                            record &= sep & f(i).RegisterUValue(7).ToString("X4") & f(i).RegisterUValue(6).ToString("X4")
                            For j = 4 To 5
                                record &= sep & f(i)(j).ToString
                            Next
                            For j = 0 To 3
                                ' Four 32-bit totals are rebuilt from register pairs 8–9, 10–11,
                                ' 12–13 and 14–15, low word first.
                                record &= sep & CUInt(f(i).RegisterUValue(8 + j * 2) + 65536 * f(i).RegisterUValue(8 + j * 2 + 1)).ToString
                            Next
                            stringaFile.AppendLine(record)
                        Next i

                        fName &= "02.csv"
                        My.Computer.FileSystem.WriteAllText(fName, stringaFile.ToString, False)

                End Select

                Logger.WriteInfo(My.Resources.TestiCommon.ConnessioneDispositivoFormat(Nome, mDownloadDisp.Nome, "Write File <<" & fName & ">>"))

            Catch ex As Exception
                ' Only the exception message is logged. A failed write leaves no partial state,
                ' because the CSV text is built fully in memory first.
                Logger.WriteException(ex.Message)
            End Try
        End Sub
        Private Sub scriviFileRecordPC(ByVal ora As DateTime, ByVal f() As DriverProtocollo.FileModbus, ByVal numRecord As Integer)

            ' Never writes more rows than the buffer holds.
            If numRecord > f.Length Then numRecord = f.Length
            Try
                Dim stringaFile As New StringBuilder
                Dim record As String
                Dim i, j As Integer
                Dim fName As String
                Dim sep As String = ";"
                ' These records carry no timestamps, so rows are dated backwards from the download
                ' time truncated to the minute. For file 0, a download at 10:15:42 labels the rows
                ' 10:15, 10:14, 10:13 and so on.
                Dim d2 As Date = ora.AddSeconds(-ora.Second)

                'CSV
                Dim dirName As String = OpzioniProgetto.DownloadFolder
                fName = String.Concat(dirName, System.IO.Path.DirectorySeparatorChar, mDownloadDisp.Nome, " ", ora.ToString("yyyy-MM-dd"), " ", ora.ToString("HH-mm-ss"), " File ")
                If Not System.IO.Directory.Exists(dirName) Then
                    System.IO.Directory.CreateDirectory(dirName)
                End If

                Select Case f(0).File

                    Case 0
                        stringaFile.AppendLine(Testi.TestiComuni.Data & sep & Testi.TestiComuni.Ora & sep & "TimeStamp" & sep & My.Resources.uRTU.ValoreMinimo & "CH01" & sep & My.Resources.uRTU.ValoreMinimo & "CH02" & sep & My.Resources.uRTU.ValoreMedio & "CH01" & sep & My.Resources.uRTU.ValoreMedio & "CH02" & sep & My.Resources.uRTU.ValoreMassimo & "CH01" & sep & My.Resources.uRTU.ValoreMassimo & "CH02")

                        For i = 0 To numRecord - 1
                            record = d2.ToShortDateString & sep & d2.ToString("HH:mm")
                            For j = 0 To f(i).Length - 1
                                record &= sep & f(i)(j).ToString()
                            Next j
                            stringaFile.AppendLine(record)
                            d2 = d2.AddMinutes(-1)
                        Next i

                        fName &= "01.csv"
                        My.Computer.FileSystem.WriteAllText(fName, stringaFile.ToString, False)

                    Case 1

                        ' File 1 rows are daily. The first row is midnight of the download day,
                        ' and each later row is one day earlier.
                        d2 = d2.AddMinutes(-d2.Minute)
                        d2 = d2.AddHours(-d2.Hour)

                        stringaFile.AppendLine(Testi.TestiComuni.Data & sep & Testi.TestiComuni.Ora & sep & "TimeStamp" & sep & My.Resources.uRTU.ValoreMedio & "CH01" & sep & My.Resources.uRTU.ValoreMedio & "CH02" & sep & My.Resources.uRTU.NumeroFuoriLimite & "CH01" & sep & My.Resources.uRTU.NumeroFuoriLimite & "CH02" & sep & My.Resources.uRTU.TempoFuoriLimite & "CH01" & sep & My.Resources.uRTU.TempoFuoriLimite & "CH02" & sep & My.Resources.uRTU.ValoreMinimo & My.Resources.uRTU.MediMinuto & "CH01" & sep & My.Resources.uRTU.ValoreMinimo & My.Resources.uRTU.MediMinuto & "CH02" & sep & My.Resources.uRTU.ValoreMassimo & My.Resources.uRTU.MediMinuto & "CH01" & sep & My.Resources.uRTU.ValoreMassimo & My.Resources.uRTU.MediMinuto & "CH02" & sep & My.Resources.uRTU.ValoreMinimo & My.Resources.uRTU.MediOra & "CH01" & sep & My.Resources.uRTU.ValoreMinimo & My.Resources.uRTU.MediOra & "CH02" & sep & My.Resources.uRTU.ValoreMassimo & My.Resources.uRTU.MediOra & "CH01" & sep & My.Resources.uRTU.ValoreMassimo & My.Resources.uRTU.MediOra & "CH02" & sep & My.Resources.uRTU.ValoreMinimo & My.Resources.uRTU.ScartoQuadratico & "CH01" & sep & My.Resources.uRTU.ValoreMinimo & My.Resources.uRTU.ScartoQuadratico & "CH02" & sep & My.Resources.uRTU.ValoreMassimo & My.Resources.uRTU.ScartoQuadratico & "CH01" & sep & My.Resources.uRTU.ValoreMassimo & My.Resources.uRTU.ScartoQuadratico & "CH02" & sep & My.Resources.uRTU.ScartoQuadratico24 & "CH01" & sep & My.Resources.uRTU.ScartoQuadratico24 & "CH02")

                        For i = 0 To numRecord - 1
                            record = d2.ToShortDateString & sep & d2.ToString("HH:mm")
                            'Name
                            record &= sep & f(i)(0).ToString
                            'Type
                            record &= sep & f(i)(1).ToString
                            'ValueType
                            record &= sep & f(i)(2).ToString
                            'value
                            For j = 0 To 3
                                ' Four 32-bit values are read straight from the record bytes at
                                ' offsets 6, 10, 14 and 18, in the machine's byte order as
                                ' BitConverter uses it. The remaining fields are printed from
                                ' element 11 on.
                                record &= sep & BitConverter.ToInt32(f(i).Bytes, 6 + 4 * j).ToString
                            Next
                            ' other fields
                            For j = 11 To f(i).Length - 1
                                record &= sep & f(i)(j).ToString
                            Next j
                            stringaFile.AppendLine(record)
                            d2 = d2.AddDays(-1)
                        Next i

                        fName &= "02.csv"
                        My.Computer.FileSystem.WriteAllText(fName, stringaFile.ToString, False)

                    Case 2
                        stringaFile.AppendLine(Testi.TestiComuni.Data & sep & Testi.TestiComuni.Ora & sep & "CH01" & sep & "CH02")
                        ' File 2 rows start one minute before the truncated download time. Each
                        ' pair of elements is one row, and each row is one second earlier than the
                        ' one before. A record with Length 120 yields 60 rows.
                        d2 = d2.AddMinutes(-1)

                        For i = 0 To numRecord - 1
                            For j = 0 To f(i).Length - 1 Step 2
                                record = d2.ToShortDateString & sep & d2.ToString("HH:mm:ss")
                                record &= sep & f(i)(j).ToString
                                record &= sep & f(i)(j + 1).ToString
                                stringaFile.AppendLine(record)
                                d2 = d2.AddSeconds(-1)
                            Next
                        Next

                        fName &= "03.csv"
                        My.Computer.FileSystem.WriteAllText(fName, stringaFile.ToString, False)

                End Select

                Logger.WriteInfo(My.Resources.TestiCommon.ConnessioneDispositivoFormat(Nome, mDownloadDisp.Nome, "Write File <<" & fName & ">>"))
            Catch ex As Exception
                Logger.WriteException(ex.Message)
            End Try
        End Sub

#End Region

        Public ReadOnly Property VariableIPAddress() As VariabileOPC
            Get
                Return mVariableIPAddress
            End Get
        End Property
        Public Overrides Function GetHandleOPC(ByVal nomeVar As String) As Integer
            ' IPAddress is exposed as an OPC handle only on GPRS TCP connections. Every other name
            ' is resolved by the base class.
            If Me.TipoConnessione = TipiConnessione.ConnTCP AndAlso Me.IsGPRS AndAlso nomeVar = "IPAddress" Then
                Return VariableIPAddress.HandleOPC
            Else
                Return MyBase.GetHandleOPC(nomeVar)
            End If
        End Function
        Private Sub setVariableIPAddress()
            If Me.TipoConnessione = TipiConnessione.ConnTCP AndAlso Me.IsGPRS Then
                Dim reIp As New System.Text.RegularExpressions.Regex(RegularExpressions.RegExp.GetPattern(RegularExpressions.RegExp.Patterns.HostNamePattern))
                ' A host matching the pattern is packed one part per byte, with the first part in
                ' the highest byte. Parts 1, 2, 3 and 4 give 16909060. A host that does not match
                ' publishes 0.
                If reIp.IsMatch(Me.HostRemoto) Then
                    Dim str() As String = Me.HostRemoto.Split(New Char() {"."c}, StringSplitOptions.None)
                    Dim value As UInt32 = CUInt(str(0))
                    value = (value << 8) + CUInt(str(1))
                    value = (value << 8) + CUInt(str(2))
                    value = (value << 8) + CUInt(str(3))
                    mVariableIPAddress.Value = value
                Else
                    mVariableIPAddress.Value = 0UI
                End If
            End If
        End Sub
        Public Sub Connetti()
            Logger.WriteTrace(My.Resources.TestiCommon.ConnessioneLogFormat(Me.Nome, "Connecting."))
            ' The transport is created fresh for each connect. TCP and UDP get a 5000 ms timeout
            ' until initPolling applies the device timeout. The result arrives later through the
            ' Connected or Error events.
            initTimers()
            Select Case Me.mTipoConnessione
                Case TipiConnessione.ConnUDP
                    Me.mConn = New DriverIO.UDP(TreeView)
                    Me.mConn.SetTimeout(5000)
                Case TipiConnessione.ConnTCP
                    Me.mConn = New DriverIO.TCP(TreeView)
                    Me.mConn.SetTimeout(5000)
                Case TipiConnessione.ConnCOM
                    Me.mConn = New DriverIO.COM2(Me.TreeView)
            End Select

            If IsModem() Then
                ' Modem links read with at least a 100 ms inter-character timeout. The stored
                ' setting itself is raised, so WriteToIni saves the raised value.
                If mReadIntervalTimeout < 100 Then
                    mReadIntervalTimeout = 100
                End If
                DirectCast(mConn, COM2).ReadIntervalTimeout = ReadIntervalTimeout
                mModem = New Modem
                ' For a modem link the port opens only if the Connect OPC variable is True and the
                ' modem license check passes. Otherwise the link waits for Connect to be written.
                If CBool(VariableConnect.Value) AndAlso LicenzaModemOK() Then
                    mConn.Connect(mHostRemoto, mPortaRemota, mPortaCOM, mBaudRate, mDataBits, mStopBits, mParità)
                End If
            Else
                If mTipoConnessione = TipiConnessione.ConnCOM Then
                    With DirectCast(mConn, COM2)
                        .ReadIntervalTimeout = ReadIntervalTimeout ' in 100 millisecondi cerco di leggere tutti gli 
                    End With
                End If
                Me.mConn.Connect(Me.mHostRemoto, Me.mPortaRemota, Me.mPortaCOM, Me.mBaudRate, Me.mDataBits, Me.mStopBits, Me.mParità)
            End If

        End Sub
        Public Sub Disconnetti(Optional isEnd As Boolean = False)

            ' mStato is always set to Disconnesso first, which stops polling and the timeout
            ' handlers from sending. The displayed state changes through ImpostaStato only under
            ' the condition further down.
            Me.mStato = modDefinizioni.StatoEnum.Disconnesso
            Me.tmrErrore.Stop()
            Me.tmrOccupazioneConn.Stop()
            Me.tmrPolling.Stop()
            Me.tmrDelay.Stop()

            'Disconnetto eventualmente modem
            If Not (Me.mConn Is Nothing) Then
                ' Dropping the transport also resets both modem OPC variables and stops the
                ' session timer.
                Me.mConn.Disconnect()
                Me.mConn = Nothing
                VariableConnect.Value = False
                VariableConnected.Value = False
                If Not (Me.tmrModemConnect Is Nothing) Then
                    Me.tmrModemConnect.Stop()
                End If
            End If

            ' All devices become Online again, so devices given up on by retry exhaustion are
            ' tried again after the next connect.
            For Each tn As TreeNode In Me.Dispositivi
                CType(tn, Dispositivo).Online = True
            Next tn

            ' Passo in stato disconnect solo se non sono in errore di connessione
            ' In quel caso mantengo lo stato di errore.
            If Not mFirstConnError OrElse Downloading OrElse isEnd Then
                Me.ImpostaStato(modDefinizioni.StatoEnum.Disconnesso)
            End If

            If TipoConnessione <> TipiConnessione.ConnCOM Then Logger.WriteTrace(My.Resources.TestiCommon.ConnessioneLogFormat(Me.Nome, "Disconnected."))
        End Sub
        Public Overrides Sub Refresh()
            Refresh(String.Empty)
        End Sub
        Public Overloads Sub Refresh(ByVal ip As String)
            'Aggiornamento indirizzo Ip se In GPRS
            If TipoConnessione <> TipiConnessione.ConnCOM AndAlso Me.IsGPRS Then
                If ip = mHostRemoto Then
                    ' allarme
                    Logger.WriteInfo(ConstGPRS & String.Format("Alarm or IP Address update: {0}", ip))
                Else
                    Logger.WriteInfo(ConstGPRS & String.Format("IP Address changed from '{0}' to '{1}'", HostRemoto, ip))
                    Disconnetti()
                    HostRemoto = ip
                    setVariableIPAddress()
                    Connetti()
                    SetModificato()
                End If
            End If

            ' Device refreshes run for every connection type, after any address handling.
            For Each tn As Dispositivo In Dispositivi
                tn.Refresh()
            Next
        End Sub
        Public Sub AddOPCItems()
            ' Refresh is always published. Connect and Connected are published only for COM
            ' connections with the modem enabled, and IPAddress only for GPRS TCP connections,
            ' which also get its current value.
            OPC.AddOPCItem(VariableRefresh)
            If Me.TipoConnessione = TipiConnessione.ConnCOM AndAlso ModemEnabled Then
                OPC.AddOPCItem(VariableConnect)
                OPC.AddOPCItem(VariableConnected)
            End If
            If Me.TipoConnessione = TipiConnessione.ConnTCP AndAlso Me.IsGPRS Then
                OPC.AddOPCItem(VariableIPAddress)
                'imposto le variabili di ip address
                setVariableIPAddress()
            End If

        End Sub
        Public Sub RemoveOPCItems()
            OPC.RemoveOPCItem(VariableRefresh)
            OPC.RemoveOPCItem(VariableConnect)
            OPC.RemoveOPCItem(VariableConnected)
            OPC.RemoveOPCItem(VariableIPAddress)
        End Sub
        Public Sub WriteOPCVariable(ByVal var As VariabileOPC, ByRef newVal As Object)

            ' Refresh acts as a momentary trigger. A True value runs Refresh, and both the
            ' variable and the caller's value are set back to False.
            If var.Name = "Refresh" Then
                Dim vb As Boolean
                Try
                    vb = CBool(newVal)
                Catch ex As Exception
                    vb = False
                End Try
                If vb Then Refresh()
                var.Value = False
                newVal = False
            ElseIf var.Name = "Connect" Then
                ' Connect is accepted only while the driver runs; otherwise the caller sees False.
                ' A value that cannot be converted counts as False, which means hang up. newVal
                ' returns what was actually stored.
                If DriverAvviato Then
                    Try
                        var.Value = CBool(newVal)
                    Catch ex As Exception
                        var.Value = False
                    End Try
                    If CBool(var.Value) Then
                        ConnettiModem()
                    Else
                        DisconnettiModem()
                    End If
                    newVal = var.Value
                Else
                    newVal = False
                End If
            End If

        End Sub
        'metodi per la programmazione in RunTime
        Public Overloads Function AggiungiDispositivo(ByVal Nome As String, ByVal Indirizzo As Integer, ByVal Retries As Integer, ByVal Timeout As Integer, ByVal WatchTime As Integer, ByVal MaxByteData As Integer, ByVal Attivo As Boolean, ByVal Descrizione As String, ByVal SwapByte As Boolean, ByVal SwapWord As Boolean, ByVal SwapDword As Boolean) As Dispositivo
            ' A duplicate device name is rejected with a message box and returns Nothing. The
            ' device is added to Dispositivi before its OPC variables are created, and the project
            ' is marked modified. An exception is logged, and Nothing is returned.
            Try
                Dim d As New Dispositivo
                If Me.IsPresent(Nome) Then
                    MsgBox(My.Resources.TestiCommon.AggiungiDispositivo1, MsgBoxStyle.Critical)
                    Return Nothing
                Else
                    With d
                        .Nome = Nome
                        .Indirizzo = Indirizzo
                        .Retries = Retries
                        .Timeout = Timeout
                        .WatchTime = WatchTime
                        .MaxByteData = MaxByteData
                        .ImpostaStato(modDefinizioni.StatoEnum.Disconnesso)
                        .Attivo = Attivo
                        .Descrizione = Descrizione
                        .SwapByte = SwapByte
                        .SwapWord = SwapWord
                        .SwapDword = SwapDword
                        Me.Dispositivi.Add(d)
                        .AddOPCVariables()
                    End With
                    SetModificato()
                    Return d
                End If
            Catch ex As Exception
                Logger.WriteException(ex.ToString)
            End Try
            Return Nothing
        End Function

        Public Sub WriteToIni(ByVal ini As Configurazione.INI, ByVal iConn As Integer)
            If Not (ini Is Nothing) Then
                Dim old As String = ini.Sezione
                ' Each connection gets its own section, named after the type plus its index, for
                ' example Connessione3. The caller's section is restored before the devices write
                ' their own sections.
                ini.Sezione = Me.GetType.Name & iConn
                ini.ScriviChiave(chName, Me.Nome)
                ini.ScriviChiave(chConnType, CInt(mTipoConnessione))
                ini.ScriviChiave(chRemotePort, mPortaRemota)
                ini.ScriviChiave(chRemoteHost, mHostRemoto)
                ini.ScriviChiave(chWatchTime, Me.WatchTime)
                ini.ScriviChiave(chDelay, Me.Delay)
                ini.ScriviChiave(chBaudRate, Me.mBaudRate)
                ini.ScriviChiave(chDataBits, Me.mDataBits)
                ini.ScriviChiave(chStopBits, CInt(mStopBits))
                ini.ScriviChiave(chParity, CInt(mParità))
                ini.ScriviChiave(chCOMPort, Me.mPortaCOM)
                ini.ScriviChiave(chReadIntervalTimeout, Me.mReadIntervalTimeout)
                ini.ScriviChiave(chIsGPRS, Me.IsGPRS)
                ini.ScriviChiave(chModemEnabled, Me.ModemEnabled)
                ini.ScriviChiave(chModemTelephon, Me.ModemTelephon)
                ini.ScriviChiave(chModemTimeout, Me.ModemTimeout)
                ini.ScriviChiave(chDesc, Me.Descrizione)
                ini.ScriviChiave(chNumDisp, Me.Dispositivi.Count)
                ini.Sezione = old
                Dim i As Integer
                For i = 0 To Me.Dispositivi.Count - 1
                    DirectCast(Me.Dispositivi.Item(i), Dispositivo).WriteToIni(ini, iConn, i)
                Next
            End If
        End Sub
        Public Shared Function ReadFromIni(ByVal ini As Configurazione.INI, ByVal iConn As Integer) As Connessione
            If Not (ini Is Nothing) Then
                ' Reads the section written by WriteToIni. A missing key falls back to the default
                ' given here; ReadIntervalTimeout falls back to the new instance's own default.
                ini.Sezione = GetType(Connessione).Name & iConn
                Dim c As New Connessione
                With c
                    .Nome = ini.LeggiChiave(chName, "Conn" & DriverCommon.GetID())
                    .TipoConnessione = CType(ini.LeggiChiave(chConnType, CInt(TipiConnessione.ConnCOM)), TipiConnessione)
                    .PortaRemota = ini.LeggiChiave(chRemotePort, 502)
                    .HostRemoto = ini.LeggiChiave(chRemoteHost, "Server")
                    .WatchTime = ini.LeggiChiave(chWatchTime, 30)
                    .Delay = ini.LeggiChiave(chDelay, 0)
                    .BaudRate = ini.LeggiChiave(chBaudRate, 4)
                    .DataBits = ini.LeggiChiave(chDataBits, 8)
                    .StopBits = CType(ini.LeggiChiave(chStopBits, CInt(StopBitEnum.One)), StopBitEnum)
                    .Parità = CType(ini.LeggiChiave(chParity, CInt(ParityEnum.None)), ParityEnum)
                    .PortaCOM = ini.LeggiChiave(chCOMPort, 1)
                    .ReadIntervalTimeout = ini.LeggiChiave(chReadIntervalTimeout, c.ReadIntervalTimeout)
                    .IsGPRS = ini.LeggiChiave(chIsGPRS, False)
                    .ModemEnabled = ini.LeggiChiave(chModemEnabled, False)
                    .ModemTelephon = ini.LeggiChiave(chModemTelephon, String.Empty)
                    .ModemTimeout = ini.LeggiChiave(chModemTimeout, 0)
                    .Descrizione = ini.LeggiChiave(chDesc, String.Empty)
                    ' Returns a configured but unconnected instance in the Disconnesso state.
                    .ImpostaStato(modDefinizioni.StatoEnum.Disconnesso)
                End With
                'non la facciamo connettere. Verra' richiamata dal timer per scansionare i record sulla coda
                Return c
            Else
                Return Nothing
            End If
        End Function

        Public Sub ConnettiModem()
            ' Opens the port on the transport built by the last Connetti. The AT/dial sequence
            ' then starts in mConn_Connected.
            If LicenzaModemOK() Then mConn.Connect(mHostRemoto, mPortaRemota, mPortaCOM, mBaudRate, mDataBits, mStopBits, mParità)
        End Sub
        Public Sub DisconnettiModem()
            ' Hangs up by rebuilding the transport. Disconnetti has already set Connect to False,
            ' so Connetti does not dial again.
            Disconnetti()
            Connetti()
        End Sub
        Private Sub modemResponse(ByVal status As Modem.ModemStatus)
            ' The command is cleared first, so later modem text is not matched against a finished
            ' Dial or Init.
            mModem.ResetCommand()

            Select Case status
                Case Modem.ModemStatus.Connected
                    If Me.tmrModemConnect Is Nothing Then Me.tmrModemConnect = New System.Timers.Timer
                    'attivazione timeout modem connection
                    If ModemTimeout > 0 Then
                        ' ModemTimeout is in minutes. A value of 5 gives 5 × 1000 × 60 = 300000
                        ' ms, as a one-shot timer.
                        Me.tmrModemConnect.Interval = ModemTimeout * DelayMax * 60 'in questo modo è in minuti
                        Me.tmrModemConnect.AutoReset = False
                        Me.tmrModemConnect.Start()
                    End If

                    Logger.WriteInfo("Modem status: " & status.ToString)
                    VariableConnected.Value = True
                    Me.ImpostaStato(modDefinizioni.StatoEnum.Connesso)
                    ' Polling on a modem link starts only here, once the call is up, and not in
                    ' mConn_Connected.
                    If Me.initPolling() Then Me.polling()

                Case Else
                    ' Any other outcome (timeout, no answer, busy, no carrier, init error) drops
                    ' the link and retries after WatchTime seconds.
                    Me.Disconnetti()
                    Logger.WriteError("Modem status: " & status.ToString)

                    Me.tmrErrore.Interval = WatchTime * DelayMax
                    Me.tmrErrore.Start()
            End Select

        End Sub

#Region "ALG CHECK DATA"

#Region "DATA LOG"

        Private Sub dataLog(ByVal bytes() As Byte, ByVal send As Boolean, ByVal isASCII As Boolean)
            Dim s As String
            If isASCII Then
                ' Payloads are logged as ASCII text or, otherwise, as hyphen-separated hex pairs
                ' such as 01-03-00-0A.
                s = Encoding.ASCII.GetString(bytes)
            Else
                s = BitConverter.ToString(bytes)
            End If
            dataLog(s, send)
        End Sub
        Private Sub dataLog(ByVal str As String, ByVal send As Boolean)
            Dim dir As String
            If send Then
                ' "=> " marks sent data and "<= " marks received data in the data log.
                dir = "=> "
            Else
                dir = "<= "
            End If
            Logger.WriteDati(My.Resources.TestiCommon.ConnessioneLogFormat(Nome, dir & str))
        End Sub
        Private Function checkIncomingData(ByVal bytes() As Byte) As Integer

            Dim res As Integer

            ' Min byte ricevuti: Id + Cod Op
            If bytes.Length < 2 Then
                Return -3
            End If

            ' Calcolare la lunghezza della risposta in base al codice di operazione e header
            ' NON SI SA IN QUALE MANIERA FARE IL CALCOLO ESATTO PER ADESSO RESTITUISCO IL MASSIMO DATO CHE OTTENGO

            If Utils.Converter.GetBit(bytes(1), 7) Then
                res = 5
            Else
                res = DriverProtocollo.LunghezzaRisposta
            End If

            If res = -1 Then
                Return -1
            End If

            If bytes.Length = res Then
                Return -2
            End If

            Return res
        End Function
#End Region

#End Region

    End Class

End Namespace
