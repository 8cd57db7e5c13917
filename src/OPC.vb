Imports Microsoft.Win32


Module OPC
    Public Const OPCServerRateMin As Integer = 10
    Public Const OPCServerRateMax As Integer = 10000
#Region " Enumerators "


    Public Enum Quality As Short
        Good = &HC0S
        Bad = &H0S
        Uncertain = &H40S
        ConfigurationError = &H4S
        'Module has inconsistent data entry (no additional information)
        NotConnected = &H8S
        'Unable to communicate (no additional information)
        DeviceFailure = &HCS
        'Module is reporting a failure (additional diagnostic information)
        SensorFailure = &H10S
        'Field wiring may be broken (no additional information)
        LastKnownValue = &H14S
        'Communication timeout (no additional information)
        CommFailure = &H18S
        'Communication timeout (no additional information)
        OutOfService = &H1CS
        'Module is off-scan, or locked (no additional information)
    End Enum
#End Region

#Region " Interface "
    'external functions used
#If Not MONO Then
    Public Declare Function WTOPCsvrRevision Lib "WtOPCSvr" Alias "_WTOPCsvrRevision@0" () As Short

    ' Must be called before calling other functions    
    Public Declare Function InitWTOPCsvr Lib "WtOPCSvr" Alias "_InitWTOPCsvr@8" (ByRef CLSID_Svr As Byte, _
                            ByVal ServerRate As Integer) As Integer '0 = ok
    ' Must be called before terminating program  
    Public Declare Function UninitWTOPCsvr Lib "WtOPCSvr" Alias "_UninitWTOPCsvr@0" () As Integer ' 0 = OK, otherwise an error code is returned
    ' Must be called before creating tags
    Public Declare Function ResetServerRate Lib "WtOPCSvr" Alias "_ResetServerRate@4" (ByVal ServerRate As Integer) As Integer
    ' Should be called before creating the tags, if needed
    Public Declare Function SetVendorInfo Lib "WtOPCSvr" Alias "_SetVendorInfo@4" (ByVal VendorInfo As String) As Integer
    ' Added to register the OPC server 
    Public Declare Function UpdateRegistry Lib "WtOPCSvr" Alias "_UpdateRegistry@16" (ByRef CLSID_Svr As Byte, _
                                ByVal Name As String, ByVal Descr As String, ByVal ExePath As String) As Integer
    Public Declare Function AddLocalServiceKeysToRegistry Lib "WtOPCSvr" Alias "_AddLocalServiceKeysToRegistry@4" (ByVal Name As String) As Integer
    Public Declare Function UnregisterServer Lib "WtOPCSvr" Alias "_UnregisterServer@8" (ByRef CLSID_Svr As Byte, ByVal Name As String) As Integer '0 = ok
    ' Add a new tag. isWritable is different from 0 if the tag is R/W
    Public Declare Function CreateTag Lib "WtOPCSvr" Alias "_CreateTag@28" (ByVal name As String, ByVal value As Object, _
                                     ByVal initialQuality As Short, ByVal isWritable As Integer) As Integer
    ' Used to update tag values to be sent to the OPC client
    Public Declare Function UpdateTag Lib "WtOPCSvr" Alias "_UpdateTag@24" (ByVal tagHandle As Integer, ByVal value As Object, ByVal quality As Short) As Integer
    Public Declare Function UpdateTagWithTimeStamp Lib "WtOPCSvr" Alias "_UpdateTagWithTimeStamp@32" (ByVal TagHandle As Integer, ByVal Value As Object, _
                        ByVal Quality As Short, ByVal Timestamp As Double) As Integer
    'Due to the client inconsistency for Variants, passing a byval variant
    Public Declare Function UpdateTagByName Lib "WtOPCSvr" Alias "_UpdateTagByName@24" (ByVal Name As String, ByVal Value As Object, _
                                    ByVal Quality As Short) As Integer
    'Use both StartUpdateTags/EndUpdateTags and UpdateTagToList to fast update a number of
    'tags that are contigous in memory
    Public Declare Function StartUpdateTags Lib "WtOPCSvr" Alias "_StartUpdateTags@0" () As Integer
    Public Declare Function UpdateTagToList Lib "WtOPCSvr" Alias "_UpdateTagToList@24" (ByVal TagHandle As Integer, ByVal Value As Object, _
                            ByVal Quality As Short) As Integer
    Public Declare Function EndUpdateTags Lib "WtOPCSvr" Alias "_EndUpdateTags@0" () As Integer
    Public Declare Function SetTagProperties Lib "WtOPCSvr" Alias "_SetTagProperties@28" (ByVal TagHandle As Integer, ByVal PropertyID As Integer, _
                            ByVal Description As String, ByVal Value As Object) As Integer
    ' Use only if needed. Not recommended
    Public Declare Function ReadTag Lib "WtOPCSvr" Alias "_ReadTag@8" (ByVal TagHandle As Integer, ByRef Value As Object) As Integer
    Public Declare Function ReadTagWithTimeStamp Lib "WtOPCSvr" Alias "_ReadTagWithTimeStamp@16" (ByVal TagHandle As Integer, ByRef Value As Object, _
                                                 ByRef Quality As Short, ByRef Timestamp As FileTime) As Integer
    'Suspends updating tag to the clients. Write operations are still allowed.
    Public Declare Function SuspendTagUpdates Lib "WtOPCSvr" Alias "_SuspendTagUpdates@8" (ByVal TagHandle As Integer, ByVal OnOff As Integer) As Integer
    ' Remove tag
    Public Declare Function RemoveTag Lib "WtOPCSvr" Alias "_RemoveTag@4" (ByVal TagHandle As Integer) As Integer
    ' Returns the number of client connections
    Public Declare Function NumbrClientConnections Lib "WtOPCSvr" Alias "_NumbrClientConnections@0" () As Integer
    ' Request server to disconnect
    Public Declare Sub RequestDisconnect Lib "WtOPCSvr" Alias "_RequestDisconnect@0" ()
    'In case a Call to RequestDisconnect does not work sometime!
    Public Declare Function RefreshAllClients Lib "WtOPCSvr" Alias "_RefreshAllClients@0" () As Integer ' used to refresh all the clients on the property change of the
    'server...REcomemnded in case a client reads the properties only upon connection....
    'Time conversion function
    Public Declare Function ConvertVBDateToFileTime1 Lib "WtOPCSvr" Alias "_ConvertVBDateToFileTime1@8" (ByRef VBDate As Date, ByRef Timestamp As Double) As Integer
    Public Declare Function ConvertFileTimeToVBDate1 Lib "WtOPCSvr" Alias "_ConvertFileTimeToVBDate1@8" (ByRef Timestamp As Double, ByRef VBDate As Date) As Integer
    'Function to disable 30 min timer
    Public Declare Function Deactivate30MinTimer Lib "WtOPCSvr" Alias "_Deactivate30MinTimer@4" (ByVal Authorization As String) As Integer 'comfirms the authorization loaded
    ' UI specific
    Public Declare Function UserAEMessage Lib "WtOPCSvr" Alias "_UserAEMessage@8" (ByRef Msg As Byte, ByVal Severity As Integer) As Integer
    ' Set alarm on one item
    Public Declare Function SetItemLevelAlarm Lib "WtOPCSvr" Alias "_SetItemLevelAlarm@20" (ByVal TagHandle As Integer, ByVal LevelID As Integer, _
                ByVal Limit As Single, ByVal Severity As Integer, ByVal Enabled As Integer) As Integer
    Public Declare Function GetItemLevelAlarm Lib "WtOPCSvr" Alias "_GetItemLevelAlarm@20" (ByVal TagHandle As Integer, ByVal LevelID As Integer, _
                ByRef Limit As Single, ByRef Severity As Integer, ByRef Enabled As Integer) As Integer
#End If
    ' Callbacks
    Public Delegate Sub WriteDelegate(ByVal Itemhandle As Integer, ByRef newValue As Object, ByRef DeviceError As Integer)
#If Not MONO Then
    Public Declare Function EnableWriteNotification _
       Lib "WtOPCSvr" Alias "_EnableWriteNotification@8" (ByVal Callback As WriteDelegate, ByVal ConvertToNative As Integer) As Integer
#End If

    Public Delegate Sub UnknownItemDelegate(ByVal Path As String, ByVal Item As String)
#If Not MONO Then
    Public Declare Function EnableUnknownItemNotification _
      Lib "WtOPCSvr" Alias "_EnableUnknownItemNotification@4" (ByVal Callback As UnknownItemDelegate) As Integer
#End If

    Public Delegate Sub ItemRemovedDelegate(ByVal Itemhandle As Integer, ByVal PathName As String, ByVal ItemName As String)
#If Not MONO Then
    Public Declare Function EnableItemRemovalNotification _
                                  Lib "WtOPCSvr" Alias "_EnableItemRemovalNotification@4" (ByVal Callback As ItemRemovedDelegate) As Integer
#End If

    Public Delegate Sub DisconnectDelegate(ByVal nConnects As Integer)
#If Not MONO Then
    Public Declare Function EnableDisconnectNotification _
      Lib "WtOPCSvr" Alias "_EnableDisconnectNotification@4" (ByVal Callback As DisconnectDelegate) As Integer
#End If


    'Device read request
    Public Delegate Sub DeviceReadDelegate(ByVal TagHandle As Integer, ByRef newValue As Object, _
                                           ByRef Quality As Short, ByRef Timestamp As Date)

#If Not MONO Then
    Public Declare Function EnableDeviceRead _
       Lib "WtOPCSvr" Alias "_EnableDeviceRead@4" (ByVal Callback As DeviceReadDelegate) As Integer
#End If
#End Region

#Region " Struct "
    'File Time structures
    Structure FileTime
        Public dwLowDateTime As Integer
        Public dwHighDateTime As Integer
    End Structure

#End Region

#Region " Callbacks "

    Private mOPCServerRate As Integer = 500

    Private WriteCallbackPtr As WriteDelegate = AddressOf WriteCallback
    Private UnknownItemCallbackPtr As UnknownItemDelegate = AddressOf UnknownItemCallback
    Private ItemRemovedCallbackPtr As ItemRemovedDelegate = AddressOf ItemRemovedCallback
    Private DisconnectCallbackPtr As DisconnectDelegate = AddressOf DisconnectCallback
    Private DeviceReadCallbackPtr As DeviceReadDelegate = AddressOf DeviceReadCallback
    'Callback for write to item
    Public Sub WriteCallback(ByVal itemHandle As Integer, ByRef newValue As Object, ByRef deviceError As Integer)
        deviceError = 0

        Dim var As Driver.Variabile = variabileFromHandle(itemHandle)
        If var IsNot Nothing Then
            var.ValoreDaScrivere = newValue
            var.Scrivi = True
            Logger.WriteTrace("WriteCallback: " & var.Dispositivo.Connessione.Text & "." & var.Dispositivo.Text & "." & var.Text & " - Value: " & newValue.ToString)
        Else
            Dim varOPC As Driver.VariabileOPC = variabileOPCFromHandle(itemHandle)
            If varOPC IsNot Nothing Then
                If varOPC.Dispositivo IsNot Nothing Then
                    varOPC.Dispositivo.WriteOPCVariable(varOPC, newValue)
                ElseIf varOPC.Connessione IsNot Nothing Then
                    varOPC.Connessione.WriteOPCVariable(varOPC, newValue)
                Else
                    Driver.modConnessioni.WriteOPCVariable(varOPC, newValue)
                End If
                Logger.WriteTrace("WriteCallback: " + varOPC.NameOPC + " - Value: " + newValue.ToString)
            End If
        End If

    End Sub

    'Callback for unknown item
    Public Sub UnknownItemCallback(ByVal path As String, ByVal item As String)
        Try
            Dim nomi() As String = Split(item, ".")
            Select Case nomi.Length
                Case 3
                    Dim conn As Driver.Connessione = Driver.modConnessioni.ConnessioneDalNome(nomi(0))
                    Dim disp As Driver.Dispositivo = conn.DispositivoDalNome(nomi(1))
                    If disp IsNot Nothing Then
                        Dim handle As Integer = disp.GetHandleOPC(nomi(2))
                        If handle = -1 Then
                            Logger.WriteError(My.Resources.TestiCommon.StrOPCitemFormat(item))
                        Else
                            Dim val As New Object
                            ReadTag(handle, val)
                            SuspendTagUpdates(handle, False)
                        End If
                    End If
                Case 2
                    Dim conn As Driver.Connessione = Driver.modConnessioni.ConnessioneDalNome(nomi(0))
                    If conn IsNot Nothing Then
                        Dim handle As Integer = conn.GetHandleOPC(nomi(1))
                        If handle = -1 Then
                            Logger.WriteError(My.Resources.TestiCommon.StrOPCitemFormat(item))
                        Else
                            SuspendTagUpdates(handle, False)
                        End If
                    End If
                Case 1
                    Dim handle As Integer = Driver.modConnessioni.GetHandleOPC(nomi(0))
                    If handle = -1 Then
                        Logger.WriteError(My.Resources.TestiCommon.StrOPCitemFormat(item))
                    Else
                        SuspendTagUpdates(handle, False)
                    End If
                Case Else
                    Logger.WriteError(My.Resources.TestiCommon.StrOPCitemFormat(item))
            End Select
            Logger.WriteTrace("UnknownItemCallback: " + item)
        Catch ex As NullReferenceException
            Logger.WriteError(My.Resources.TestiCommon.StrOPCitemFormat(item))
        Catch ex As Exception
            Logger.WriteException(ex.ToString)
        End Try
    End Sub

    'Callback to item removal
    Public Sub ItemRemovedCallback(ByVal itemHandle As Integer, ByVal pathName As String, ByVal ItemName As String)
        Logger.WriteTrace("ItemRemovedCallback")

        Dim var As Driver.Variabile = variabileFromHandle(itemHandle)
        If var IsNot Nothing Then
            SuspendTagUpdates(var.HandleOPC, True)
            var.Sottoscritta = False
        Else
            Dim varOPC As Driver.VariabileOPC = variabileOPCFromHandle(itemHandle)
            If varOPC IsNot Nothing Then
                SuspendTagUpdates(varOPC.HandleOPC, True)
            End If
        End If

    End Sub


    '  Callback for disconnect

    Public Sub DisconnectCallback(ByVal nConnects As Integer)
        Logger.WriteTrace("DisconnectCallback")
        If nConnects = 0 AndAlso (Chiusura OrElse Setting.ExitWithNoClient) Then
            FormMain.Close()

        End If
    End Sub

    'Callback to handle request form read device this is done in case you set the server in 
    'Manual refresh mode (SetServerProperty with property RefreshMode and valur
    'MANUAL_REFRESH...then each time a DeviceRead Will occur , you have to call Upda
    'as an example NON Implemente in this demo server. 
    Public Sub DeviceReadCallback(ByVal TagHandle As Integer, ByRef newValue As Object, _
                                  ByRef Quality As Short, ByRef Timestamp As Date)
        Logger.WriteTrace("DeviceReadCallback")
    End Sub

#End Region

    Public Sub OPC_Init(ByVal OPCServerRate As Integer)

        If OPCServerRate < OPCServerRateMin Then OPCServerRate = OPCServerRateMin
        If OPCServerRate > OPCServerRateMax Then OPCServerRate = OPCServerRateMax

        mOPCServerRate = OPCServerRate

        SetVendorInfo(Configurazione.App.Azienda)
        InitWTOPCsvr(Configurazione.App.GUID.ToByteArray()(0), OPCServerRate)

        EnableWriteNotification(WriteCallbackPtr, True)
        EnableDisconnectNotification(DisconnectCallbackPtr)
        EnableUnknownItemNotification(UnknownItemCallbackPtr)
        EnableItemRemovalNotification(ItemRemovedCallbackPtr)


        Driver.modConnessioni.AddOPCItems()
    End Sub

    Public Function RegistraOPC() As Boolean
        Dim ret As Integer
        UninitWTOPCsvr()
        ret = UpdateRegistry(Configurazione.App.GUID.ToByteArray()(0), "Landador." + Configurazione.App.Nome, Configurazione.App.Descrizione, Configurazione.App.Path)
        InitWTOPCsvr(Configurazione.App.GUID.ToByteArray()(0), mOPCServerRate)
        ' The new init has no callbacks or tags of its own: they are set up again as in OPC_Init.
        EnableWriteNotification(WriteCallbackPtr, True)
        EnableDisconnectNotification(DisconnectCallbackPtr)
        EnableUnknownItemNotification(UnknownItemCallbackPtr)
        EnableItemRemovalNotification(ItemRemovedCallbackPtr)
        ClearOPCCollection()
        If ret <> 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function DeregistraOPC() As Boolean
        Dim ret As Integer
        ret = UnregisterServer(Configurazione.App.GUID.ToByteArray()(0), "Landador." + Configurazione.App.Nome)
        If ret <> 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub AddOPCItem(ByVal var As Driver.Variabile, ByVal nomeOPC As String)
        var.HandleOPC = CreateTag(nomeOPC, var.Valore, Quality.NotConnected, var.IsWritable)
        SuspendTagUpdates(var.HandleOPC, True)
        mOPCItemsCollection.Add(var, CStr(var.HandleOPC))
    End Sub

    Public Sub AddOPCItem(ByVal var As Driver.VariabileOPC)
        var.HandleOPC = CreateTag(var.NameOPC, var.Value, Quality.Good, var.IsWritable)
        SuspendTagUpdates(var.HandleOPC, True)
        mOPCItemsCollection.Add(var, CStr(var.HandleOPC))
    End Sub

    Public Sub RemoveOPCItem(ByVal var As Driver.Variabile)
        If var.HandleOPC > 0 Then
            mOPCItemsCollection.Remove(CStr(var.HandleOPC))
            RemoveTag(var.HandleOPC)
            var.HandleOPC = 0
        End If
    End Sub

    Public Sub RemoveOPCItem(ByVal var As Driver.VariabileOPC)
        If var.HandleOPC > 0 Then
            mOPCItemsCollection.Remove(CStr(var.HandleOPC))
            RemoveTag(var.HandleOPC)
            var.HandleOPC = 0
        End If
    End Sub

    Public Sub ClearOPCCollection()
        Dim i As Integer
        Dim var As Driver.Variabile
        Dim varOPC As Driver.VariabileOPC

        For i = mOPCItemsCollection.Count To 1 Step -1
            var = TryCast(mOPCItemsCollection.Item(i), Driver.Variabile)
            If var IsNot Nothing Then
                RemoveOPCItem(var)
            Else
                varOPC = TryCast(mOPCItemsCollection.Item(i), Driver.VariabileOPC)
                If varOPC IsNot Nothing Then RemoveOPCItem(varOPC)
            End If
        Next
        ' Items whose tag was never created (handle 0 or less) are not removed above.
        mOPCItemsCollection.Clear()
        Driver.modConnessioni.AddOPCItems()
    End Sub

    Dim mOPCItemsCollection As New Collection

    Private Function variabileFromHandle(ByVal handle As Integer) As Driver.Variabile
        If Not mOPCItemsCollection.Contains(CStr(handle)) Then Return Nothing
        Return TryCast(mOPCItemsCollection.Item(CStr(handle)), Driver.Variabile)
    End Function

    Private Function variabileOPCFromHandle(ByVal handle As Integer) As Driver.VariabileOPC
        If Not mOPCItemsCollection.Contains(CStr(handle)) Then Return Nothing
        Return TryCast(mOPCItemsCollection.Item(CStr(handle)), Driver.VariabileOPC)
    End Function

End Module
