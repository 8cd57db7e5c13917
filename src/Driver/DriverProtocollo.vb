' Builds Modbus request frames for reads, writes and file-record reads, and decodes the replies
' into Variabile values. TCP/UDP frames carry a 6-byte header holding a counter and a length, and
' serial frames end in a 2-byte CRC. Function codes come from the configuration's data-type table,
' looked up by data type, area and PLC type 0. Multi-byte values go on the wire high byte first,
' after the device's optional byte, word and dword swaps. mLunghezzaRisposta is shared module
' state that every command build overwrites, so it belongs to the most recent build.
' ValoreVariabile does no CRC, counter or exception-code checking of its own; CodiceDiErrore does
' that.
Namespace Driver
Public Module DriverProtocollo

#Region " Definizioni "

    ''' <summary>
    ''' Modbus function codes. Configured FCRead and FCWrite values are cast to this enum and
    ''' compared against its members.
    ''' </summary>
    Private Enum codiciFunzione As Byte
        ReadCoilStatus = &H1
        ReadInputStatus = &H2
        ReadHoldingRegisters = &H3
        ReadInputRegisters = &H4
        ForceSingleCoil = &H5
        PresetSingleRegister = &H6
        ForceMultipleCoils = &HF
        PresetMultipleRegisters = &H10
        Errore = &HFF
    End Enum

#End Region

#Region " Codici "

    ''' <summary>
    ''' codice 0 è utilizzato solo per l'output
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ProtocolArea
        ''' <summary>
        ''' Value 2 is skipped, so InputRegister is 3 and OutputRegister is 4. ByteToElementi treats
        ''' only 0 and 1 as bit areas.
        ''' </summary>
        OutputCoil = 0
        InputCoil
        InputRegister = 3
        OutputRegister
    End Enum

    ''' <summary>
    ''' These numeric values are used as IDs in the configuration lookups, so reordering them
    ''' changes which row each type finds.
    ''' </summary>
    Public Enum ProtocolDataType
        TYPE_BOOLEAN = 0
        TYPE_INT
        TYPE_UINT
        TYPE_LONG
        TYPE_REAL
        TYPE_DOUBLE 'real long
        TYPE_ULONG
    End Enum

#End Region

#Region " Inizializzazione - Configurazione "

#End Region

#Region " Funzioni "

    ''' <summary>
    ''' Holds -1 when no expected reply length was worked out. Only serial commands for certain
    ''' areas set a real value.
    ''' </summary>
    Private mLunghezzaRisposta As Integer

    Public ReadOnly Property LunghezzaRisposta() As Integer
        Get
            Return mLunghezzaRisposta
        End Get
    End Property

    ' Numero di bit associati ad un Tipo dato
    Private Function numeroBit(ByVal tipoDato As Integer) As Short
        Return Config.Definition.ElencoTipoDati(tipoDato).NumBit
    End Function
    ''' <summary>
    ''' restituisce il numero di registri utilizzati
    ''' </summary>
    ''' <param name="tipoDato"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ElementiPerTipoDato(ByVal tipoDato As Integer) As Short
        ' Returns NumElem from the row with this ID. The register paths multiply it by 2 to get
        ' bytes. A typed-dataset FindBy gives Nothing for an unknown ID, which makes this throw
        ' NullReferenceException.
        Return Config.Definition.ElencoTipoDati.FindByID(tipoDato).NumElem
    End Function
    ' Byte da inviare per la scrittura del valore su una variabile
    Public Function ComandoScrittura(ByVal tipoConn As TipiConnessione, ByVal var As Variabile, ByVal indirizzoSlave As Byte, ByVal contatore As Byte) As Byte()
        var.InScrittura = True
        var.Scrivi = False
        Return GetWriteCommand(tipoConn, indirizzoSlave, var.Tipo, var.TipoDati, var.Indirizzo, contatore, var.ValoreDaScrivere, var.Dispositivo.SwapByte, var.Dispositivo.SwapWord, var.Dispositivo.SwapDword)
    End Function
    ''' <summary>
    ''' ottiene il comando di scrittura da inviare
    ''' </summary>
    ''' <param name="tipoConn"></param>
    ''' <param name="indirizzoSlave"></param>
    ''' <param name="area"></param>
    ''' <param name="dataType"></param>
    ''' <param name="startAddress"></param>
    ''' <param name="contatore"></param>
    ''' <param name="valueToWrite"></param>
    ''' <param name="swapByte"></param>
    ''' <param name="swapWord"></param>
    ''' <param name="swapDword"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetWriteCommand(ByVal tipoConn As TipiConnessione, ByVal indirizzoSlave As Byte, ByVal area As ProtocolArea, ByVal dataType As ProtocolDataType, ByVal startAddress As Integer, ByVal contatore As Byte, ByVal valueToWrite As Object, ByVal swapByte As Boolean, ByVal swapWord As Boolean, ByVal swapDword As Boolean) As Byte()
        ' bytOffset is where the Modbus PDU starts: 6 after the TCP/UDP header, 0 for serial.
        ' bytOffset2 reserves the 2 trailing CRC bytes on serial. If tipoConn matches neither
        ' case, both stay 0.
        Dim bytOffset, bytOffset2 As Integer
        Dim comando(), valore() As Byte
        mLunghezzaRisposta = -1
        Select Case tipoConn
            Case TipiConnessione.ConnTCP, TipiConnessione.ConnUDP 'TCP IP / UDP
                bytOffset = 6
                bytOffset2 = 0
            Case TipiConnessione.ConnCOM 'COM
                bytOffset = 0
                bytOffset2 = 2
        End Select
        Dim codice As codiciFunzione = CType(Config.Definition.TipoDati.FindByIDTipoDatiIDAreaIDTipoPLC(dataType, area, 0).FCWrite, codiciFunzione)
        ' output coil
        If Setting.OutputCoilWrite05 AndAlso codice = codiciFunzione.ForceMultipleCoils Then
            codice = codiciFunzione.ForceSingleCoil
        End If
        ' codice che identifica il comando da inviare
        Select Case codice
            Case codiciFunzione.PresetSingleRegister
                ' dimensionamento stringa da inviare
                Select Case dataType
                    Case ProtocolDataType.TYPE_INT
                        ' The frame is bytOffset+6+bytOffset2 bytes long (12 for TCP, 8 for
                        ' serial): address, function, 2-byte register address, 2-byte value, then
                        ' CRC on serial.
                        ReDim comando(bytOffset + 5 + bytOffset2)
                        valore = BitConverter.GetBytes(CType(valueToWrite, Short))
                    Case ProtocolDataType.TYPE_UINT
                        ReDim comando(bytOffset + 5 + bytOffset2)
                        valore = BitConverter.GetBytes(CType(valueToWrite, UShort))
                    Case Else
                        Throw New Exception("Bad Data Type")
                End Select
                ' Swaps act on the host-order bytes from BitConverter, and Array.Reverse then puts
                ' them high byte first. Example on a little-endian host: Short 0x1234 gives
                ' {34,12}, reversed to {12,34}, placed at bytOffset+4.
                If swapByte Then DriverCommon.SwapByte(valore)
                If swapWord Then DriverCommon.SwapWord(valore)
                If swapDword Then DriverCommon.SwapDword(valore)
                Array.Reverse(valore)
                valore.CopyTo(comando, bytOffset + 4)
            Case codiciFunzione.PresetMultipleRegisters
                ' dimensionamento stringa da inviare
                Select Case dataType
                    Case ProtocolDataType.TYPE_INT
                        ' The 0x10 layout is address, function, start (2), register count (2),
                        ' byte count, data. INT and UINT give 15 bytes on TCP and 11 on serial.
                        ' LONG, ULONG and REAL add 2 bytes, and DOUBLE adds 6.
                        ReDim comando(bytOffset + 8 + bytOffset2)
                        valore = BitConverter.GetBytes(CType(valueToWrite, Short))
                    Case ProtocolDataType.TYPE_UINT
                        ReDim comando(bytOffset + 8 + bytOffset2)
                        valore = BitConverter.GetBytes(CType(valueToWrite, UShort))
                    Case ProtocolDataType.TYPE_LONG
                        ReDim comando(bytOffset + 10 + bytOffset2)
                        valore = BitConverter.GetBytes(CType(valueToWrite, Integer))
                    Case ProtocolDataType.TYPE_ULONG
                        ReDim comando(bytOffset + 10 + bytOffset2)
                        valore = BitConverter.GetBytes(CType(valueToWrite, UInteger))
                    Case ProtocolDataType.TYPE_REAL
                        ReDim comando(bytOffset + 10 + bytOffset2)
                        valore = BitConverter.GetBytes(CType(valueToWrite, Single))
                    Case ProtocolDataType.TYPE_DOUBLE
                        ReDim comando(bytOffset + 14 + bytOffset2)
                        valore = BitConverter.GetBytes(CType(valueToWrite, Double))
                    Case Else
                        Throw New Exception("Bad Data Type")
                End Select
                If swapByte Then DriverCommon.SwapByte(valore)
                If swapWord Then DriverCommon.SwapWord(valore)
                If swapDword Then DriverCommon.SwapDword(valore)
                Array.Reverse(valore)
                valore.CopyTo(comando, bytOffset + 7)
                ' The byte count is the configured element count times 2, so 2 elements give 4. It
                ' has to match the size of the value just copied in.
                comando(bytOffset + 6) = ElementiPerTipoDato(dataType) * 2
            Case codiciFunzione.ForceSingleCoil
                Select Case dataType
                    Case ProtocolDataType.TYPE_BOOLEAN
                        ' The frame is 12 bytes on TCP and 8 on serial. ON puts &HFF at
                        ' bytOffset+4 and leaves bytOffset+5 at 0, so the value bytes are FF 00;
                        ' OFF sends 00 00.
                        ReDim comando(bytOffset + 6 + bytOffset2 - 1)
                        If CType(valueToWrite, Boolean) Then
                            comando(bytOffset + 4) = &HFF
                        Else
                            comando(bytOffset + 4) = &H0
                        End If
                End Select
            Case codiciFunzione.ForceMultipleCoils
                Select Case dataType
                    Case ProtocolDataType.TYPE_BOOLEAN
                        ' This writes a single coil with code 0x0F: quantity low byte 1 at
                        ' bytOffset+5, byte count 1 at bytOffset+6, and the state as bit 0 of the
                        ' one data byte. The frame is 14 bytes on TCP and 10 on serial.
                        ReDim comando(bytOffset + 8 + bytOffset2 - 1)
                        If CType(valueToWrite, Boolean) Then
                            comando(bytOffset + 7) = &H1
                        Else
                            comando(bytOffset + 7) = &H0
                        End If
                        comando(bytOffset + 6) = &H1
                        comando(bytOffset + 5) = &H1
                End Select
        End Select
        ' slave address
        comando(bytOffset) = indirizzoSlave
        ' funzione
        comando(bytOffset + 1) = CType(codice, Byte)
        ' indirizzo
        valore = BitConverter.GetBytes(Convert.ToUInt16(startAddress - 1))
        Array.Reverse(valore)
        valore.CopyTo(comando, bytOffset + 2)
        ' The 0x10 register count is filled in after the per-type switch because every data type
        ' puts it in the same place.
        Select Case codice
            Case codiciFunzione.PresetMultipleRegisters
                valore = BitConverter.GetBytes(ElementiPerTipoDato(dataType))
                Array.Reverse(valore)
                valore.CopyTo(comando, bytOffset + 4)
        End Select
        Select Case tipoConn
            Case TipiConnessione.ConnTCP, TipiConnessione.ConnUDP
                ' comando(1) is the low byte of the transaction ID; the device echoes it and
                ' CodiceDiErrore checks it against the counter. comando(5) is the length of
                ' everything after the 6-byte header. Example: a TCP 0x10 INT frame of 15 bytes
                ' gives 9. The protocol ID and the high bytes stay 0.
                comando(1) = contatore
                ' riempie il length
                comando(5) = comando.Length - bytOffset
            Case TipiConnessione.ConnCOM
                ' The CRC is computed over every byte except the last two and written into those
                ' two reserved bytes. For output areas the expected reply is 8 bytes: address,
                ' function, 2-byte address, 2-byte value or count, and CRC. Input areas leave -1.
                DriverCommon.CRC(comando, comando.Length - 2).CopyTo(comando, comando.Length - 2)
                Select Case area
                    Case ProtocolArea.OutputCoil, ProtocolArea.OutputRegister
                        mLunghezzaRisposta = 8
                End Select
        End Select
        Return comando
    End Function
    ' Byte da inviare per la lettura di una scalare o di un buffer circolare
    Public Function ComandoLettura(ByVal tipoConn As TipiConnessione, ByVal var As Variabile, ByVal indirizzoSlave As Byte, ByVal contatore As Byte, ByVal numElem As Integer) As Byte()
        ' Area, data type and address come from var. The caller supplies the element count, for
        ' example from NumeroElementi.
        Return GetReadCommand(tipoConn, indirizzoSlave, var.Tipo, var.TipoDati, var.Indirizzo, numElem, contatore)
    End Function
    ''' <summary>
    ''' costruisce il comando di lettura
    ''' </summary>
    ''' <param name="tipoConn"></param>
    ''' <param name="indirizzoSlave"></param>
    ''' <param name="area"></param>
    ''' <param name="dataType"></param>
    ''' <param name="startAddress"></param>
    ''' <param name="numeroElementi"></param>
    ''' <param name="contatore"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetReadCommand(ByVal tipoConn As TipiConnessione, ByVal indirizzoSlave As Byte, ByVal area As ProtocolArea, ByVal dataType As ProtocolDataType, ByVal startAddress As Integer, ByVal numeroElementi As Short, ByVal contatore As Byte) As Byte()
        ' The PDU is always 6 bytes: address, function, start (2), count (2). TCP gives 12 bytes
        ' with the length byte set to 6; serial gives 8 bytes ending in the CRC.
        Dim comando(), temp() As Byte
        Dim offset As Integer
        mLunghezzaRisposta = -1
        ' dimensionamento stringa da inviare
        Select Case tipoConn
            Case TipiConnessione.ConnTCP, TipiConnessione.ConnUDP
                ReDim comando(11)
                offset = 6
                comando(1) = contatore
                comando(5) = comando.Length - 6
            Case TipiConnessione.ConnCOM
                ReDim comando(7)
                offset = 0
        End Select
        comando(offset) = indirizzoSlave
        ' The configured read function code is stored as the function byte, with no check against
        ' codiciFunzione.
        comando(offset + 1) = Config.Definition.TipoDati.FindByIDTipoDatiIDAreaIDTipoPLC(dataType, area, 0).FCRead
        'indirizzo
        temp = BitConverter.GetBytes(Convert.ToUInt16(startAddress - 1))
        Array.Reverse(temp)
        temp.CopyTo(comando, offset + 2)
        'numero elementi
        temp = BitConverter.GetBytes(numeroElementi)
        Array.Reverse(temp)
        temp.CopyTo(comando, offset + 4)

        Select Case tipoConn
            Case TipiConnessione.ConnTCP, TipiConnessione.ConnUDP
            Case TipiConnessione.ConnCOM
                DriverCommon.CRC(comando, comando.Length - 2).CopyTo(comando, comando.Length - 2)
                ' A serial register reply is address, function, byte count, 2n data bytes and 2
                ' CRC bytes, so 10 registers give 25. Coil reads and TCP leave -1.
                Select Case area
                    Case ProtocolArea.InputRegister, ProtocolArea.OutputRegister
                        mLunghezzaRisposta = 5 + 2 * numeroElementi
                End Select
        End Select
        Return comando
    End Function

    ' numero di registri che arriveranno in risposta: io ho bisogno del numero di bit (quindi 32 registeri per un reale)
    Public Function ByteToElementi(ByVal tipo As Integer, ByVal numBytes As Integer) As Integer
        ' Coil areas carry 8 elements per byte, so 3 bytes give 24 coils. Register areas carry 2
        ' bytes per element with integer division, so 7 bytes give 3 registers.
        If (tipo = ProtocolArea.OutputCoil OrElse tipo = ProtocolArea.InputCoil) Then
            ' gestione bit
            Return numBytes * 8
        Else
            ' gestione registri (ciclo su offset e numElem/2 poichè ogni variabile occupa 2 byte)
            Return numBytes \ 2
        End If
    End Function


    ' Determina il numero di elementi da chiedere: distanza (in elementi) dalla prima variabile alla fine dell'ultima!
    Public Function NumeroElementi(ByVal var1 As Variabile, ByVal var2 As Variabile, ByVal maxElements As Integer) As Integer
        ' var1 must have the lowest address and var2 the highest. Example: var1 at 100 and var2 at
        ' 110 with a type of 2 elements give 110-100+2 = 12. A span over maxElements, or any
        ' exception (which is logged), returns 0.
        Try
            Dim numElem As Integer = var2.Indirizzo - var1.Indirizzo + ElementiPerTipoDato(var2.TipoDati)
            If numElem <= maxElements Then Return (numElem)
        Catch ex As Exception
            Logger.WriteException(ex.ToString)
        End Try
        Return 0
    End Function
    ' Assegna i valori letti alle variabili
    Public Sub ValoreVariabile(ByVal tipoConn As TipiConnessione, ByVal bytRisposta() As Byte, ByVal variabili() As Variabile, ByVal numElem As Integer)

        ' All entries must come from one read request. variabili(0).FC_Read picks the branch, the
        ' swap flags come from variabili(0).Dispositivo, and every offset is measured from
        ' variabili(0).Indirizzo, so variabili(0) must sit at the request's start address. numElem
        ' is the count that was requested.
        Dim bytNumElem As Integer
        Dim bytValore() As Byte
        Dim k As Integer
        Dim indexValore, indexCont As Integer
        Dim temp2() As Byte
        Select Case variabili(0).FC_Read
            Case codiciFunzione.ReadHoldingRegisters, codiciFunzione.ReadInputRegisters
                'leggo dall'ultima var alla prima (di un dispositivo), quindi seguendo la regola quelli con indirizzo maggiore prima
                Try
                    ' The byte-count field (byte 8 on TCP, byte 2 on serial) must match both the
                    ' bytes actually present after the header and CRC and numElem*2. Otherwise the
                    ' reply is logged and no variable is touched. Example: serial, 2 registers, a
                    ' 9-byte reply with byte count 4 = 9-5.
                    bytNumElem = numElem * 2
                    ReDim bytValore(bytNumElem - 1)
                    Select Case tipoConn
                        Case TipiConnessione.ConnTCP, TipiConnessione.ConnUDP
                            If bytRisposta(8) = bytRisposta.Length - 9 AndAlso bytRisposta(8) = bytNumElem Then
                                Array.Copy(bytRisposta, 9, bytValore, 0, bytNumElem)
                            Else
                                Logger.WriteError(My.Resources.TestiCommon.ControlloLunghezzaFormat(BitConverter.ToString(bytRisposta)))
                                Exit Sub
                            End If
                        Case TipiConnessione.ConnCOM
                            If bytRisposta(2) = bytRisposta.Length - 5 AndAlso bytRisposta(2) = bytNumElem Then
                                Array.Copy(bytRisposta, 3, bytValore, 0, bytNumElem)
                            Else
                                Logger.WriteError(My.Resources.TestiCommon.ControlloLunghezzaFormat(BitConverter.ToString(bytRisposta)))
                                Exit Sub
                            End If
                    End Select
                Catch ex As Exception
                    Logger.WriteError(variabili(0).Nome & ": " & ex.ToString)
                    Logger.WriteError("NumElem = " & numElem)
                    Logger.WriteError("BytRisposta = " & BitConverter.ToString(bytRisposta))
                    ' If extraction throws, this leaves the Select, so none of the variables are
                    ' decoded.
                    Exit Select
                End Try
                Try
                    For indexCont = 0 To variabili.Length - 1
                        If variabili(indexCont).Attivo Or variabili(indexCont).Sottoscritta Then
                            ' Example: variabili(0) at 100 and a REAL at 104 with 2 elements give
                            ' indexValore 8 and k 4, so data bytes 8 to 11 are used.
                            k = ElementiPerTipoDato(variabili(indexCont).TipoDati) * 2
                            indexValore = (variabili(indexCont).Indirizzo - variabili(0).Indirizzo) * 2
                            ReDim temp2(k - 1)
                            Array.Copy(bytValore, indexValore, temp2, 0, k)
                            ' Reading reverses first and swaps afterwards, the mirror of
                            ' GetWriteCommand, which swaps and then reverses.
                            Array.Reverse(temp2)
                            With variabili(0).Dispositivo
                                If .SwapByte Then DriverCommon.SwapByte(temp2)
                                If .SwapWord Then DriverCommon.SwapWord(temp2)
                                If .SwapDword Then DriverCommon.SwapDword(temp2)
                            End With
                            ' If UpdateValueOnlyOnChange is on and ToUpdate is false, the value
                            ' and state are set only when the decoded value differs; otherwise
                            ' only the last-read time is refreshed. A Valore of Nothing converts
                            ' to 0 here, so a first read of 0 counts as unchanged.
                            Dim update As Boolean = Not Setting.UpdateValueOnlyOnChange OrElse variabili(indexCont).ToUpdate
                            Select Case variabili(indexCont).TipoDati
                                Case ProtocolDataType.TYPE_INT
                                    Dim tipoInt As Short = BitConverter.ToInt16(temp2, 0)
                                    If update OrElse (tipoInt <> CType(variabili(indexCont).Valore, Short)) Then
                                        variabili(indexCont).Valore = tipoInt
                                        variabili(indexCont).ImpostaStato(StatoEnum.Connesso)
                                    Else
                                        variabili(indexCont).SetLastReadTime()
                                    End If
                                Case ProtocolDataType.TYPE_UINT
                                    Dim tipoUInt As UShort = BitConverter.ToUInt16(temp2, 0)
                                    If update OrElse (tipoUInt <> CType(variabili(indexCont).Valore, UShort)) Then
                                        variabili(indexCont).Valore = tipoUInt
                                        variabili(indexCont).ImpostaStato(StatoEnum.Connesso)
                                    Else
                                        variabili(indexCont).SetLastReadTime()
                                    End If
                                Case ProtocolDataType.TYPE_LONG
                                    Dim tipoLong As Integer = BitConverter.ToInt32(temp2, 0)
                                    If update OrElse (tipoLong <> CType(variabili(indexCont).Valore, Integer)) Then
                                        variabili(indexCont).Valore = tipoLong
                                        variabili(indexCont).ImpostaStato(StatoEnum.Connesso)
                                    Else
                                        variabili(indexCont).SetLastReadTime()
                                    End If
                                Case ProtocolDataType.TYPE_ULONG
                                    Dim tipoULong As UInteger = BitConverter.ToUInt32(temp2, 0)
                                    If update OrElse (tipoULong <> CType(variabili(indexCont).Valore, UInteger)) Then
                                        variabili(indexCont).Valore = tipoULong
                                        variabili(indexCont).ImpostaStato(StatoEnum.Connesso)
                                    Else
                                        variabili(indexCont).SetLastReadTime()
                                    End If
                                Case ProtocolDataType.TYPE_REAL
                                    Dim tipoReal As Single = BitConverter.ToSingle(temp2, 0)
                                    If update OrElse (tipoReal <> CType(variabili(indexCont).Valore, Single)) Then
                                        variabili(indexCont).Valore = tipoReal
                                        variabili(indexCont).ImpostaStato(StatoEnum.Connesso)
                                    Else
                                        variabili(indexCont).SetLastReadTime()
                                    End If
                                Case ProtocolDataType.TYPE_DOUBLE
                                    Dim tipoDouble As Double = BitConverter.ToDouble(temp2, 0)
                                    If update OrElse (tipoDouble <> CType(variabili(indexCont).Valore, Double)) Then
                                        variabili(indexCont).Valore = tipoDouble
                                        variabili(indexCont).ImpostaStato(StatoEnum.Connesso)
                                    Else
                                        variabili(indexCont).SetLastReadTime()
                                    End If
                            End Select
                        End If
                    Next
                Catch ex As Exception
                    ' The Try wraps the whole loop, so an exception marks only the variable being
                    ' decoded as Errore. The variables after it keep their old values for this
                    ' reply.
                    variabili(indexCont).ImpostaStato(StatoEnum.Errore)
                    Logger.WriteError(variabili(indexCont).Nome & ": " & ex.Message)
                End Try
            Case codiciFunzione.ReadCoilStatus, codiciFunzione.ReadInputStatus
                Try
                    ' The data byte count is CeilingModulo(8, numElem) divided by 8. Data starts
                    ' at byte 9 on TCP and byte 3 on serial. The byte-count field is not checked
                    ' here, so a short reply throws in Array.Copy, is logged, and decoding is
                    ' skipped.
                    numElem = CeilingModulo(8, numElem)
                    bytNumElem = numElem \ 8
                    ReDim bytValore(bytNumElem - 1)
                    Select Case tipoConn
                        Case TipiConnessione.ConnTCP, TipiConnessione.ConnUDP
                            Array.Copy(bytRisposta, 9, bytValore, 0, bytNumElem)
                        Case TipiConnessione.ConnCOM
                            Array.Copy(bytRisposta, 3, bytValore, 0, bytNumElem)
                    End Select
                Catch ex As Exception
                    Logger.WriteError(variabili(0).Nome & ": " & ex.ToString)
                    Logger.WriteError("NumElem = " & numElem)
                    Logger.WriteError("BytRisposta = " & BitConverter.ToString(bytRisposta))
                    Exit Select
                End Try
                Try
                    For indexCont = 0 To variabili.Length - 1
                        If variabili(indexCont).Attivo Or variabili(indexCont).Sottoscritta Then
                            ' The offset from the first coil picks the byte and the bit in it.
                            ' Example: offset 10 gives byte 1, bit 2.
                            indexValore = variabili(indexCont).Indirizzo - variabili(0).Indirizzo
                            Dim x As Integer = indexValore \ 8
                            Dim z As Integer = indexValore Mod 8
                            Dim valoreBit As Boolean = Landador.Utils.Converter.GetBit(bytValore(x), z)
                            ' The same update rule as the register branch, written as one
                            ' condition.
                            If Not Setting.UpdateValueOnlyOnChange OrElse variabili(indexCont).ToUpdate OrElse Not valoreBit = CType(variabili(indexCont).Valore, Boolean) Then
                                variabili(indexCont).Valore = valoreBit
                                variabili(indexCont).ImpostaStato(StatoEnum.Connesso)
                            Else
                                variabili(indexCont).SetLastReadTime()
                            End If
                        End If
                    Next
                Catch ex As Exception
                    variabili(indexCont).ImpostaStato(StatoEnum.Errore)
                    Logger.WriteError(variabili(indexCont).Nome & ": " & ex.Message)
                End Try
        End Select
    End Sub

    ' Controllo di errore nella risposta
    Public Function CodiceDiErrore(ByVal tipoConn As TipiConnessione, ByVal bytRisposta() As Byte, ByVal counter As Byte, ByRef strError As String) As Boolean
        ' Returns True when there is any problem, with the reason in strError. It returns False
        ' only when the reply passes every check and is not a Modbus exception reply.
        strError = String.Empty
        Dim offset As Integer
        Try
            Select Case tipoConn
                Case TipiConnessione.ConnTCP, TipiConnessione.ConnUDP
                    If bytRisposta.Length < 9 Then
                        Logger.WriteError(My.Resources.TestiCommon.ControlloLunghezzaFormat(BitConverter.ToString(bytRisposta)))
                        strError = My.Resources.TestiCommon.ComErrorPochiByte
                        Return True
                    End If
                    ' The length byte must equal everything after the 6-byte header. A reply
                    ' longer than 261 bytes makes CByte overflow, which is caught and returns
                    ' True.
                    If bytRisposta(5) <> CByte(bytRisposta.Length - 6) Then
                        strError = My.Resources.TestiCommon.strTCPerror
                        Return True
                    End If
                    ' This compares the echoed low transaction-ID byte that the command builders
                    ' set from contatore.
                    If CType(bytRisposta(1), Integer) <> counter Then
                        strError = "TCP Counter Error"
                        Return True
                    End If
                Case TipiConnessione.ConnCOM
                    If bytRisposta.Length < 5 Then
                        Logger.WriteError(My.Resources.TestiCommon.ControlloLunghezzaFormat(BitConverter.ToString(bytRisposta)))
                        strError = My.Resources.TestiCommon.ComErrorPochiByte
                        Return True
                    End If
                    Dim index As Integer = bytRisposta.Length
                    ' The CRC is recomputed over all bytes except the last two, and the result
                    ' must equal those last two bytes in order.
                    Dim crcCalcolato() As Byte = DriverCommon.CRC(bytRisposta, index - 2)
                    If Not (bytRisposta(index - 2) = crcCalcolato(0) And bytRisposta(index - 1) = crcCalcolato(1)) Then
                        strError = My.Resources.TestiCommon.ComErrorCRC
                        Logger.WriteError(My.Resources.TestiCommon.ControlloLunghezzaFormat(BitConverter.ToString(bytRisposta)))
                        Return True
                    End If
            End Select

            Select Case tipoConn
                Case TipiConnessione.ConnTCP, TipiConnessione.ConnUDP
                    offset = 6
                Case TipiConnessione.ConnCOM
                    offset = 0
            End Select
            ' In caso di errore, il bit più significativo è settato
            If (CType(bytRisposta(offset + 1), Integer) And 128) > 0 Then
                Dim row As DefinitionDS.MainCodesRow = Config.Definition.MainCodes.FindByMainCodeProtocol(bytRisposta(offset + 2), 0)
                If row Is Nothing Then
                    strError = "Modbus Error: ""Undefined error"""
                Else
                    strError = "Modbus Error: """ & row.Errors & """"
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any unexpected exception, such as an index or overflow error, is logged and reported
            ' as an error.
            Logger.WriteException(ex.ToString)
            Logger.WriteError(My.Resources.TestiCommon.ControlloLunghezzaFormat(BitConverter.ToString(bytRisposta)))
            Return True
        End Try
    End Function

    Friend Sub Importa(ByVal file As String)

    End Sub

    ''' <summary>
    ''' Holds one Modbus file record: file number, record number, length in registers, and a buffer
    ''' of 2*length bytes that ValoreRegistri2 fills with raw big-endian data.
    ''' </summary>
    Public Class FileModbus
        Private mFile As Integer
        Private mRecord As Integer
        Private mLength As Integer
        Private mBytes() As Byte
        Sub New(ByVal file As Integer, ByVal record As Integer, ByVal length As Integer)
            mFile = file
            mRecord = record
            mLength = length
            ReDim mBytes(mLength * 2 - 1)
        End Sub
        ReadOnly Property File() As Integer
            Get
                Return mFile
            End Get
        End Property
        ReadOnly Property Record() As Integer
            Get
                Return mRecord
            End Get
        End Property
        ReadOnly Property Length() As Integer
            Get
                Return mLength
            End Get
        End Property
        Property Bytes() As Byte()
            Get
                Return mBytes
            End Get
            Set(ByVal Value As Byte())
                ' Replaces the buffer without checking its size against Length.
                mBytes = Value
            End Set
        End Property
        ''' <summary>
        ''' Reads register i as the big-endian bytes at 2i and 2i+1. Example: {01,02} gives 0x0102 =
        ''' 258. An i outside the buffer throws ArgumentException from Array.Copy.
        ''' </summary>
        Default ReadOnly Property RegisterValue(ByVal i As Integer) As Short
            Get
                Dim bytTemp(1) As Byte
                Array.Copy(mBytes, i * 2, bytTemp, 0, 2)
                Array.Reverse(bytTemp)
                Return BitConverter.ToInt16(bytTemp, 0)
            End Get
        End Property
        ReadOnly Property RegisterUValue(ByVal i As Integer) As UShort
            Get
                Dim bytTemp(1) As Byte
                Array.Copy(mBytes, i * 2, bytTemp, 0, 2)
                Array.Reverse(bytTemp)
                Return BitConverter.ToUInt16(bytTemp, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Builds a function-20 read-file-record request with one sub-request: byte count 7, reference
    ''' type 6, file, record and register count. Only files(startIndex) supplies the file and
    ''' record, and the count is Length*number, so the number entries are read as one block of
    ''' consecutive records. Example: Length 4 and number 3 ask for 12 registers. The frame is 16
    ''' bytes on TCP (length byte 10) and 12 on serial.
    ''' </summary>
    Public Function ComandoReadFileRecord2(ByVal tipoConn As TipiConnessione, ByVal indirizzoSlave As Byte, ByVal files() As FileModbus, ByVal startIndex As Integer, ByVal number As Integer, ByVal contatore As Byte) As Byte()
        Dim bytStringa(), temp() As Byte
        Dim offset As Integer
        Dim length As Integer = 9
        Select Case tipoConn
            Case TipiConnessione.ConnTCP, TipiConnessione.ConnUDP
                length += 7
                ReDim bytStringa(length - 1)
                offset = 6
                bytStringa(1) = contatore
                ' riempie il length
                bytStringa(5) = bytStringa.Length - 6
            Case TipiConnessione.ConnCOM
                length += 3
                ReDim bytStringa(length - 1)
                offset = 0
        End Select
        bytStringa(offset) = indirizzoSlave
        bytStringa(offset + 1) = 20
        bytStringa(offset + 2) = 7
        bytStringa(offset + 3) = 6
        ' file
        temp = BitConverter.GetBytes(CType(files(startIndex).File, Short))
        ' File and length are cast to Short, so values above 32767 throw OverflowException. The
        ' record is cast to UShort, as record numbers run up to 65535.
        Array.Reverse(temp)
        temp.CopyTo(bytStringa, offset + 4)

        'indirizzo
        temp = BitConverter.GetBytes(CType(files(startIndex).Record, UShort))
        Array.Reverse(temp)
        temp.CopyTo(bytStringa, offset + 6)
        'numero elementi
        temp = BitConverter.GetBytes(CType(files(startIndex).Length * number, Short))
        Array.Reverse(temp)
        temp.CopyTo(bytStringa, offset + 8)

        Select Case tipoConn
            Case TipiConnessione.ConnTCP, TipiConnessione.ConnUDP
            Case TipiConnessione.ConnCOM
                DriverCommon.CRC(bytStringa, bytStringa.Length - 2).CopyTo(bytStringa, bytStringa.Length - 2)
        End Select
        Return bytStringa
    End Function
    ''' <summary>
    ''' Data starts after the header (9 bytes on TCP: the 6-byte header, address, function and
    ''' response length; 3 on serial) plus the sub-response length and reference type bytes. This
    ''' method does no reply validation. Example: TCP with Length 4 and number 3 copies entries from
    ''' bytes 11, 19 and 27.
    ''' </summary>
    Public Sub ValoreRegistri2(ByVal tipoConn As TipiConnessione, ByVal files() As FileModbus, ByVal startIndex As Integer, ByVal number As Integer, ByVal bytRisposta() As Byte)
        Dim indexCont As Integer
        Dim indexRisposta As Integer = 0

        Select Case tipoConn
            Case TipiConnessione.ConnTCP, TipiConnessione.ConnUDP
                indexRisposta += 9
            Case TipiConnessione.ConnCOM
                indexRisposta += 3
        End Select
        indexRisposta += 2
        For indexCont = 0 To number - 1
            ' Each file's buffer must already hold at least Length * 2 bytes. Stepping uses
            ' files(startIndex).Length, the record length the request asked for.
            Array.Copy(bytRisposta, indexRisposta, files(startIndex + indexCont).Bytes, 0, files(startIndex + indexCont).Length * 2)

            ' Ognuno avanza in base alla lunghezza del primo
            indexRisposta += 2 * files(startIndex).Length
        Next
    End Sub

#End Region

End Module
End Namespace
