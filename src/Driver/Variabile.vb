' Represents one polled device variable as a ListView row whose named sub-items mirror its value,
' refresh time, last read time, area, address, data type, active and subscribed flags and
' description. ImpostaStato drives each status change: it stamps or clears the last read time,
' sets ToUpdate, refreshes the row and pushes the value to the OPC server with a matching quality.
' While the variable is not connected, Valore can return a parsed bad value instead of the last
' reading. Shared helpers convert between data-type codes, typed zero values and invariant-culture
' strings, and variables are saved to and rebuilt from INI sections keyed by connection, device
' and variable index.
Imports Landador.Configurazione

Namespace Driver

  Public Class Variabile
    Inherits ListViewItem

    Public Const RefreshTimeMin As Integer = 0
    ''' <summary>
    ''' 60000 ms per minute times 60 times 24 times 7 gives 604,800,000 ms, well inside the Integer
    ''' range.
    ''' </summary>
    Public Const RefreshTimeMax As Integer = 60000 * 60 * 24 * 7   ' 7 days

    Protected mKey As String
    Protected mDescrizione As String
    Protected mHandleOPC As Integer
    Protected mAttivo As Boolean
    Protected mParent As Dispositivo

    ''' <summary>
    ''' The constructor names each added sub-item after one of these members, and every later update
    ''' finds the sub-item by that name rather than by index.
    ''' </summary>
    Friend Enum SubItemsName
      Valore = 0
      RefreshTime
      UltimaLettura
      Tipo
      Indirizzo
      TipoDati
      StatoAttivo
      StatoSottoscritto
      Descrizione
    End Enum

    Protected mIndirizzo As Integer
    Protected mTipo As Integer
    Protected mTipoDati As Integer
    Protected mRefreshTime As Integer
    Protected mValore As Object
    Protected mScrivi As Boolean
    Protected mInScrittura As Boolean
    Protected mValoreDaScrivere As Object
    Protected mSottoscritta As Boolean
    Protected mLastReadTime As DateTime

    Protected mStato As StatoEnum
    ''' <summary>
    ''' Starts True so a new variable is due for reading; ImpostaStato sets it False only for the
    ''' Connesso status, and Refresh sets it back to True.
    ''' </summary>
    Protected mToUpdate As Boolean = True

    Protected mBadValue As String = String.Empty

    ''' <summary>
    ''' Order matters: the read time and ToUpdate are set before the row and OPC tag are touched,
    ''' and Valore is read after mStato is assigned, so a status other than Connesso already yields
    ''' the bad value when ApplyBadValue is on. Any exception, including one from a missing named
    ''' sub-item, is logged and swallowed.
    ''' </summary>
    Public Sub ImpostaStato(ByVal status As modDefinizioni.StatoEnum)

      Try

        If status = modDefinizioni.StatoEnum.Connesso Then

          mLastReadTime = DateTime.Now
          mToUpdate = False

        Else

          ' Nothing is DateTime.MinValue, so MsTrascorsi then reports its one-hour cap.
          mLastReadTime = Nothing
          mToUpdate = True

        End If

        mStato = status

        ' The row icon is chosen by the status name, so the ListView image list needs keys spelled
        ' like the StatoEnum members.
        Me.ImageKey = status.ToString

        Select Case status

          Case modDefinizioni.StatoEnum.Connesso

            If modMain.Setting.MonitorMode Then

              ' Aggiornamento valore e tempo ultima lettura
              Me.SubItems(SubItemsName.Valore.ToString).Text = Me.Valore.ToString
              With mLastReadTime
                ' Builds HH:mm:ss.mmm; Format with "00#" pads milliseconds to three digits, e.g. 7
                ' becomes 007 and 123 stays 123.
                Me.SubItems(SubItemsName.UltimaLettura.ToString).Text = .ToString("HH") & ":" & .ToString("mm") & ":" & .ToString("ss") & "." & Format(.Millisecond, "00#")
              End With

            End If

            ' Aggiornamento TAG OPC
            OPC.UpdateTag(Me.HandleOPC, Me.Valore, OPC.Quality.Good)

          ' While the driver is running and the parent device uses a modem connection, a
          ' Disconnesso status leaves both the row value and the OPC tag as they were.
          Case modDefinizioni.StatoEnum.Disconnesso

            ' Aggiornamento TAG OPC
            If Me.Dispositivo IsNot Nothing AndAlso _
               Me.Dispositivo.Connessione.IsModem AndAlso _
               modMain.DriverAvviato Then

              ' Il modem non è connesso, non aggiornare le variabili interessate

            Else

              ' Aggiornamento valore
              Me.SubItems(SubItemsName.Valore.ToString).Text = Me.Valore.ToString

              ' Aggiornamento TAG OPC
              OPC.UpdateTag(Me.HandleOPC, Me.Valore, OPC.Quality.NotConnected)

            End If

          Case modDefinizioni.StatoEnum.Errore

            ' Aggiornamento valore
            Me.SubItems(SubItemsName.Valore.ToString).Text = Me.Valore.ToString

            ' Aggiornamento TAG OPC
            OPC.UpdateTag(Me.HandleOPC, Me.Valore, OPC.Quality.Bad)

          Case modDefinizioni.StatoEnum.Indefinito

            ' Aggiornamento valore
            Me.SubItems(SubItemsName.Valore.ToString).Text = Me.Valore.ToString

            ' Aggiornamento TAG OPC
            OPC.UpdateTag(Me.HandleOPC, Me.Valore, OPC.Quality.Uncertain)

          Case modDefinizioni.StatoEnum.LastKnowValue

            ' Aggiornamento valore
            Me.SubItems(SubItemsName.Valore.ToString).Text = Me.Valore.ToString

            ' Aggiornamento TAG OPC
            OPC.UpdateTag(Me.HandleOPC, Me.Valore, OPC.Quality.LastKnownValue)

        End Select

      Catch ex As NullReferenceException

        modMain.Logger.WriteException(ex.ToString)

      Catch ex As Exception

        modMain.Logger.WriteException(ex.ToString)

      End Try

    End Sub

    ''' <summary>
    ''' Stamps the read time without changing the status or ToUpdate.
    ''' </summary>
    Public Sub SetLastReadTime()

      mLastReadTime = DateTime.Now

    End Sub

    Public ReadOnly Property IsWritable() As Boolean
      Get
        ' Only the output coil and output register areas accept writes; every other area reports
        ' False.
        Return (Tipo = DriverProtocollo.ProtocolArea.OutputCoil OrElse Tipo = DriverProtocollo.ProtocolArea.OutputRegister)
      End Get
    End Property

    Public ReadOnly Property FC_Read() As Byte
      Get
        ' Looks up the read function code by data type and area, passing 0 as the third key;
        ' FC_Write uses the same lookup.
        Return modMain.Config.Definition.TipoDati.FindByIDTipoDatiIDAreaIDTipoPLC(TipoDati, Tipo, 0).FCRead
      End Get
    End Property

    Public ReadOnly Property FC_Write() As Byte
      Get
        Return modMain.Config.Definition.TipoDati.FindByIDTipoDatiIDAreaIDTipoPLC(TipoDati, Tipo, 0).FCWrite
      End Get
    End Property

    ''' <summary>
    ''' Forces a new read by clearing the read time and setting ToUpdate, without altering the
    ''' status, the row or the OPC quality.
    ''' </summary>
    Public Sub Refresh()

      mLastReadTime = Nothing
      mToUpdate = True

    End Sub

    Public Sub UpdateRefreshTime()

      Me.SubItems(SubItemsName.RefreshTime.ToString).Text = CurrentRefreshTime.ToString

    End Sub

    Public ReadOnly Property ToUpdate() As Boolean
      Get
        Return mToUpdate
      End Get
    End Property

    Public Property RefreshTime() As Integer
      Get
        Return mRefreshTime
      End Get
      Set(ByVal value As Integer)

        mRefreshTime = value
        UpdateRefreshTime()

      End Set
    End Property

    ''' <summary>
    ''' A device with EnableRefreshTime overrides the variable's own interval; e.g. a 500 ms
    ''' variable under a device with 2000 ms enabled gives 2000, and 500 when the override is
    ''' disabled or there is no device.
    ''' </summary>
    Public ReadOnly Property CurrentRefreshTime() As Integer
      Get
        If Me.Dispositivo Is Nothing Then
          Return mRefreshTime
        ElseIf Me.Dispositivo.EnableRefreshTime Then
          Return Me.Dispositivo.RefreshTime
        Else
          Return mRefreshTime
        End If
      End Get
    End Property

    ''' <summary>
    ''' With ApplyBadValue on and any status other than Connesso, returns mBadValue parsed for the
    ''' data type instead of the last reading, and GetBadValue falls back to the typed zero if
    ''' parsing fails; the setter always stores the raw value.
    ''' </summary>
    Public Property Valore() As Object
      Get
        If modConnessioni.OpzioniProgetto.ApplyBadValue Then
          If mStato = modDefinizioni.StatoEnum.Connesso Then
            Return mValore
          Else
            Return GetBadValue(CType(mTipoDati, DriverProtocollo.ProtocolDataType), mBadValue)
          End If
        Else
          Return mValore
        End If
      End Get
      Set(ByVal value As Object)
        mValore = value
      End Set
    End Property

    Public Property Scrivi() As Boolean
      Get
        Return mScrivi
      End Get
      Set(ByVal value As Boolean)
        ' Setting True switches the status to LastKnowValue, which also clears the read time, sets
        ' ToUpdate and publishes LastKnownValue quality.
        mScrivi = value

        If value Then
          ImpostaStato(modDefinizioni.StatoEnum.LastKnowValue)
        End If

      End Set
    End Property

    Public Property InScrittura() As Boolean
      Get
        Return mInScrittura
      End Get
      Set(ByVal value As Boolean)
        mInScrittura = value
      End Set
    End Property

    Public Property ValoreDaScrivere() As Object
      Get
        Return mValoreDaScrivere
      End Get
      Set(ByVal value As Object)
        mValoreDaScrivere = value
      End Set
    End Property

    Public Property Sottoscritta() As Boolean
      Get
        Return mSottoscritta
      End Get
      Set(ByVal value As Boolean)
        mSottoscritta = value
        If value Then
          Me.SubItems(SubItemsName.StatoSottoscritto.ToString).Text = My.Resources.TestiCommon.Sottoscritto
        Else
          Me.SubItems(SubItemsName.StatoSottoscritto.ToString).Text = My.Resources.TestiCommon.NonSottoscritto
        End If
      End Set
    End Property

    Public ReadOnly Property TipoDati() As Integer
      Get
        Return mTipoDati
      End Get
    End Property

    Public ReadOnly Property Indirizzo() As Integer
      Get
        Return mIndirizzo
      End Get
    End Property

    Friend ReadOnly Property IndirizzoCompare() As String
      Get
        ' Six-digit zero padding makes string order follow numeric order, e.g. 42 becomes 000042
        ' and sorts before 000100.
        Return mIndirizzo.ToString("000000")
      End Get
    End Property

    Public ReadOnly Property Tipo() As Integer
      Get
        Return mTipo
      End Get
    End Property

    Public ReadOnly Property TipoToString() As String
      Get
        Return strTipo(mTipo)
      End Get
    End Property

    Public Property Dispositivo() As Dispositivo
      Get
        Return mParent
      End Get
      Set(ByVal value As Dispositivo)
        mParent = value
        UpdateRefreshTime()
      End Set
    End Property

    Public Property Attivo() As Boolean
      Get
        Return mAttivo
      End Get
      Set(ByVal value As Boolean)

        mAttivo = value

        If value Then
          Me.SubItems(SubItemsName.StatoAttivo.ToString).Text = My.Resources.TestiCommon.Attivo
        Else
          Me.SubItems(SubItemsName.StatoAttivo.ToString).Text = My.Resources.TestiCommon.Disattivo
        End If

      End Set
    End Property

    Public Property Nome() As String
      Get
        Return Me.Text
      End Get
      Set(ByVal value As String)
        Me.Text = value
      End Set
    End Property

    Public Property Descrizione() As String
      Get
        Return mDescrizione
      End Get
      Set(ByVal value As String)
        mDescrizione = value
        Me.SubItems(SubItemsName.Descrizione.ToString).Text = mDescrizione
      End Set
    End Property

    ''' <summary>
    ''' When no explicit bad value is set, returns the current value formatted for its data type. An
    ''' undefined data-type code is first forced to TYPE_INT, which changes the stored type.
    ''' </summary>
    Public Property BadValue() As String
      Get
        If String.IsNullOrEmpty(mBadValue) Then
          If Not System.Enum.IsDefined(GetType(DriverProtocollo.ProtocolDataType), mTipoDati) Then
            mTipoDati = CType(DriverProtocollo.ProtocolDataType.TYPE_INT, Integer)
          End If
          Return GetBadValueString(CType(mTipoDati, DriverProtocollo.ProtocolDataType), mValore)
        Else
          Return mBadValue
        End If
      End Get
      Set(ByVal value As String)
        mBadValue = value
      End Set
    End Property

    Public Property HandleOPC() As Integer
      Get
        Return mHandleOPC
      End Get
      Set(ByVal value As Integer)
        mHandleOPC = value
      End Set
    End Property

    Public ReadOnly Property Key() As String
      Get
        Return mKey
      End Get
    End Property

    Public ReadOnly Property Stato() As StatoEnum
      Get
        Return mStato
      End Get
    End Property

    ''' <summary>
    ''' Gives milliseconds since the last read, capped at one hour. A tick is 100 ns, so 3600 *
    ''' 10,000,000 ticks is one hour and ticks \ 10,000 gives milliseconds; e.g. 2.5 s is 25,000,000
    ''' ticks and returns 2500. If the difference is negative because the clock moved back, the read
    ''' time is reset to MinValue, which then hits the 3,600,000 cap.
    ''' </summary>
    Public ReadOnly Property MsTrascorsi() As Integer
      Get
        Dim dif As TimeSpan = DateTime.Now.Subtract(mLastReadTime)
        If dif.Ticks < 0 Then
          mLastReadTime = Nothing
          dif = DateTime.Now.Subtract(mLastReadTime)
        End If

        If dif.Ticks > (3600 * 10000000L) Then  ' Valore dif maggiore di un'ora
          Return (3600 * 1000) ' Ore_in_ms
        End If
        Return CInt(dif.Ticks \ 10000)
      End Get
    End Property

    Public ReadOnly Property LastReadTime() As DateTime
      Get
        Return mLastReadTime
      End Get
    End Property

    ''' <summary>
    ''' Any lookup failure yields "Type Error", so a row can still be built for an unknown area
    ''' code.
    ''' </summary>
    Protected Function strTipo(ByVal tipo As Integer) As String
      Try
        Return modMain.Config.Definition.ElencoArea.FindByID(tipo).Nome
      Catch ex As Exception
        Return "Type Error"
      End Try
    End Function

    Public ReadOnly Property strTipoDati() As String
      Get
        Return modMain.Config.Definition.ElencoTipoDati.FindByID(TipoDati).Nome
      End Get
    End Property

    ''' <summary>
    ''' Invalid data-type codes become TYPE_INT before anything uses them. Each sub-item is added
    ''' with its Name before the property setter that writes to it runs, since the setters find
    ''' sub-items by name. The final ImpostaStato(Disconnesso) relies on all of them existing.
    ''' </summary>
    Public Sub New(ByVal nome As String, ByVal tipo As Integer, ByVal indirizzo As Integer, ByVal tipoDati As Integer, ByVal refreshTime As Integer, ByVal attivo As Boolean, ByVal descrizione As String, ByVal badValue As String)

      Me.Nome = nome
      mTipo = tipo
      mIndirizzo = indirizzo
      mTipoDati = tipoDati
      If Not System.Enum.IsDefined(GetType(DriverProtocollo.ProtocolDataType), mTipoDati) Then
        mTipoDati = CType(DriverProtocollo.ProtocolDataType.TYPE_INT, Integer)
      End If
      mRefreshTime = refreshTime

      ' e.g. area 3 at address 12 gives 300012 followed by the value from DriverCommon.GetID.
      mKey = mTipo.ToString & mIndirizzo.ToString("00000") & DriverCommon.GetID

      ' Inizializzazione valore e ultima lettura
      mValore = GetValoreIniziale(CType(mTipoDati, DriverProtocollo.ProtocolDataType))
      With Me.SubItems.Add(mValore.ToString)
        .Name = SubItemsName.Valore.ToString
      End With
      With Me.SubItems.Add(mRefreshTime.ToString)
        .Name = SubItemsName.RefreshTime.ToString
      End With
      With Me.SubItems.Add("??:??:??.???")
        .Name = SubItemsName.UltimaLettura.ToString
      End With
      With Me.SubItems.Add(strTipo(mTipo))
        .Name = SubItemsName.Tipo.ToString
      End With
      With Me.SubItems.Add(mIndirizzo.ToString)
        .Name = SubItemsName.Indirizzo.ToString
      End With
      With Me.SubItems.Add(strTipoDati)
        .Name = SubItemsName.TipoDati.ToString
      End With
      With Me.SubItems.Add(String.Empty)
        .Name = SubItemsName.StatoAttivo.ToString
      End With
      Me.Attivo = attivo
      With Me.SubItems.Add(String.Empty)
        .Name = SubItemsName.StatoSottoscritto.ToString
      End With
      Me.Sottoscritta = False
      With Me.SubItems.Add(String.Empty)
        .Name = SubItemsName.Descrizione.ToString
      End With
      Me.Descrizione = descrizione

      mBadValue = badValue

      ImpostaStato(StatoEnum.Disconnesso)

    End Sub

    ''' <summary>
    ''' Returns a zero of the .NET type used for each data type (Short, UShort, Integer, UInteger,
    ''' Single, Double), matching the types GetBadValue parses to; unknown codes give an empty
    ''' string.
    ''' </summary>
    Public Shared Function GetValoreIniziale(ByVal tipodati As DriverProtocollo.ProtocolDataType) As Object

      Select Case tipodati

        Case DriverProtocollo.ProtocolDataType.TYPE_BOOLEAN
          Return False
        Case DriverProtocollo.ProtocolDataType.TYPE_INT
          Return CShort(0)
        Case DriverProtocollo.ProtocolDataType.TYPE_UINT
          Return CUShort(0)
        Case DriverProtocollo.ProtocolDataType.TYPE_LONG
          Return 0
        Case DriverProtocollo.ProtocolDataType.TYPE_ULONG
          Return 0UI
        Case DriverProtocollo.ProtocolDataType.TYPE_REAL
          Return 0.0F
        Case DriverProtocollo.ProtocolDataType.TYPE_DOUBLE
          Return 0.0R
        Case Else
          Return String.Empty

      End Select

    End Function

    ''' <summary>
    ''' Builds a new variable from the configuration fields only, so it gets a fresh key, the typed
    ''' zero value and Disconnesso status; the handle, parent device and subscription are not
    ''' carried over.
    ''' </summary>
    Public Overrides Function Clone() As Object
      Return New Variabile(Me.Nome, mTipo, mIndirizzo, mTipoDati, mRefreshTime, mAttivo, mDescrizione, mBadValue)
    End Function

#Region " INI "

    Private Const chName As String = "Name"
    Private Const chType As String = "Type"
    Private Const chAddress As String = "Address"
    Private Const chDataType As String = "DataType"
    Private Const chRefreshTime As String = "RefreshTime"
    Private Const chActive As String = "Active"
    Private Const chDesc As String = "Desc"
    Private Const chBadValue As String = "BadValue"

    ''' <summary>
    ''' Writes under a section named after the runtime type plus the indexes, e.g. Variabile1-2-3
    ''' for connection 1, device 2, variable 3, then restores the section that was current before.
    ''' </summary>
    Public Sub WriteToIni(ByVal ini As INI, ByVal iConn As Integer, ByVal iDisp As Integer, ByVal iVar As Integer)

      If ini Is Nothing Then Exit Sub

      Dim iniSez As String = ini.Sezione

      ini.Sezione = Me.GetType.Name & iConn & "-" & iDisp & "-" & iVar

      ini.ScriviChiave(chName, Me.Nome)
      ini.ScriviChiave(chType, mTipo)
      ini.ScriviChiave(chAddress, mIndirizzo)
      ini.ScriviChiave(chDataType, mTipoDati)
      ini.ScriviChiave(chRefreshTime, mRefreshTime)
      ini.ScriviChiave(chActive, Me.Attivo)
      ini.ScriviChiave(chDesc, Me.Descrizione)
      ini.ScriviChiave(chBadValue, mBadValue)

      ini.Sezione = iniSez

    End Sub

    ''' <summary>
    ''' Missing keys fall back to a newly generated name, the output register area, address 1,
    ''' TYPE_INT, 1000 ms, active, and an empty description and bad value.
    ''' </summary>
    Public Shared Function ReadFromIni(ByVal ini As INI, ByVal iConn As Integer, ByVal iDisp As Integer, ByVal iVar As Integer) As Variabile

      If ini Is Nothing Then Return Nothing

      ini.Sezione = GetType(Variabile).Name & iConn & "-" & iDisp & "-" & iVar

      Dim var As New Variabile(ini.LeggiChiave(chName, "Var" & DriverCommon.GetID), _
                               ini.LeggiChiave(chType, CInt(DriverProtocollo.ProtocolArea.OutputRegister)), _
                               ini.LeggiChiave(chAddress, 1), _
                               ini.LeggiChiave(chDataType, CInt(DriverProtocollo.ProtocolDataType.TYPE_INT)), _
                               ini.LeggiChiave(chRefreshTime, 1000), _
                               ini.LeggiChiave(chActive, True), _
                               ini.LeggiChiave(chDesc, String.Empty), _
                               ini.LeggiChiave(chBadValue, String.Empty))

      var.ImpostaStato(StatoEnum.Disconnesso)

      Return var

    End Function

#End Region

    ''' <summary>
    ''' Formats with the invariant culture so the text parses back through GetBadValue; TYPE_INT and
    ''' unknown codes both format as Int16. The conversions are not guarded, so a value outside the
    ''' target range raises an exception to the caller.
    ''' </summary>
    Public Shared Function GetBadValueString(ByVal tipodati As DriverProtocollo.ProtocolDataType, ByVal value As Object) As String

      Select Case tipodati

        Case DriverProtocollo.ProtocolDataType.TYPE_BOOLEAN
          Return CBool(value).ToString(Globalization.CultureInfo.InvariantCulture)
        Case DriverProtocollo.ProtocolDataType.TYPE_UINT
          Return CType(value, UInt16).ToString(Globalization.CultureInfo.InvariantCulture)
        Case DriverProtocollo.ProtocolDataType.TYPE_LONG
          Return CInt(value).ToString(Globalization.CultureInfo.InvariantCulture)
        Case DriverProtocollo.ProtocolDataType.TYPE_ULONG
          Return CUInt(value).ToString(Globalization.CultureInfo.InvariantCulture)
        Case DriverProtocollo.ProtocolDataType.TYPE_REAL
          Return CSng(value).ToString(Globalization.CultureInfo.InvariantCulture)
        Case DriverProtocollo.ProtocolDataType.TYPE_DOUBLE
          Return CDbl(value).ToString(Globalization.CultureInfo.InvariantCulture)
        Case DriverProtocollo.ProtocolDataType.TYPE_INT
          Return CType(value, Int16).ToString(Globalization.CultureInfo.InvariantCulture)
        Case Else
          Return CType(value, Int16).ToString(Globalization.CultureInfo.InvariantCulture)

      End Select

    End Function

    ''' <summary>
    ''' Parses with the invariant culture, e.g. "1.5" as TYPE_REAL gives 1.5 whatever the system
    ''' locale. Any parse or conversion error is logged and the typed zero from GetValoreIniziale is
    ''' returned.
    ''' </summary>
    Public Shared Function GetBadValue(ByVal tipodati As DriverProtocollo.ProtocolDataType, ByVal valueStr As String) As Object

      Try
        Select Case tipodati

          Case DriverProtocollo.ProtocolDataType.TYPE_BOOLEAN
            Return CBool(valueStr)
          Case DriverProtocollo.ProtocolDataType.TYPE_UINT
            Return UInt16.Parse(valueStr, System.Globalization.CultureInfo.InvariantCulture)
          Case DriverProtocollo.ProtocolDataType.TYPE_LONG
            Return Int32.Parse(valueStr, System.Globalization.CultureInfo.InvariantCulture)
          Case DriverProtocollo.ProtocolDataType.TYPE_ULONG
            Return UInt32.Parse(valueStr, System.Globalization.CultureInfo.InvariantCulture)
          Case DriverProtocollo.ProtocolDataType.TYPE_REAL
            Return Single.Parse(valueStr, System.Globalization.CultureInfo.InvariantCulture)
          Case DriverProtocollo.ProtocolDataType.TYPE_DOUBLE
            Return Double.Parse(valueStr, System.Globalization.CultureInfo.InvariantCulture)
          Case Else
            Return Int16.Parse(valueStr, System.Globalization.CultureInfo.InvariantCulture)

        End Select

      Catch ex As Exception
        modMain.Logger.WriteException(ex.ToString)
        Return GetValoreIniziale(tipodati)
      End Try

    End Function

  End Class

End Namespace
