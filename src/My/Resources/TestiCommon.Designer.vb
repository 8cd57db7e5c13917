Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("DMKSoftware.CodeGenerators.Tools.StronglyTypedResourceBuilderEx", "2.7.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Reflection.Obfuscation(Exclude:=true, ApplyToMembers:=true)>  _
    Friend Class TestiCommon

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared _internalSyncObject As Object

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        Friend Shared ReadOnly Property InternalSyncObject() As Object

            Get
                If (Object.ReferenceEquals(_internalSyncObject, Nothing)) Then
                    Dim objNew As New Object
                    System.Threading.Interlocked.CompareExchange(_internalSyncObject, objNew, Nothing)
                End If
                Return _internalSyncObject
            End Get
        End Property

        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    SyncLock InternalSyncObject
                        If Object.ReferenceEquals(resourceMan, Nothing) Then
                            Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Landador.TestiCommon", GetType(TestiCommon).Assembly)
                            Global.System.Threading.Interlocked.Exchange(resourceMan, temp)
                        End If
                    End SyncLock
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property Abilitato() As String
            Get
                Return ResourceManager.GetString("Abilitato", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AggiungiDispositivo1() As String
            Get
                Return ResourceManager.GetString("AggiungiDispositivo1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Attivo() As String
            Get
                Return ResourceManager.GetString("Attivo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property btnAnnulla() As String
            Get
                Return ResourceManager.GetString("btnAnnulla", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property btnApplica() As String
            Get
                Return ResourceManager.GetString("btnApplica", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property btnHelp() As String
            Get
                Return ResourceManager.GetString("btnHelp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property btnOK() As String
            Get
                Return ResourceManager.GetString("btnOK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ComErrorCRC() As String
            Get
                Return ResourceManager.GetString("ComErrorCRC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ComErrorHeader() As String
            Get
                Return ResourceManager.GetString("ComErrorHeader", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ComErrorPochiByte() As String
            Get
                Return ResourceManager.GetString("ComErrorPochiByte", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ComErrorTerminator() As String
            Get
                Return ResourceManager.GetString("ComErrorTerminator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConfNuova() As String
            Get
                Return ResourceManager.GetString("ConfNuova", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnessioneClient() As String
            Get
                Return ResourceManager.GetString("ConnessioneClient", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnessioneDispositivo() As String
            Get
                Return ResourceManager.GetString("ConnessioneDispositivo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnessioneLog() As String
            Get
                Return ResourceManager.GetString("ConnessioneLog", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnessioneTimeOut() As String
            Get
                Return ResourceManager.GetString("ConnessioneTimeOut", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnessioneTimeOut2() As String
            Get
                Return ResourceManager.GetString("ConnessioneTimeOut2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnessioneWatchTime() As String
            Get
                Return ResourceManager.GetString("ConnessioneWatchTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlloLunghezza() As String
            Get
                Return ResourceManager.GetString("ControlloLunghezza", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CrearePrimaUnaConnessione() As String
            Get
                Return ResourceManager.GetString("CrearePrimaUnaConnessione", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Disabilitato() As String
            Get
                Return ResourceManager.GetString("Disabilitato", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Disattivo() As String
            Get
                Return ResourceManager.GetString("Disattivo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DisconnessioneClient() As String
            Get
                Return ResourceManager.GetString("DisconnessioneClient", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DispositivoLog() As String
            Get
                Return ResourceManager.GetString("DispositivoLog", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Error0() As String
            Get
                Return ResourceManager.GetString("Error0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Error1() As String
            Get
                Return ResourceManager.GetString("Error1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErroreAWL() As String
            Get
                Return ResourceManager.GetString("ErroreAWL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErroreAWLDB() As String
            Get
                Return ResourceManager.GetString("ErroreAWLDB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErroreConnessioneDB() As String
            Get
                Return ResourceManager.GetString("ErroreConnessioneDB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErroreDelete() As String
            Get
                Return ResourceManager.GetString("ErroreDelete", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorReadFile() As String
            Get
                Return ResourceManager.GetString("ErrorReadFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorWriteFile() As String
            Get
                Return ResourceManager.GetString("ErrorWriteFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExistVarNonComp() As String
            Get
                Return ResourceManager.GetString("ExistVarNonComp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileNonTrovato() As String
            Get
                Return ResourceManager.GetString("FileNonTrovato", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ImportazioneFileOK() As String
            Get
                Return ResourceManager.GetString("ImportazioneFileOK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ImpossibileCollegarsi() As String
            Get
                Return ResourceManager.GetString("ImpossibileCollegarsi", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InitPolling() As String
            Get
                Return ResourceManager.GetString("InitPolling", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InitPolling2() As String
            Get
                Return ResourceManager.GetString("InitPolling2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LicenzaCorporate() As String
            Get
                Return ResourceManager.GetString("LicenzaCorporate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LicenzaSingola() As String
            Get
                Return ResourceManager.GetString("LicenzaSingola", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LicenzaUSB() As String
            Get
                Return ResourceManager.GetString("LicenzaUSB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property m_tmrPresenza_Timer() As String
            Get
                Return ResourceManager.GetString("m_tmrPresenza_Timer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property m_tmrPresenzaVar_Timer() As String
            Get
                Return ResourceManager.GetString("m_tmrPresenzaVar_Timer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mnuAddConnection_Click() As String
            Get
                Return ResourceManager.GetString("mnuAddConnection_Click", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mnuAddDevice_Click() As String
            Get
                Return ResourceManager.GetString("mnuAddDevice_Click", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mnuAddDispositivo_Click() As String
            Get
                Return ResourceManager.GetString("mnuAddDispositivo_Click", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mnuAddVariabile_Click() As String
            Get
                Return ResourceManager.GetString("mnuAddVariabile_Click", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mnuAddVariabile_Click2() As String
            Get
                Return ResourceManager.GetString("mnuAddVariabile_Click2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NonSottoscritto() As String
            Get
                Return ResourceManager.GetString("NonSottoscritto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NotPossible1() As String
            Get
                Return ResourceManager.GetString("NotPossible1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NotPossible2() As String
            Get
                Return ResourceManager.GetString("NotPossible2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NuovaConnessione() As String
            Get
                Return ResourceManager.GetString("NuovaConnessione", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OccupazioneConnessione_Elapsed() As String
            Get
                Return ResourceManager.GetString("OccupazioneConnessione_Elapsed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OccupazioneConnessione_Elapsed2() As String
            Get
                Return ResourceManager.GetString("OccupazioneConnessione_Elapsed2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PropertyOnline() As String
            Get
                Return ResourceManager.GetString("PropertyOnline", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PuntiIllimitati() As String
            Get
                Return ResourceManager.GetString("PuntiIllimitati", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RegistrazioneError() As String
            Get
                Return ResourceManager.GetString("RegistrazioneError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RegistrazioneError3() As String
            Get
                Return ResourceManager.GetString("RegistrazioneError3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelezionaDispositivo() As String
            Get
                Return ResourceManager.GetString("SelezionaDispositivo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SenzaNome() As String
            Get
                Return ResourceManager.GetString("SenzaNome", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Sottoscritto() As String
            Get
                Return ResourceManager.GetString("Sottoscritto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strConnessione1() As String
            Get
                Return ResourceManager.GetString("strConnessione1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strDemoMode() As String
            Get
                Return ResourceManager.GetString("strDemoMode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strDescr() As String
            Get
                Return ResourceManager.GetString("strDescr", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strError() As String
            Get
                Return ResourceManager.GetString("strError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StrLic() As String
            Get
                Return ResourceManager.GetString("StrLic", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strModifiche() As String
            Get
                Return ResourceManager.GetString("strModifiche", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strModifiche2() As String
            Get
                Return ResourceManager.GetString("strModifiche2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNotDefined() As String
            Get
                Return ResourceManager.GetString("strNotDefined", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strOPC1() As String
            Get
                Return ResourceManager.GetString("strOPC1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StrOPCitem() As String
            Get
                Return ResourceManager.GetString("StrOPCitem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strOPCServer2() As String
            Get
                Return ResourceManager.GetString("strOPCServer2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strOPCServer3() As String
            Get
                Return ResourceManager.GetString("strOPCServer3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strOPCServer4() As String
            Get
                Return ResourceManager.GetString("strOPCServer4", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPuls() As String
            Get
                Return ResourceManager.GetString("strPuls", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strTCPerror() As String
            Get
                Return ResourceManager.GetString("strTCPerror", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strValueError() As String
            Get
                Return ResourceManager.GetString("strValueError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StrValueError2() As String
            Get
                Return ResourceManager.GetString("StrValueError2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strVarNotDefined() As String
            Get
                Return ResourceManager.GetString("strVarNotDefined", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strWarning() As String
            Get
                Return ResourceManager.GetString("strWarning", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strWarning2() As String
            Get
                Return ResourceManager.GetString("strWarning2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Timeout() As String
            Get
                Return ResourceManager.GetString("Timeout", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UltimoAggiornamento() As String
            Get
                Return ResourceManager.GetString("UltimoAggiornamento", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UpdateCheck() As String
            Get
                Return ResourceManager.GetString("UpdateCheck", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UpdateError() As String
            Get
                Return ResourceManager.GetString("UpdateError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UpdateNewVersion() As String
            Get
                Return ResourceManager.GetString("UpdateNewVersion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UpdateNoNewVersion() As String
            Get
                Return ResourceManager.GetString("UpdateNoNewVersion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ValoriAmmessi() As String
            Get
                Return ResourceManager.GetString("ValoriAmmessi", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property valoriBCD() As String
            Get
                Return ResourceManager.GetString("valoriBCD", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VariabileEsistente() As String
            Get
                Return ResourceManager.GetString("VariabileEsistente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VariabileNonCompatibile() As String
            Get
                Return ResourceManager.GetString("VariabileNonCompatibile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Variabili() As String
            Get
                Return ResourceManager.GetString("Variabili", resourceCulture)
            End Get
        End Property

        Friend Shared Function ConfNuovaFormat(ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(resourceCulture, ConfNuova, arg0, arg1)
        End Function

        Friend Shared Function ConnessioneDispositivoFormat(ByVal arg0 As Object, ByVal arg1 As Object, ByVal arg2 As Object) As String
            Return String.Format(resourceCulture, ConnessioneDispositivo, arg0, arg1, arg2)
        End Function

        Friend Shared Function ConnessioneLogFormat(ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(resourceCulture, ConnessioneLog, arg0, arg1)
        End Function

        Friend Shared Function ConnessioneTimeOutFormat(ByVal arg0 As Object, ByVal arg1 As Object, ByVal arg2 As Object) As String
            Return String.Format(resourceCulture, ConnessioneTimeOut, arg0, arg1, arg2)
        End Function

        Friend Shared Function ConnessioneTimeOut2Format(ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(resourceCulture, ConnessioneTimeOut2, arg0, arg1)
        End Function

        Friend Shared Function ConnessioneWatchTimeFormat(ByVal arg0 As Object) As String
            Return String.Format(resourceCulture, ConnessioneWatchTime, arg0)
        End Function

        Friend Shared Function ControlloLunghezzaFormat(ByVal arg0 As Object) As String
            Return String.Format(resourceCulture, ControlloLunghezza, arg0)
        End Function

        Friend Shared Function DispositivoLogFormat(ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(resourceCulture, DispositivoLog, arg0, arg1)
        End Function

        Friend Shared Function ErroreAWLFormat(ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(resourceCulture, ErroreAWL, arg0, arg1)
        End Function

        Friend Shared Function ErroreConnessioneDBFormat(ByVal arg0 As Object) As String
            Return String.Format(resourceCulture, ErroreConnessioneDB, arg0)
        End Function

        Friend Shared Function ErroreDeleteFormat(ByVal arg0 As Object) As String
            Return String.Format(resourceCulture, ErroreDelete, arg0)
        End Function

        Friend Shared Function FileNonTrovatoFormat(ByVal arg0 As Object) As String
            Return String.Format(resourceCulture, FileNonTrovato, arg0)
        End Function

        Friend Shared Function ImportazioneFileOKFormat(ByVal arg0 As Object) As String
            Return String.Format(resourceCulture, ImportazioneFileOK, arg0)
        End Function

        Friend Shared Function InitPollingFormat(ByVal arg0 As Object) As String
            Return String.Format(resourceCulture, InitPolling, arg0)
        End Function

        Friend Shared Function InitPolling2Format(ByVal arg0 As Object) As String
            Return String.Format(resourceCulture, InitPolling2, arg0)
        End Function

        Friend Shared Function m_tmrPresenza_TimerFormat(ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(resourceCulture, m_tmrPresenza_Timer, arg0, arg1)
        End Function

        Friend Shared Function m_tmrPresenzaVar_TimerFormat(ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(resourceCulture, m_tmrPresenzaVar_Timer, arg0, arg1)
        End Function

        Friend Shared Function OccupazioneConnessione_ElapsedFormat(ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(resourceCulture, OccupazioneConnessione_Elapsed, arg0, arg1)
        End Function

        Friend Shared Function OccupazioneConnessione_Elapsed2Format(ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(resourceCulture, OccupazioneConnessione_Elapsed2, arg0, arg1)
        End Function

        Friend Shared Function PropertyOnlineFormat(ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(resourceCulture, PropertyOnline, arg0, arg1)
        End Function

        Friend Shared Function StrLicFormat(ByVal arg0 As Object) As String
            Return String.Format(resourceCulture, StrLic, arg0)
        End Function

        Friend Shared Function StrOPCitemFormat(ByVal arg0 As Object) As String
            Return String.Format(resourceCulture, StrOPCitem, arg0)
        End Function

        Friend Shared Function strPulsFormat(ByVal arg0 As Object) As String
            Return String.Format(resourceCulture, strPuls, arg0)
        End Function

        Friend Shared Function VariabileEsistenteFormat(ByVal arg0 As Object) As String
            Return String.Format(resourceCulture, VariabileEsistente, arg0)
        End Function

        Friend Shared Function VariabileNonCompatibileFormat(ByVal arg0 As Object) As String
            Return String.Format(resourceCulture, VariabileNonCompatibile, arg0)
        End Function

        Friend Class ResourceNames

            Friend Const Abilitato As String = "Abilitato"

            Friend Const AggiungiDispositivo1 As String = "AggiungiDispositivo1"

            Friend Const Attivo As String = "Attivo"

            Friend Const btnAnnulla As String = "btnAnnulla"

            Friend Const btnApplica As String = "btnApplica"

            Friend Const btnHelp As String = "btnHelp"

            Friend Const btnOK As String = "btnOK"

            Friend Const ComErrorCRC As String = "ComErrorCRC"

            Friend Const ComErrorHeader As String = "ComErrorHeader"

            Friend Const ComErrorPochiByte As String = "ComErrorPochiByte"

            Friend Const ComErrorTerminator As String = "ComErrorTerminator"

            Friend Const ConfNuova As String = "ConfNuova"

            Friend Const ConnessioneClient As String = "ConnessioneClient"

            Friend Const ConnessioneDispositivo As String = "ConnessioneDispositivo"

            Friend Const ConnessioneLog As String = "ConnessioneLog"

            Friend Const ConnessioneTimeOut As String = "ConnessioneTimeOut"

            Friend Const ConnessioneTimeOut2 As String = "ConnessioneTimeOut2"

            Friend Const ConnessioneWatchTime As String = "ConnessioneWatchTime"

            Friend Const ControlloLunghezza As String = "ControlloLunghezza"

            Friend Const CrearePrimaUnaConnessione As String = "CrearePrimaUnaConnessione"

            Friend Const Disabilitato As String = "Disabilitato"

            Friend Const Disattivo As String = "Disattivo"

            Friend Const DisconnessioneClient As String = "DisconnessioneClient"

            Friend Const DispositivoLog As String = "DispositivoLog"

            Friend Const Error0 As String = "Error0"

            Friend Const Error1 As String = "Error1"

            Friend Const ErroreAWL As String = "ErroreAWL"

            Friend Const ErroreAWLDB As String = "ErroreAWLDB"

            Friend Const ErroreConnessioneDB As String = "ErroreConnessioneDB"

            Friend Const ErroreDelete As String = "ErroreDelete"

            Friend Const ErrorReadFile As String = "ErrorReadFile"

            Friend Const ErrorWriteFile As String = "ErrorWriteFile"

            Friend Const ExistVarNonComp As String = "ExistVarNonComp"

            Friend Const FileNonTrovato As String = "FileNonTrovato"

            Friend Const ImportazioneFileOK As String = "ImportazioneFileOK"

            Friend Const ImpossibileCollegarsi As String = "ImpossibileCollegarsi"

            Friend Const InitPolling As String = "InitPolling"

            Friend Const InitPolling2 As String = "InitPolling2"

            Friend Const LicenzaCorporate As String = "LicenzaCorporate"

            Friend Const LicenzaSingola As String = "LicenzaSingola"

            Friend Const LicenzaUSB As String = "LicenzaUSB"

            Friend Const m_tmrPresenza_Timer As String = "m_tmrPresenza_Timer"

            Friend Const m_tmrPresenzaVar_Timer As String = "m_tmrPresenzaVar_Timer"

            Friend Const mnuAddConnection_Click As String = "mnuAddConnection_Click"

            Friend Const mnuAddDevice_Click As String = "mnuAddDevice_Click"

            Friend Const mnuAddDispositivo_Click As String = "mnuAddDispositivo_Click"

            Friend Const mnuAddVariabile_Click As String = "mnuAddVariabile_Click"

            Friend Const mnuAddVariabile_Click2 As String = "mnuAddVariabile_Click2"

            Friend Const NonSottoscritto As String = "NonSottoscritto"

            Friend Const NotPossible1 As String = "NotPossible1"

            Friend Const NotPossible2 As String = "NotPossible2"

            Friend Const NuovaConnessione As String = "NuovaConnessione"

            Friend Const OccupazioneConnessione_Elapsed As String = "OccupazioneConnessione_Elapsed"

            Friend Const OccupazioneConnessione_Elapsed2 As String = "OccupazioneConnessione_Elapsed2"

            Friend Const PropertyOnline As String = "PropertyOnline"

            Friend Const PuntiIllimitati As String = "PuntiIllimitati"

            Friend Const RegistrazioneError As String = "RegistrazioneError"

            Friend Const RegistrazioneError3 As String = "RegistrazioneError3"

            Friend Const SelezionaDispositivo As String = "SelezionaDispositivo"

            Friend Const SenzaNome As String = "SenzaNome"

            Friend Const Sottoscritto As String = "Sottoscritto"

            Friend Const strConnessione1 As String = "strConnessione1"

            Friend Const strDemoMode As String = "strDemoMode"

            Friend Const strDescr As String = "strDescr"

            Friend Const strError As String = "strError"

            Friend Const StrLic As String = "StrLic"

            Friend Const strModifiche As String = "strModifiche"

            Friend Const strModifiche2 As String = "strModifiche2"

            Friend Const strNotDefined As String = "strNotDefined"

            Friend Const strOPC1 As String = "strOPC1"

            Friend Const StrOPCitem As String = "StrOPCitem"

            Friend Const strOPCServer2 As String = "strOPCServer2"

            Friend Const strOPCServer3 As String = "strOPCServer3"

            Friend Const strOPCServer4 As String = "strOPCServer4"

            Friend Const strPuls As String = "strPuls"

            Friend Const strTCPerror As String = "strTCPerror"

            Friend Const strValueError As String = "strValueError"

            Friend Const StrValueError2 As String = "StrValueError2"

            Friend Const strVarNotDefined As String = "strVarNotDefined"

            Friend Const strWarning As String = "strWarning"

            Friend Const strWarning2 As String = "strWarning2"

            Friend Const Timeout As String = "Timeout"

            Friend Const UltimoAggiornamento As String = "UltimoAggiornamento"

            Friend Const UpdateCheck As String = "UpdateCheck"

            Friend Const UpdateError As String = "UpdateError"

            Friend Const UpdateNewVersion As String = "UpdateNewVersion"

            Friend Const UpdateNoNewVersion As String = "UpdateNoNewVersion"

            Friend Const ValoriAmmessi As String = "ValoriAmmessi"

            Friend Const valoriBCD As String = "valoriBCD"

            Friend Const VariabileEsistente As String = "VariabileEsistente"

            Friend Const VariabileNonCompatibile As String = "VariabileNonCompatibile"

            Friend Const Variabili As String = "Variabili"

            Public Sub New()
                MyBase.New
            End Sub
        End Class
    End Class
End Namespace
