' Extends the base device with settings persistence and file-download support for uRTU_GP and
' uRTU_PC devices. Four extra OPC variables are registered only when one of the two mutually
' exclusive device flags is set. Writes to those variables are converted, clamped or checked
' before being stored. WriteToIni and ReadFromIni place the device in a section named from the
' type and the connection and device indexes, so the same pair of indexes must be used to save and
' to reload it.
Imports System.IO
Imports Landador.Configurazione

Namespace Driver
    Public Class Dispositivo
        Inherits DispositivoBase

        ''' <summary>
        ''' Public limits for address, retries, timeout, watch time and data size that callers can
        ''' check settings against; the setters below store values as given.
        ''' </summary>
        Public Const IndirizzoMin As Integer = 0
        Public Const IndirizzoMax As Integer = 255
        Public Const RetryMin As Integer = 0
        Public Const RetryMax As Integer = 8
        Public Const TimeoutMin As Integer = 0
        Public Const TimeoutMax As Integer = 120000
        Public Const WatchTimeMin As Integer = 1
        Public Const WatchTimeMax As Integer = 600
        Public Const MaxByteDataMin As Integer = 2
        Public Const MaxByteDataMax As Integer = 250

        Private mIs_uRTU_GP As Boolean
        Private mIs_uRTU_PC As Boolean

#Region " Supporto file su dispositivo uRTU_GP e uRTU_PC"
        ''' <summary>
        ''' Owned by this device from construction but published only by AddOPCVariables when a uRTU
        ''' flag is set. FileNumber starts at 1; RecordNumber and DownloadState start at 0.
        ''' </summary>
        Private mVariabileDownloadCmd As VariabileOPC = New VariabileOPC("DownloadCmd", String.Empty, True, False, Me)
        Private mVariabileFileNumber As VariabileOPC = New VariabileOPC("FileNumber", String.Empty, True, 1, Me)
        Private mVariabileRecordNumber As VariabileOPC = New VariabileOPC("RecordNumber", String.Empty, True, 0, Me)
        Private mVariabileDownloadState As VariabileOPC = New VariabileOPC("DownloadState", String.Empty, False, 0, Me)

        ''' <summary>
        ''' Every error code is negative, so WriteOPCVariable detects any error with a single
        ''' comparison against NoError.
        ''' </summary>
        Public Enum DownloadErrorEnum
            DownloadErrorTimeout = -3
            DownloadError = -2
            BadDownloadFolder = -1
            NoError = 0
            Downloading = 1
        End Enum

#Region " Proprietà "
        Public Property Is_uRTU_GP() As Boolean
            Get
                Return mIs_uRTU_GP
            End Get
            Set(ByVal Value As Boolean)
                mIs_uRTU_GP = Value
                ' Setting True clears the other flag, while setting False leaves it untouched.
                ' ReadFromIni sets GP before PC, so a section with both keys True loads as a PC
                ' device.
                If Value = True Then mIs_uRTU_PC = False
            End Set
        End Property

        Public Property Is_uRTU_PC() As Boolean
            Get
                Return mIs_uRTU_PC
            End Get
            Set(ByVal Value As Boolean)
                mIs_uRTU_PC = Value
                If Value = True Then mIs_uRTU_GP = False
            End Set
        End Property

        Public ReadOnly Property VariabileDownloadCmd() As VariabileOPC
            Get
                Return mVariabileDownloadCmd
            End Get
        End Property

        Public ReadOnly Property VariabileFileNumber() As VariabileOPC
            Get
                Return mVariabileFileNumber
            End Get
        End Property

        Public ReadOnly Property VariabileRecordNumber() As VariabileOPC
            Get
                Return mVariabileRecordNumber
            End Get
        End Property

        Public ReadOnly Property VariabileDownloadState() As VariabileOPC
            Get
                Return mVariabileDownloadState
            End Get
        End Property
#End Region

#Region " Funzioni OPC "
        Public Overrides Sub AddOPCVariables()
            MyBase.AddOPCVariables()
            ' The flags must already be set when this runs; a flag set afterwards does not
            ' register the download items.
            If Me.Is_uRTU_PC Or Me.Is_uRTU_GP Then
                OPC.AddOPCItem(VariabileDownloadCmd)
                OPC.AddOPCItem(VariabileDownloadState)
                OPC.AddOPCItem(VariabileFileNumber)
                OPC.AddOPCItem(VariabileRecordNumber)
            End If
        End Sub

        Public Overrides Sub RemoveOPCVariables()
            MyBase.RemoveOPCVariables()
            ' Removal does not check the flags, so all four items are removed even when they were
            ' never added.
            OPC.RemoveOPCItem(VariabileDownloadCmd)
            OPC.RemoveOPCItem(VariabileDownloadState)
            OPC.RemoveOPCItem(VariabileFileNumber)
            OPC.RemoveOPCItem(VariabileRecordNumber)
        End Sub

        Public Overrides Function GetHandleOPC(ByVal nomeVar As String) As Integer
            ' Download names are resolved here; Refresh and ordinary variable names fall through
            ' to the base lookup, which returns -1 for unknown names.
            Select Case nomeVar
                Case "DownloadCmd"
                    Return VariabileDownloadCmd.HandleOPC
                Case "DownloadState"
                    Return VariabileDownloadState.HandleOPC
                Case "FileNumber"
                    Return VariabileFileNumber.HandleOPC
                Case "RecordNumber"
                    Return VariabileRecordNumber.HandleOPC
                Case Else
                    Return MyBase.GetHandleOPC(nomeVar)
            End Select
        End Function

        ''' <summary>
        ''' Each branch stores the accepted value in the variable and also hands it back to the
        ''' caller through the ByRef newVal. Names not handled here go to the base class.
        ''' </summary>
        Public Overrides Sub WriteOPCVariable(ByVal var As VariabileOPC, ByRef newVal As Object)
            If var.Name = "FileNumber" Then
                Dim val As Integer
                Try
                    ' Clamped to 1..3 on a PC device and to 1..2 on a GP device. For example,
                    ' writing 5 to a GP device stores 2, and writing 0 stores 1. With neither flag
                    ' set, only the lower bound applies. A value that cannot convert to Integer
                    ' falls back to 1.
                    val = CType(newVal, Integer)
                    If val < 1 Then val = 1
                    If mIs_uRTU_PC AndAlso val > 3 Then val = 3
                    If mIs_uRTU_GP AndAlso val > 2 Then val = 2
                Catch ex As Exception
                    val = 1
                End Try
                var.Value = val
                newVal = val
            ElseIf var.Name = "RecordNumber" Then
                Dim val As Integer
                Try
                    ' Only the lower bound 0 is enforced; a value that cannot convert to Integer
                    ' becomes 0.
                    val = CType(newVal, Integer)
                    If val < 0 Then val = 0
                Catch ex As Exception
                    val = 0
                End Try
                var.Value = val
                newVal = val
            ElseIf var.Name = "DownloadCmd" Then
                ' While the driver is stopped the write is dropped: neither the variable nor
                ' newVal changes.
                If DriverAvviato = True Then
                    'l'impostazione di DownloadCmd può avvenire solo se il driver è avviato
                    Try
                        ' A value that cannot convert is stored as False; newVal is left as passed
                        ' on that path.
                        var.Value = CType(newVal, Boolean)
                    Catch ex As Exception
                        var.Value = False
                    End Try
                    ' Only a True command checks the folder; writing False leaves DownloadState as
                    ' it was.
                    If CType(var.Value, Boolean) = True Then
                        'verifico che la cartella dei download, che l'utente avrà precedente impostato, sia valida
                        Dim DowErr As DownloadErrorEnum = DownloadErrorEnum.NoError
                        If Directory.Exists(modConnessioni.OpzioniProgetto.DownloadFolder) = False Then
                            DowErr = DownloadErrorEnum.BadDownloadFolder
                            Logger.WriteError("Cartella Download Errata")
                        End If
                        ' A missing folder forces the command back to False in both the variable
                        ' and newVal and publishes -1 as the state. An existing folder resets the
                        ' state to 0.
                        If DowErr < DownloadErrorEnum.NoError Then
                            'Cartella Download errata
                            var.Value = False
                            newVal = False
                            Me.VariabileDownloadState.Value = DowErr
                        Else
                            Me.VariabileDownloadState.Value = DownloadErrorEnum.NoError
                        End If
                    End If
                End If
            Else
                MyBase.WriteOPCVariable(var, newVal)
            End If
        End Sub

#End Region

#Region " Funzioni su file "
        Private Const chName As String = "Name"
        Private Const chAddress As String = "Address"
        Private Const chRetries As String = "Retries"
        Private Const chTimeout As String = "Timeout"
        Private Const chWatchTime As String = "WatchTime"
        Private Const chMaxByteData As String = "MaxByteData"
        Private Const chActive As String = "Active"
        Private Const chSwapByte As String = "SwapByte"
        Private Const chSwapWord As String = "SwapWord"
        Private Const chSwapDWord As String = "SwapDWord"
        Private Const chDesc As String = "Desc"
        Private Const chRefreshTime As String = "RefreshTime"
        Private Const chEnableRefreshTime As String = "EnableRefreshTime"
        Private Const ch_uRTU_GP As String = "uRTU_GP"
        Private Const ch_uRTU_PC As String = "uRTU_PC"

        ''' <summary>
        ''' Does nothing for a null INI object. Device keys go to a section such as "Dispositivo2-5"
        ''' for connection 2, device 5, built from the runtime type name. The caller's section is
        ''' restored before the variables write their own sections.
        ''' </summary>
        Public Sub WriteToIni(ByVal ini As Configurazione.INI, ByVal iConn As Integer, ByVal iDisp As Integer)
            If Not ini Is Nothing Then
                Dim iniSezOld As String = ini.Sezione
                ini.Sezione = Me.GetType.Name & iConn & "-" & iDisp
                ini.ScriviChiave(chName, Me.Nome)
                ini.ScriviChiave(chAddress, mIndirizzo)
                ini.ScriviChiave(chRetries, mRetries)
                ini.ScriviChiave(chTimeout, mTimeout)
                ini.ScriviChiave(chWatchTime, mWatchTime)
                ini.ScriviChiave(chMaxByteData, mMaxByteData)
                ini.ScriviChiave(chActive, mAttivo)
                ini.ScriviChiave(chSwapByte, mSwapByte)
                ini.ScriviChiave(chSwapWord, mSwapWord)
                ini.ScriviChiave(chSwapDWord, mSwapDword)
                ini.ScriviChiave(chDesc, mDescrizione)
                ini.ScriviChiave(chRefreshTime, mRefreshTime)
                ini.ScriviChiave(chEnableRefreshTime, mEnableRefreshTime)
                ini.ScriviChiave(ch_uRTU_GP, mIs_uRTU_GP)
                ini.ScriviChiave(ch_uRTU_PC, mIs_uRTU_PC)
                ' Variables are written by SortedList position, so their indexes follow key order,
                ' not insertion order.
                ini.ScriviChiave(chNumVar, Me.Variabili.Count)
                ini.Sezione = iniSezOld

                Dim iVar As Integer
                For iVar = 0 To Variabili.Count - 1
                    CType(Variabili.GetByIndex(iVar), Variabile).WriteToIni(ini, iConn, iDisp, iVar)
                Next
            End If
        End Sub

        ''' <summary>
        ''' The section is found through GetType(Dispositivo).Name, so it matches sections written
        ''' by instances whose runtime type is exactly Dispositivo. The section stays selected on
        ''' return. Only device keys are read; no variables are created here.
        ''' </summary>
        Public Shared Function ReadFromIni(ByVal ini As Configurazione.INI, ByVal iConn As Integer, ByVal iDisp As Integer) As Dispositivo
            If Not ini Is Nothing Then
                ini.Sezione = GetType(Dispositivo).Name & iConn & "-" & iDisp
                Dim disp As New Dispositivo
                With disp
                    ' Missing keys get the defaults shown, e.g. a name built from a generated ID,
                    ' address 1, 3 retries and timeout 1000.
                    .Nome = ini.LeggiChiave(chName, "Disp" & DriverCommon.GetID())
                    .Indirizzo = ini.LeggiChiave(chAddress, 1)
                    .Retries = ini.LeggiChiave(chRetries, 3)
                    .Timeout = ini.LeggiChiave(chTimeout, 1000)
                    .WatchTime = ini.LeggiChiave(chWatchTime, 30)
                    .MaxByteData = ini.LeggiChiave(chMaxByteData, 100)
                    .Attivo = ini.LeggiChiave(chActive, True)
                    .SwapByte = ini.LeggiChiave(chSwapByte, False)
                    .SwapWord = ini.LeggiChiave(chSwapWord, False)
                    .SwapDword = ini.LeggiChiave(chSwapDWord, False)
                    .Descrizione = ini.LeggiChiave(chDesc, "")
                    .RefreshTime = ini.LeggiChiave(chRefreshTime, 100)
                    .EnableRefreshTime = ini.LeggiChiave(chEnableRefreshTime, False)
                    .Is_uRTU_GP = ini.LeggiChiave(ch_uRTU_GP, False)
                    .Is_uRTU_PC = ini.LeggiChiave(ch_uRTU_PC, False)
                    ' The new device has no variables, so this applies the state only to the node
                    ' itself.
                    .ImpostaStato(StatoEnum.Disconnesso)
                End With
                Return disp
            Else
                Return Nothing
            End If
        End Function

#End Region

#End Region

    End Class
End Namespace
