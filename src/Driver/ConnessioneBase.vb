' Models a connection as a tree node whose child nodes are its devices. It holds connection
' settings, optional modem settings and three connection-level OPC variables. State changes set
' the node icon and cascade to the child devices, and refreshes walk the same child collection.
' Devices enter only through a name check, after which their OPC items are registered. Handle
' lookups resolve the three fixed variable names to their OPC handles.
Imports System.Windows.Forms

Namespace Driver
    Public Class ConnessioneBase
        Inherits TreeNode

        ''' <summary>
        ''' Same object as Me.Nodes, captured in the constructor. Every child node is cast to
        ''' Dispositivo when iterated, so a child of any other type makes those loops throw.
        ''' </summary>
        Private mDispositivi As TreeNodeCollection
        ''' <summary>
        ''' Defaults to 30 and belongs to the connection; each device keeps its own separate
        ''' WatchTime field.
        ''' </summary>
        Private mWatchTime As Integer = 30
        Private mDelay As Integer
        Private mDescrizione As String
        Private mModemEnabled As Boolean = False
        Private mModemTelephon As String = String.Empty
        Private mModemTimeout As Integer = 0
        ''' <summary>
        ''' Protected so derived connection types can read the state last applied by ImpostaStato.
        ''' </summary>
        Protected mStato As StatoEnum

#Region " Costruttore "
        Protected Sub New()
            mDispositivi = Me.Nodes
            ' Runs after the field initializers, so the three OPC variables already exist. The
            ' child collection is still empty, so only the state and icon are set here.
            Me.ImpostaStato(StatoEnum.Disconnesso)
        End Sub
#End Region

#Region " Proprietà "
        Public Property Nome() As String
            Get
                Return Me.Text
            End Get
            Set(ByVal Value As String)
                Me.Text = Value
            End Set
        End Property

        Public ReadOnly Property Dispositivi() As TreeNodeCollection
            Get
                Return mDispositivi
            End Get
        End Property

        Public Property WatchTime() As Integer
            Get
                Return mWatchTime
            End Get
            Set(ByVal Value As Integer)
                mWatchTime = Value
            End Set
        End Property

        Public Property Delay() As Integer
            Get
                Return mDelay
            End Get
            Set(ByVal Value As Integer)
                mDelay = Value
            End Set
        End Property

        Public Property Descrizione() As String
            Get
                Return mDescrizione
            End Get
            Set(ByVal Value As String)
                mDescrizione = Value
            End Set
        End Property

        Public Property ModemEnabled() As Boolean
            Get
                Return mModemEnabled
            End Get
            Set(ByVal Value As Boolean)
                mModemEnabled = Value
            End Set
        End Property

        Public Property ModemTelephon() As String
            Get
                Return mModemTelephon
            End Get
            Set(ByVal Value As String)
                mModemTelephon = Value
            End Set
        End Property

        Public Property ModemTimeout() As Integer
            Get
                Return mModemTimeout
            End Get
            Set(ByVal Value As Integer)
                mModemTimeout = Value
            End Set
        End Property

#End Region

#Region " Metodi "

        ''' <summary>
        ''' Disconnesso is pushed down to each device, and Errore becomes Indefinito on each device.
        ''' Any other state, such as Connesso, leaves the devices as they are. The icon is looked up
        ''' by the enum member name, e.g. "Disconnesso".
        ''' </summary>
        Public Sub ImpostaStato(ByVal stato As StatoEnum)
            If stato = StatoEnum.Disconnesso Then
                For Each dispositivo As Dispositivo In Dispositivi
                    dispositivo.ImpostaStato(StatoEnum.Disconnesso)
                Next
            ElseIf stato = StatoEnum.Errore Then
                For Each dispositivo As Dispositivo In Dispositivi
                    dispositivo.ImpostaStato(StatoEnum.Indefinito)
                Next
            End If
            mStato = stato
            ImageKey = stato.ToString
            SelectedImageKey = ImageKey
        End Sub

        ''' <summary>
        ''' Linear scan by display name using VB string equality, so the comparison follows the
        ''' project's Option Compare setting.
        ''' </summary>
        Public Function IsPresent(ByVal nome As String) As Boolean
            For Each disp As Dispositivo In Dispositivi
                If disp.Nome = nome Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function DispositivoDalNome(ByVal nome As String) As Dispositivo
            For Each disp As Dispositivo In mDispositivi
                If disp.Nome = nome Then
                    Return disp
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' A duplicate name is rejected with a critical message box and the call returns Nothing.
        ''' The device is attached to this node before AddOPCVariables runs, so it already has its
        ''' parent by then. An exception is logged and yields Nothing, even when it occurs after the
        ''' Add has put the device in the tree.
        ''' </summary>
        Public Function AggiungiDispositivo(ByVal disp As Dispositivo) As Dispositivo
            Try
                If Me.IsPresent(disp.Nome) Then
                    MsgBox(My.Resources.TestiCommon.AggiungiDispositivo1, MsgBoxStyle.Critical)
                    Return Nothing
                End If
                mDispositivi.Add(disp)
                disp.AddOPCVariables()
                Call SetModificato()
                Return disp
            Catch ex As Exception
                Logger.WriteException(ex.ToString())
                Return Nothing
            End Try
        End Function

#End Region

#Region " Variabili derivate "
        ''' <summary>
        ''' Connection-level OPC variables owned by this node; GetHandleOPC maps the names Refresh,
        ''' Connect and Connected to them.
        ''' </summary>
        Private mVariableRefresh As VariabileOPC = New VariabileOPC("Refresh", String.Empty, True, False, Me)
        Private mVariableConnect As VariabileOPC = New VariabileOPC("Connect", String.Empty, True, False, Me)
        Private mVariableConnected As VariabileOPC = New VariabileOPC("Connected", String.Empty, False, False, Me)


        ''' <summary>
        ''' Property associata alla variabile Refresh
        ''' </summary>
        Public ReadOnly Property VariableRefresh() As VariabileOPC
            Get
                Return mVariableRefresh
            End Get
        End Property

        ''' <summary>
        ''' Property associata alla variabile Connect
        ''' </summary>
        Public ReadOnly Property VariableConnect() As VariabileOPC
            Get
                Return mVariableConnect
            End Get
        End Property

        ''' <summary>
        ''' Property associata alla variabile Connected
        ''' </summary>
        Public ReadOnly Property VariableConnected() As VariabileOPC
            Get
                Return mVariableConnected
            End Get
        End Property

#End Region

#Region " Metodi Virtuali "
        ''' <summary>
        ''' Effettua il refresh di tutte le variabili, a seconda di come è stato implementato
        ''' nelle classi derivate.
        ''' </summary>
        Public Overridable Sub Refresh()
            ' Delegates to each device, which in turn refreshes each of its variables.
            For Each dev As Dispositivo In Dispositivi
                dev.Refresh()
            Next
        End Sub

        ''' <summary>
        ''' Ottiene l'handle OPC associato ad una variabile
        ''' </summary>
        Public Overridable Function GetHandleOPC(ByVal nomeVar As String) As Integer
            ' Unknown names return -1 as a not-found marker; a derived connection can extend the
            ' set of names by overriding.
            Select Case nomeVar
                Case "Refresh"
                    Return VariableRefresh.HandleOPC
                Case "Connect"
                    Return VariableConnect.HandleOPC
                Case "Connected"
                    Return VariableConnected.HandleOPC
                Case Else
                    Return -1
            End Select
        End Function

#End Region

    End Class

End Namespace
