Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("DMKSoftware.CodeGenerators.Tools.StronglyTypedResourceBuilderEx", "2.7.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Reflection.Obfuscation(Exclude:=true, ApplyToMembers:=true)>  _
    Friend Class uRTU
        
        Private Shared _resourceManager As Global.System.Resources.ResourceManager
        
        Private Shared _internalSyncObject As Object
        
        Private Shared _resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Restituisce l'oggetto di sincronizzazione utilizzato da questa classe.</summary>
        Friend Shared ReadOnly Property InternalSyncObject() As Object
            Get
                If Object.ReferenceEquals(_internalSyncObject, Nothing) Then
                    Dim objInternalSyncObject As Object = New Object()
                    Global.System.Threading.Interlocked.CompareExchange(_internalSyncObject, objInternalSyncObject, Nothing)
                End If
                Return _internalSyncObject
            End Get
        End Property
        
        '''<summary>
        '''  Restituisce l'istanza ResourceManager nella cache utilizzata da questa classe.</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(_resourceManager, Nothing) Then
                    SyncLock InternalSyncObject
                        If Object.ReferenceEquals(_resourceManager, Nothing) Then
                            Dim objResourceManager As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Landador.uRTU", GetType(uRTU).Assembly)
                            Global.System.Threading.Interlocked.Exchange(Of Global.System.Resources.ResourceManager)(_resourceManager, objResourceManager)
                        End If
                    End SyncLock
                End If
                Return _resourceManager
            End Get
        End Property
        
        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return _resourceCulture
            End Get
            Set
                _resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Carica.</summary>
        Friend Shared ReadOnly Property Carica() As String
            Get
                Return ResourceManager.GetString("Carica", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Connessione modem in corso.</summary>
        Friend Shared ReadOnly Property ConnessioneModemInCorso() As String
            Get
                Return ResourceManager.GetString("ConnessioneModemInCorso", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Connetti.</summary>
        Friend Shared ReadOnly Property Connetti() As String
            Get
                Return ResourceManager.GetString("Connetti", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Disconnetti.</summary>
        Friend Shared ReadOnly Property Disconnetti() As String
            Get
                Return ResourceManager.GetString("Disconnetti", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Download dati.</summary>
        Friend Shared ReadOnly Property DownloadDati() As String
            Get
                Return ResourceManager.GetString("DownloadDati", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Eseguito.</summary>
        Friend Shared ReadOnly Property Eseguito() As String
            Get
                Return ResourceManager.GetString("Eseguito", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a In avaria.</summary>
        Friend Shared ReadOnly Property Guasta() As String
            Get
                Return ResourceManager.GetString("Guasta", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a In corso.</summary>
        Friend Shared ReadOnly Property InCorso() As String
            Get
                Return ResourceManager.GetString("InCorso", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a In funzione.</summary>
        Friend Shared ReadOnly Property InFunzione() As String
            Get
                Return ResourceManager.GetString("InFunzione", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Lettura eseguita.</summary>
        Friend Shared ReadOnly Property LetturaEseguita() As String
            Get
                Return ResourceManager.GetString("LetturaEseguita", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Media Minuto.</summary>
        Friend Shared ReadOnly Property MediMinuto() As String
            Get
                Return ResourceManager.GetString("MediMinuto", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Media Ora.</summary>
        Friend Shared ReadOnly Property MediOra() As String
            Get
                Return ResourceManager.GetString("MediOra", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Connesso.</summary>
        Friend Shared ReadOnly Property ModemConnesso() As String
            Get
                Return ResourceManager.GetString("ModemConnesso", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Disconnesso.</summary>
        Friend Shared ReadOnly Property ModemDisconnesso() As String
            Get
                Return ResourceManager.GetString("ModemDisconnesso", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Numero impulsi.</summary>
        Friend Shared ReadOnly Property NumeroFuoriLimite() As String
            Get
                Return ResourceManager.GetString("NumeroFuoriLimite", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Scarica.</summary>
        Friend Shared ReadOnly Property Scarica() As String
            Get
                Return ResourceManager.GetString("Scarica", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Scarto quadratico.</summary>
        Friend Shared ReadOnly Property ScartoQuadratico() As String
            Get
                Return ResourceManager.GetString("ScartoQuadratico", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Scarto quadratico 24h.</summary>
        Friend Shared ReadOnly Property ScartoQuadratico24() As String
            Get
                Return ResourceManager.GetString("ScartoQuadratico24", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Scrittura eseguita.</summary>
        Friend Shared ReadOnly Property ScritturaEseguita() As String
            Get
                Return ResourceManager.GetString("ScritturaEseguita", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Stato modem.</summary>
        Friend Shared ReadOnly Property StatoModem() As String
            Get
                Return ResourceManager.GetString("StatoModem", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Tempo limite.</summary>
        Friend Shared ReadOnly Property TempoFuoriLimite() As String
            Get
                Return ResourceManager.GetString("TempoFuoriLimite", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Abilitazione eventi.</summary>
        Friend Shared ReadOnly Property uRTU_AbilitazioneEventi() As String
            Get
                Return ResourceManager.GetString("uRTU_AbilitazioneEventi", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Parametri generali.</summary>
        Friend Shared ReadOnly Property uRTU_GP() As String
            Get
                Return ResourceManager.GetString("uRTU_GP", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Informazioni.</summary>
        Friend Shared ReadOnly Property uRTU_Info() As String
            Get
                Return ResourceManager.GetString("uRTU_Info", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Invio SMS per gestione evento.</summary>
        Friend Shared ReadOnly Property uRTU_InviaSMS_EV() As String
            Get
                Return ResourceManager.GetString("uRTU_InviaSMS_EV", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Invio SMS per log giornaliero.</summary>
        Friend Shared ReadOnly Property uRTU_InviaSMS_LG() As String
            Get
                Return ResourceManager.GetString("uRTU_InviaSMS_LG", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Invio SMS per log medio.</summary>
        Friend Shared ReadOnly Property uRTU_InviaSMS_LM() As String
            Get
                Return ResourceManager.GetString("uRTU_InviaSMS_LM", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Invio SMS Log Giornaliero.</summary>
        Friend Shared ReadOnly Property uRTU_InviaSMS_LogGiornaliero() As String
            Get
                Return ResourceManager.GetString("uRTU_InviaSMS_LogGiornaliero", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Invio SMS per log statico.</summary>
        Friend Shared ReadOnly Property uRTU_InviaSMS_LS() As String
            Get
                Return ResourceManager.GetString("uRTU_InviaSMS_LS", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Ingressi/uscite digitali.</summary>
        Friend Shared ReadOnly Property uRTU_IO() As String
            Get
                Return ResourceManager.GetString("uRTU_IO", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Leggi configurazione.</summary>
        Friend Shared ReadOnly Property uRTU_LeggiConfig() As String
            Get
                Return ResourceManager.GetString("uRTU_LeggiConfig", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Leggi data ora.</summary>
        Friend Shared ReadOnly Property uRTU_LeggiDataOra() As String
            Get
                Return ResourceManager.GetString("uRTU_LeggiDataOra", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Misura batteria.</summary>
        Friend Shared ReadOnly Property uRTU_MisuraBatteria() As String
            Get
                Return ResourceManager.GetString("uRTU_MisuraBatteria", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Misura DI.</summary>
        Friend Shared ReadOnly Property uRTU_MisuraDI() As String
            Get
                Return ResourceManager.GetString("uRTU_MisuraDI", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Misura temeratura.</summary>
        Friend Shared ReadOnly Property uRTU_MisuraTemperatura() As String
            Get
                Return ResourceManager.GetString("uRTU_MisuraTemperatura", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Attende abilitazione connessione.</summary>
        Friend Shared ReadOnly Property uRTU_ModemON() As String
            Get
                Return ResourceManager.GetString("uRTU_ModemON", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Attende max 180 sec abilitazione connessione.</summary>
        Friend Shared ReadOnly Property uRTU_ModemON180() As String
            Get
                Return ResourceManager.GetString("uRTU_ModemON180", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Configuration utility.</summary>
        Friend Shared ReadOnly Property uRTU_PC() As String
            Get
                Return ResourceManager.GetString("uRTU_PC", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Reset stazione.</summary>
        Friend Shared ReadOnly Property uRTU_Reset() As String
            Get
                Return ResourceManager.GetString("uRTU_Reset", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a La stazione non verr&amp;#224; resettata.</summary>
        Friend Shared ReadOnly Property uRTU_ResetDomanda() As String
            Get
                Return ResourceManager.GetString("uRTU_ResetDomanda", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Vi ricordiamo che la stazione... e disattivato il modem).</summary>
        Friend Shared ReadOnly Property uRTU_ResetDomanda2() As String
            Get
                Return ResourceManager.GetString("uRTU_ResetDomanda2", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Scrivi configurazione.</summary>
        Friend Shared ReadOnly Property uRTU_ScriviConfig() As String
            Get
                Return ResourceManager.GetString("uRTU_ScriviConfig", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a  Scrivi data ora.</summary>
        Friend Shared ReadOnly Property uRTU_ScriviDataOra() As String
            Get
                Return ResourceManager.GetString("uRTU_ScriviDataOra", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Da avviare.</summary>
        Friend Shared ReadOnly Property uRTU_StartNewSession() As String
            Get
                Return ResourceManager.GetString("uRTU_StartNewSession", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Stato.</summary>
        Friend Shared ReadOnly Property uRTU_Stato() As String
            Get
                Return ResourceManager.GetString("uRTU_Stato", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a In avaria.</summary>
        Friend Shared ReadOnly Property uRTU_StatoModemActive() As String
            Get
                Return ResourceManager.GetString("uRTU_StatoModemActive", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Sconosciuto.</summary>
        Friend Shared ReadOnly Property uRTU_StatoModemNonActive() As String
            Get
                Return ResourceManager.GetString("uRTU_StatoModemNonActive", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a In avaria.</summary>
        Friend Shared ReadOnly Property uRTU_StatoModemNotReady() As String
            Get
                Return ResourceManager.GetString("uRTU_StatoModemNotReady", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Connessione non abilitata.</summary>
        Friend Shared ReadOnly Property uRTU_StatoModemReady() As String
            Get
                Return ResourceManager.GetString("uRTU_StatoModemReady", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Associazione variabili OPCServer.</summary>
        Friend Shared ReadOnly Property uRTU_TabellaEA() As String
            Get
                Return ResourceManager.GetString("uRTU_TabellaEA", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Valore massimo.</summary>
        Friend Shared ReadOnly Property ValoreMassimo() As String
            Get
                Return ResourceManager.GetString("ValoreMassimo", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Valore medio.</summary>
        Friend Shared ReadOnly Property ValoreMedio() As String
            Get
                Return ResourceManager.GetString("ValoreMedio", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Valore minimo.</summary>
        Friend Shared ReadOnly Property ValoreMinimo() As String
            Get
                Return ResourceManager.GetString("ValoreMinimo", _resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Enumerazione dei nomi delle risorse per la classe di risorse fortemente tipizzata [uRTU].</summary>
        Friend Class ResourceNames
            
            Friend Const Carica As String = "Carica"
            
            Friend Const ConnessioneModemInCorso As String = "ConnessioneModemInCorso"
            
            Friend Const Connetti As String = "Connetti"
            
            Friend Const Disconnetti As String = "Disconnetti"
            
            Friend Const DownloadDati As String = "DownloadDati"
            
            Friend Const Eseguito As String = "Eseguito"
            
            Friend Const Guasta As String = "Guasta"
            
            Friend Const InCorso As String = "InCorso"
            
            Friend Const InFunzione As String = "InFunzione"
            
            Friend Const LetturaEseguita As String = "LetturaEseguita"
            
            Friend Const MediMinuto As String = "MediMinuto"
            
            Friend Const MediOra As String = "MediOra"
            
            Friend Const ModemConnesso As String = "ModemConnesso"
            
            Friend Const ModemDisconnesso As String = "ModemDisconnesso"
            
            Friend Const NumeroFuoriLimite As String = "NumeroFuoriLimite"
            
            Friend Const Scarica As String = "Scarica"
            
            Friend Const ScartoQuadratico As String = "ScartoQuadratico"
            
            Friend Const ScartoQuadratico24 As String = "ScartoQuadratico24"
            
            Friend Const ScritturaEseguita As String = "ScritturaEseguita"
            
            Friend Const StatoModem As String = "StatoModem"
            
            Friend Const TempoFuoriLimite As String = "TempoFuoriLimite"
            
            Friend Const uRTU_AbilitazioneEventi As String = "uRTU_AbilitazioneEventi"
            
            Friend Const uRTU_GP As String = "uRTU_GP"
            
            Friend Const uRTU_Info As String = "uRTU_Info"
            
            Friend Const uRTU_InviaSMS_EV As String = "uRTU_InviaSMS_EV"
            
            Friend Const uRTU_InviaSMS_LG As String = "uRTU_InviaSMS_LG"
            
            Friend Const uRTU_InviaSMS_LM As String = "uRTU_InviaSMS_LM"
            
            Friend Const uRTU_InviaSMS_LogGiornaliero As String = "uRTU_InviaSMS_LogGiornaliero"
            
            Friend Const uRTU_InviaSMS_LS As String = "uRTU_InviaSMS_LS"
            
            Friend Const uRTU_IO As String = "uRTU_IO"
            
            Friend Const uRTU_LeggiConfig As String = "uRTU_LeggiConfig"
            
            Friend Const uRTU_LeggiDataOra As String = "uRTU_LeggiDataOra"
            
            Friend Const uRTU_MisuraBatteria As String = "uRTU_MisuraBatteria"
            
            Friend Const uRTU_MisuraDI As String = "uRTU_MisuraDI"
            
            Friend Const uRTU_MisuraTemperatura As String = "uRTU_MisuraTemperatura"
            
            Friend Const uRTU_ModemON As String = "uRTU_ModemON"
            
            Friend Const uRTU_ModemON180 As String = "uRTU_ModemON180"
            
            Friend Const uRTU_PC As String = "uRTU_PC"
            
            Friend Const uRTU_Reset As String = "uRTU_Reset"
            
            Friend Const uRTU_ResetDomanda As String = "uRTU_ResetDomanda"
            
            Friend Const uRTU_ResetDomanda2 As String = "uRTU_ResetDomanda2"
            
            Friend Const uRTU_ScriviConfig As String = "uRTU_ScriviConfig"
            
            Friend Const uRTU_ScriviDataOra As String = "uRTU_ScriviDataOra"
            
            Friend Const uRTU_StartNewSession As String = "uRTU_StartNewSession"
            
            Friend Const uRTU_Stato As String = "uRTU_Stato"
            
            Friend Const uRTU_StatoModemActive As String = "uRTU_StatoModemActive"
            
            Friend Const uRTU_StatoModemNonActive As String = "uRTU_StatoModemNonActive"
            
            Friend Const uRTU_StatoModemNotReady As String = "uRTU_StatoModemNotReady"
            
            Friend Const uRTU_StatoModemReady As String = "uRTU_StatoModemReady"
            
            Friend Const uRTU_TabellaEA As String = "uRTU_TabellaEA"
            
            Friend Const ValoreMassimo As String = "ValoreMassimo"
            
            Friend Const ValoreMedio As String = "ValoreMedio"
            
            Friend Const ValoreMinimo As String = "ValoreMinimo"
            
            <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
            Public Sub New()
                MyBase.New
            End Sub
        End Class
    End Class
End Namespace
