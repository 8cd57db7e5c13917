' Base device node that owns the device's variables and tracks presence with two timers.
' ImpostaStato propagates extreme states to the variables. While the device is Connesso, a
' repeating timer returns errored variables to Indefinito every WatchTime seconds. Setting Online
' to False starts a one-shot timer that sets it back to True after the same interval.
' AggiungiVariabile resolves compatibility and name clashes through a dialog, then registers the
' OPC item under a connection.device.variable path.
Imports System.Windows.Forms
Imports Landador.Finestre

Namespace Driver
    Public Class DispositivoBase
        Inherits TreeNode

        Protected mIndirizzo As Integer
        Protected mRetries As Integer = 3
        Protected mTimeout As Integer = 1000
        Protected mWatchTime As Integer = 30
        Protected mMaxByteData As Integer = 2
        Protected mAttivo As Boolean
        Protected mDescrizione As String = String.Empty
        Protected mSwapByte As Boolean
        Protected mSwapWord As Boolean
        Protected mSwapDword As Boolean
        Protected mRefreshTime As Integer = 1000
        Protected mEnableRefreshTime As Boolean

        ''' <summary>
        ''' Keyed by each variable's Key, while lookups by Nome scan the values linearly, so Key and
        ''' Nome are separate identities.
        ''' </summary>
        Private mVariabili As SortedList = New SortedList()
        ''' <summary>
        ''' Starts True and returns to True by itself once m_tmrPresenza elapses.
        ''' </summary>
        Protected mOnline As Boolean = True
        ''' <summary>
        ''' One-shot timer for the offline wait started by the Online setter.
        ''' </summary>
        Private WithEvents m_tmrPresenza As New Timers.Timer
        ''' <summary>
        ''' Repeating timer that runs only while the state is Connesso.
        ''' </summary>
        Private WithEvents m_tmrPresenzaVar As New Timers.Timer
        Protected mStato As StatoEnum

#Region " Costruttore "
        Protected Sub New()
            m_tmrPresenza.AutoReset = False
            m_tmrPresenzaVar.AutoReset = True
            ' A node under construction is not yet in a tree, so TreeView is Nothing here and
            ' Elapsed fires on pool threads. The handlers therefore marshal to the TreeView
            ' themselves, which needs the node to be in a tree when they fire.
            m_tmrPresenza.SynchronizingObject = Me.TreeView
            m_tmrPresenzaVar.SynchronizingObject = Me.TreeView
            Me.ImpostaStato(StatoEnum.Disconnesso)
        End Sub

#End Region

#Region " Proprietà "

        Public Overrides Function ToString() As String
            Return Nome
        End Function

        Public Sub ImpostaStato(ByVal stato As StatoEnum)
            'Se lo stato è disconnesso, indefinito o errore segnalo la variazione a tutte le variabili.
            ' La necessità di informare solo gli stati "estremi" (tolti gli errori) è dovuta alla
            'gestione dello stato delle OPC server variable nella classe Landador.Driver.Variabile
            If stato = StatoEnum.Disconnesso OrElse stato = StatoEnum.Indefinito Then
                ' Variables are notified before the unchanged-state check below, so they receive
                ' the state even when the device's own state stays the same. Connesso is not
                ' passed down.
                For Each var As Variabile In Variabili.Values
                    var.ImpostaStato(stato)
                Next
            ElseIf stato = StatoEnum.Errore Then
                For Each var As Variabile In Variabili.Values
                    var.ImpostaStato(StatoEnum.Indefinito)
                Next
            End If

            ' Skips the icon and timer work only when the state is unchanged and an image index is
            ' set.
            If stato = mStato AndAlso Not ImageIndex = -1 Then Return
            mStato = stato
            ImageKey = stato.ToString
            SelectedImageKey = ImageKey
            If stato = StatoEnum.Connesso Then
                If Not m_tmrPresenzaVar.Enabled Then
                    ' WatchTime is in seconds, e.g. 30 gives 30000 ms. It must be positive, since
                    ' the timer rejects a zero interval. The interval is read only on start, so a
                    ' later WatchTime change applies after the timer has been stopped and started
                    ' again.
                    m_tmrPresenzaVar.Interval = mWatchTime * 1000
                    m_tmrPresenzaVar.Start()
                End If
            Else
                m_tmrPresenzaVar.Stop()
            End If
        End Sub

        Public Function IsPresent(ByVal nome As String) As Boolean
            For Each var As Variabile In Variabili.Values
                If var.Nome = nome Then
                    Return True
                End If
            Next
            ' "Refresh" is reserved for the device-level OPC variable, so no variable can take
            ' that name.
            If nome = "Refresh" Then Return True Else Return False
        End Function

        Public Function VariabileDalNome(ByVal nome As String) As Variabile
            For Each var As Variabile In Variabili.Values
                If var.Nome = nome Then
                    Return var
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The incompatibility dialog can end the call with Ignore or Abort; any other answer goes
        ''' on to the name check. The name loop repeats while the name is taken: Retry shows the
        ''' dialog again, Yes removes the clashing variable, and Ignore or Abort leave without
        ''' adding.
        ''' </summary>
        Public Function AggiungiVariabile(ByVal var As Variabile) As DialogResult
            Try
                If Me.IsVariableCompatible(var) = False Then
                    Select Case frmCopia.ShowFormCopia(var, False)
                        Case DialogResult.Ignore
                            Return DialogResult.Ignore
                        Case DialogResult.Abort
                            Return DialogResult.Abort
                    End Select
                End If
                While Me.IsPresent(var.Nome)
                    Select Case frmCopia.ShowFormCopia(var)
                        Case DialogResult.Retry
                            'Continua a ciclare
                        Case DialogResult.Yes
                            'Sovrascrive la vecchia variabile
                            Dim v As Variabile = Me.VariabileDalNome(var.Nome)
                            ' The old variable is removed by its own Key. The loop then rechecks
                            ' the name before adding; the reserved Refresh has none to remove.
                            If v IsNot Nothing Then
                                Variabili.Remove(v.Key)
                                OPC.RemoveOPCItem(v)
                            End If
                        Case DialogResult.Ignore
                            Return DialogResult.Ignore
                        Case DialogResult.Abort
                            Return DialogResult.Abort
                    End Select
                End While
                ' SortedList.Add throws on a duplicate Key, which the Catch turns into Abort. The
                ' OPC path joins connection, device and variable names with dots, e.g.
                ' "Conn1.Disp1.Temp", so the device must already have a Connessione parent.
                Variabili.Add(var.Key, var)
                OPC.AddOPCItem(var, Me.Connessione.Nome & "." & Me.Nome & "." & var.Nome)
                ' The owner is assigned only after the OPC registration.
                var.Dispositivo = Me
                Call SetModificato()
                Return DialogResult.OK
            Catch ex As Exception
                Logger.WriteException(ex.ToString())
                Return DialogResult.Abort
            End Try
        End Function

        Public Sub Refresh()
            For Each var As Variabile In Variabili.Values
                var.Refresh()
            Next
        End Sub

        ''' <summary>
        ''' The default accepts every variable; an override returning False makes AggiungiVariabile
        ''' show the compatibility dialog.
        ''' </summary>
        Public Overridable Function IsVariableCompatible(ByVal var As Variabile) As Boolean
            Return True
        End Function

        'Notifica l'evento che determina se il dispositivo e ' online
        Private Sub m_tmrPresenzaVar_Timer(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles m_tmrPresenzaVar.Elapsed
            ' Raised on a pool thread when no synchronizing object is set. The handler re-posts
            ' itself with the same arguments and does the work on the second call, on the UI
            ' thread.
            If Me.TreeView.InvokeRequired Then
                Dim d As New Timers.ElapsedEventHandler(AddressOf m_tmrPresenzaVar_Timer)
                Me.TreeView.BeginInvoke(d, New Object() {source, e})
            Else
                For Each var As Variabile In Variabili.Values
                    ' Only variables in Errore move to Indefinito; the others keep their state.
                    If var.Stato = StatoEnum.Errore Then
                        var.ImpostaStato(StatoEnum.Indefinito)
                    End If
                Next
            End If
        End Sub

        Private Sub m_tmrPresenza_Timer(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles m_tmrPresenza.Elapsed
            If Me.TreeView.InvokeRequired Then
                Dim d As New Timers.ElapsedEventHandler(AddressOf m_tmrPresenza_Timer)
                Me.TreeView.BeginInvoke(d, New Object() {source, e})
            Else
                ' Ends the offline wait begun by the Online setter.
                mOnline = True
            End If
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

        Public Property Indirizzo() As Integer
            Get
                Return mIndirizzo
            End Get
            Set(ByVal Value As Integer)
                mIndirizzo = Value
            End Set
        End Property

        Public Property Retries() As Integer
            Get
                Return mRetries
            End Get
            Set(ByVal Value As Integer)
                mRetries = Value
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

        Public Property WatchTime() As Integer
            Get
                Return mWatchTime
            End Get
            Set(ByVal Value As Integer)
                mWatchTime = Value
            End Set
        End Property

        Public Overridable Property MaxByteData() As Integer
            Get
                Return mMaxByteData
            End Get
            Set(ByVal Value As Integer)
                mMaxByteData = Value
            End Set
        End Property

        Public Property Attivo() As Boolean
            Get
                Return mAttivo
            End Get
            Set(ByVal Value As Boolean)
                mAttivo = Value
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

        Public Property SwapByte() As Boolean
            Get
                Return mSwapByte
            End Get
            Set(ByVal Value As Boolean)
                mSwapByte = Value
            End Set
        End Property

        Public Property SwapWord() As Boolean
            Get
                Return mSwapWord
            End Get
            Set(ByVal Value As Boolean)
                mSwapWord = Value
            End Set
        End Property

        Public Property SwapDword() As Boolean
            Get
                Return mSwapDword
            End Get
            Set(ByVal Value As Boolean)
                mSwapDword = Value
            End Set
        End Property

        Public ReadOnly Property Variabili() As SortedList
            Get
                Return mVariabili
            End Get
        End Property

        Public ReadOnly Property Connessione() As Connessione
            Get
                ' Returns Nothing when the node has no parent; a parent of another type throws
                ' InvalidCastException.
                Return CType(Me.Parent, Connessione)
            End Get
        End Property

        Public Property Online() As Boolean
            Get
                Return mOnline
            End Get
            Set(ByVal Value As Boolean)
                ' True ends the wait at once. False marks the device offline and starts the
                ' one-shot timer. Setting Interval on a running System.Timers.Timer restarts its
                ' count, so with WatchTime 30 the device reads online again 30 s after the last
                ' False write. Each False write is traced.
                If Value = True Then
                    'Interrompo il timer
                    mOnline = True
                    m_tmrPresenza.Stop()
                Else
                    'Faccio partire il timer che mi dice quando il dispositivo e' offline
                    mOnline = False
                    m_tmrPresenza.Interval = mWatchTime * 1000
                    m_tmrPresenza.Start()
                    Logger.WriteTrace(My.Resources.TestiCommon.PropertyOnlineFormat(Me.Connessione.Nome, Me.Nome))
                End If
            End Set
        End Property

#Region " Supporto ciclo di Refresh delle variabili "

        ''' <summary>
        ''' Protected so derived devices share the same Refresh variable, which AddOPCVariables
        ''' registers and WriteOPCVariable handles.
        ''' </summary>
        Protected mVariableRefresh As VariabileOPC = New VariabileOPC("Refresh", String.Empty, True, False, Me)

        ''' <summary>
        ''' Property associata alla variabile Refresh
        ''' </summary>
        Public ReadOnly Property VariableRefresh() As VariabileOPC
            Get
                Return mVariableRefresh
            End Get
        End Property

        Public Property RefreshTime() As Integer
            Get
                Return mRefreshTime
            End Get
            Set(ByVal Value As Integer)
                ' Each existing variable is notified after the new value is stored.
                mRefreshTime = Value
                For Each v As Variabile In Variabili.Values
                    v.UpdateRefreshTime()
                Next
            End Set
        End Property

        Public Property EnableRefreshTime() As Boolean
            Get
                Return mEnableRefreshTime
            End Get
            Set(ByVal Value As Boolean)
                mEnableRefreshTime = Value
            End Set
        End Property

#End Region

#End Region


#Region " Operazioni OPC "
        ' Serie di metodi che si occupano di gestire l'aggiunta/rimozione dei gruppi e degli item OPC
        ' correlati alle variabili del dispositivo.

        Public Overridable Sub AddOPCVariables()
            OPC.AddOPCItem(VariableRefresh)
        End Sub

        Public Overridable Sub RemoveOPCVariables()
            OPC.RemoveOPCItem(VariableRefresh)
        End Sub

        Public Overridable Function GetHandleOPC(ByVal nomeVar As String) As Integer
            ' Refresh is checked first because it is not in the variable list.
            If nomeVar = "Refresh" Then
                Return Me.VariableRefresh.HandleOPC
            End If

            Dim curVar As Variabile = VariabileDalNome(nomeVar)
            If Not curVar Is Nothing Then
                ' A successful lookup also marks the variable as Sottoscritta.
                curVar.Sottoscritta = True
                Return curVar.HandleOPC
            Else
                Return -1
            End If
        End Function

        Public Overridable Sub WriteOPCVariable(ByVal var As VariabileOPC, ByRef newVal As Object)
            ' Refresh works as a trigger: a True write refreshes every variable, and both the
            ' stored value and newVal are set back to False, so it never stays True. Other names
            ' are ignored here.
            If var.Name = "Refresh" Then
                Dim val As Boolean
                Try
                    val = CBool(newVal)
                Catch ex As Exception
                    val = False
                End Try
                If val = True Then
                    Me.Refresh()
                End If
                var.Value = False
                newVal = False
            End If
        End Sub

#End Region
    End Class
End Namespace
