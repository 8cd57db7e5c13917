' Shows a dialog that creates a new Connessione or edits an existing one, and keeps the window
' position in shared fields across instances. On load it fills the combos and copies either the
' defaults (cancella) or the object's values (connToFrm) into the controls, and it locks the line
' settings while the driver is running. Every edit goes through modifica, which checks that the
' name and host are valid, that the COM port text parses, and that the name is not a duplicate,
' then enables OK and Apply. applica writes the form back: only the unlocked fields while the
' driver runs, otherwise it adds a new connection or rebuilds the OPC items of the edited one
' around frmToConn.
Imports Landador.DriverIO
Imports Landador.AssemblyVersion
Imports Landador.Configuration
Imports Landador.Driver

Namespace Finestre
Public Class frmConnessioni

    ''' <summary>
    ''' The connection being edited; Nothing for a new connection until the first apply replaces it
    ''' with the result of AggiungiConnessione.
    ''' </summary>
    Private mConnessione As Connessione
    ''' <summary>
    ''' True while no connection object exists yet; applica clears it, so a second Apply edits the
    ''' object just added instead of adding another.
    ''' </summary>
    Private mNuova As Boolean
    ''' <summary>
    ''' Set only by modifica; btnOK_Click applies only when this is True.
    ''' </summary>
    Private mModificato As Boolean
    ''' <summary>
    ''' Validity computed by the last modifica call, used by btnOK_Click.
    ''' </summary>
    Private mIsOK As Boolean
    ''' <summary>
    ''' While True, modifica returns at once, so change events raised during InitializeComponent
    ''' neither mark the form modified nor touch the buttons.
    ''' </summary>
    Private mStartup As Boolean = True
    ''' <summary>
    ''' COM ports 1 to this number are probed when the form loads.
    ''' </summary>
    Const MAX_PORT_NUM As Integer = 16
    'Error Providers
    Private EP As New ErrorProvider
    'variabili statiche
    Private Shared mLeft As Integer = -1
    Private Shared mTop As Integer = -1



    Public Sub New(ByVal conn As Connessione)
        InitializeComponent()

        'Compilazione finestra
        mConnessione = conn
        mNuova = conn Is Nothing
        ' Must run before the form is shown, because StartPosition only takes effect then.
        posizionaFinestra()
        ' From here on, control events go through modifica.
        mStartup = False
    End Sub

    Public Sub New()
        Me.New(Nothing)
    End Sub


    Private Sub posizionaFinestra()
        ' Moving to the saved position needs only one coordinate other than -1; both are written
        ' together in frm_Closing.
        If mLeft <> -1 OrElse mTop <> -1 Then
            StartPosition = FormStartPosition.Manual
            Left = mLeft
            Top = mTop
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'controlla se applicare
        If mModificato AndAlso mIsOK Then
            applica()
        End If
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btnApplica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplica.Click
        applica()
    End Sub

    Private Sub applica()
        ' A running driver allows only the fields that Load leaves enabled to be written.
        If DriverAvviato Then
            applicaDriverAvviato()
        Else
            If mNuova Then
                'Aggiunge la connessione
                mConnessione = AggiungiConnessione(getNewConn)
                'seleziona il nodo trovato o aggiunto
                If Not mConnessione Is Nothing Then
                    ' Selecting the node assumes the returned connection is already in a TreeView.
                    mConnessione.TreeView.SelectedNode = mConnessione
                End If
                ' Later applies take the edit branch on the object just added.
                mNuova = False
            Else
                'Connessione modificata
                mConnessione.RemoveOPCItems()
                For Each d As Dispositivo In mConnessione.Dispositivi
                    d.RemoveOPCVariables()
                    For Each v As Variabile In d.Variabili.Values
                        OPC.RemoveOPCItem(v)
                    Next
                Next
                ' Copies every control into the existing object.
                frmToConn()
                'ricrea gli OPCItems
                mConnessione.AddOPCItems()
                For Each d As Dispositivo In mConnessione.Dispositivi
                    d.AddOPCVariables()
                    For Each v As Variabile In d.Variabili.Values
                        OPC.AddOPCItem(v, mConnessione.Nome & "." & d.Nome & "." & v.Nome)
                    Next
                Next
            End If
        End If
        ' Recomputes validity and clears the modified flag, which also disables Apply until the
        ' next edit.
        modifica(False)
        SetModificato()
    End Sub

    Private Sub cmbTipoConnessione_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoConnessione.SelectedIndexChanged
        ' The selected index is compared with the TipiConnessione value, so the combo item order
        ' has to follow that enum.
        pnlCOM.Visible = cmbTipoConnessione.SelectedIndex = TipiConnessione.ConnCOM
        lblPortaCOM.Visible = pnlCOM.Visible
        cmbPortaCOM.Visible = pnlCOM.Visible
        pnlEthernet.Visible = Not pnlCOM.Visible
        If gbModem.Visible AndAlso Not pnlCOM.Visible Then
            'passa da com ad ethernet
            Me.Height -= 78
        ElseIf Not gbModem.Visible AndAlso pnlCOM.Visible Then
            'Passa da etherner a com
            Me.Height += 78
        End If
        gbModem.Visible = pnlCOM.Visible
    End Sub

    Private Sub initTooltip()
        TT.SetToolTip(btnOK, My.Resources.TestiCommon.btnOK)
        TT.SetToolTip(btnAnnulla, My.Resources.TestiCommon.btnAnnulla)
        TT.SetToolTip(btnHelp, My.Resources.TestiCommon.btnHelp)
        TT.SetToolTip(btnApplica, My.Resources.TestiCommon.btnApplica)

        ' Each range is both shown in the tooltip and enforced on the control; for example, the
        ' remote port accepts 1 to 65535.
        AddToolTipText(txtRemotePort, 1.ToString, UShort.MaxValue.ToString)
        txtRemotePort.Minimum = 1
        txtRemotePort.Maximum = UShort.MaxValue

        AddToolTipText(txtWatchTime, 1.ToString, 600.ToString)
        txtWatchTime.Minimum = 1
        txtWatchTime.Maximum = 600

        AddToolTipText(txtDelay, 0.ToString, 1000.ToString)
        txtDelay.Minimum = 0
        txtDelay.Maximum = 1000
    End Sub

    Private Sub AddToolTipText(ByVal c As Control, ByVal min As String, ByVal max As String)
        ' Appends the range to whatever tooltip the control already has, for example " (1-600)".
        TT.SetToolTip(c, TT.GetToolTip(c) & " (" & min & "-" & max & ")")
    End Sub

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Icona finestra
        Me.Icon = AssemblyVersion.Icon

        ' Tooltips and limits are set before cancella or connToFrm assign values, so those values
        ' are checked against the final Minimum and Maximum.
        initTooltip()
        'Init combo box
        CaricaCombo(cmbTipoConnessione, Config.TipoConnessione)
        CaricaCombo(cmbBaudrate, Config.Baudrate)
        CaricaCombo(cmbParità, Config.Parity)
        cmbDataBits.Items.Add("7")
        cmbDataBits.Items.Add("8")
        cmbStopBits.Items.Add("1")
        cmbStopBits.Items.Add("2")

        ' A new connection gets the defaults, and an existing one gets its stored values.
        If mNuova Then
            cancella()
        Else
            connToFrm()
        End If
        txtNome.Focus()

        ' With the driver running, the name, line and modem settings stay locked.
        If DriverAvviato Then
            txtNome.Enabled = False
            txtRemoteHost.Enabled = False
            txtRemotePort.Enabled = False
            cmbTipoConnessione.Enabled = False
            cmbPortaCOM.Enabled = False
            cmbBaudrate.Enabled = False
            cmbDataBits.Enabled = False
            cmbStopBits.Enabled = False
            cmbParità.Enabled = False
            chkIsGPRS.Enabled = False
            chkModemEnabled.Enabled = False
            txtModemMaxTime.Enabled = False
            txtModemTelephon.Enabled = False
        Else
            'Init Porte COM aperte
            For i As Integer = 1 To MAX_PORT_NUM
                ' Only ports reported as available become list items. A saved port that is not
                ' listed still shows, because connToFrm sets the Text.
                If RS232.IsPortAvailable(i) Then
                    cmbPortaCOM.Items.Add(i)
                End If
            Next
            ' Choosing a type makes sense only when more than one is loaded.
            cmbTipoConnessione.Enabled = cmbTipoConnessione.Items.Count() > 1
        End If
    End Sub

    Private Sub eventiValidating(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.TextChanged, txtRemoteHost.TextChanged
        ' Controls that are not RegExTextBox2 skip the error icon but still count as an edit.
        Dim cntrl As Controlli.RegExTextBox2 = TryCast(sender, Controlli.RegExTextBox2)
        If Not cntrl Is Nothing Then
            If cntrl.IsValid Then
                EP.SetError(cntrl, String.Empty)
            Else
                EP.SetError(cntrl, cntrl.GetErrorMessage)
            End If
        End If
        modifica(True)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Each line type has its own help topic.
        If cmbTipoConnessione.SelectedIndex = TipiConnessione.ConnCOM Then
            HTMLHelp.VisualizzaTopic("ConnessioniR.htm", Nothing)
        Else
            HTMLHelp.VisualizzaTopic("Connessioni.htm", Nothing)
        End If
    End Sub

    Private Sub textbox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.Enter, txtDescrizione.Enter
        DirectCast(sender, TextBox).SelectAll()
    End Sub

    Private Sub frm_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Saved on every close, whatever the DialogResult.
        mLeft = Left
        mTop = Top
    End Sub

    Private Sub cancella()
        ' Defaults: COM1, port 502, 19200 baud, 8 data bits, 1 stop bit, first parity entry. The
        ' modem fields are not reset here.
        cmbPortaCOM.Text = "1"
        txtNome.Text = String.Empty
        txtDescrizione.Text = String.Empty
        txtRemoteHost.Text = "Server"
        txtRemotePort.Value = 502
        txtWatchTime.Value = 30
        txtDelay.Value = 0
        cmbTipoConnessione.SelectedIndex = 0
        cmbBaudrate.SelectedItem = "19200"
        cmbDataBits.SelectedItem = "8"
        cmbStopBits.SelectedItem = "1"
        cmbParità.SelectedIndex = 0
        chkIsGPRS.Checked = False
    End Sub

    Private Sub applicaDriverAvviato()
        With mConnessione
            ' Name, line and modem settings are left untouched, matching the controls that Load
            ' disabled.
            .WatchTime = txtWatchTime.Value
            .Delay = txtDelay.Value
            .Descrizione = txtDescrizione.Text
        End With
    End Sub

    Private Sub frmToConn()
        'controllo esterno allo switch per salvaguardare il valore di txtStopBits (non assumibile in case statement)
        Dim s As StopBitEnum
        ' Any selection other than "1", including none, maps to two stop bits.
        If CStr(cmbStopBits.SelectedItem) = "1" Then s = StopBitEnum.One Else s = StopBitEnum.Two
        With mConnessione
            .Nome = txtNome.Text
            .TipoConnessione = cmbTipoConnessione.SelectedIndex()
            .PortaRemota = txtRemotePort.Value
            .HostRemoto = txtRemoteHost.Text
            .IsGPRS = chkIsGPRS.Checked
            .WatchTime = txtWatchTime.Value
            .Delay = txtDelay.Value
            .BaudRate = cmbBaudrate.SelectedItem
            .DataBits = cmbDataBits.SelectedItem
            .StopBits = s
            .Parità = cmbParità.SelectedIndex()
            ' modifica keeps OK and Apply disabled while this text does not parse, so applica is
            ' only reached with a numeric port.
            .PortaCOM = Integer.Parse(cmbPortaCOM.Text)
            .Descrizione = txtDescrizione.Text
            .ModemEnabled = chkModemEnabled.Checked
            .ModemTimeout = txtModemMaxTime.Value
            .ModemTelephon = txtModemTelephon.Text
        End With
    End Sub

    Private Sub connToFrm()
        With mConnessione
            ' Set through Text rather than SelectedItem, so a port missing from the available list
            ' still shows.
            cmbPortaCOM.Text = .PortaCOM.ToString
            txtNome.Text = .Nome
            txtDescrizione.Text = .Descrizione
            txtRemoteHost.Text = .HostRemoto
            txtRemotePort.Value = .PortaRemota
            chkIsGPRS.Checked = .IsGPRS
            txtWatchTime.Value = .WatchTime
            txtDelay.Value = .Delay
            cmbTipoConnessione.SelectedIndex = .TipoConnessione
            cmbBaudrate.SelectedItem = .BaudRate.ToString
            cmbDataBits.SelectedItem = .DataBits.ToString
            If .StopBits = StopBitEnum.One Then
                cmbStopBits.SelectedItem = "1"
            Else
                cmbStopBits.SelectedItem = "2"
            End If
            cmbParità.SelectedIndex = .Parità
            chkModemEnabled.Checked = .ModemEnabled
            txtModemMaxTime.Value = .ModemTimeout
            txtModemTelephon.Text = .ModemTelephon
        End With
        ' Loading values fires change events that set the modified flag; this call clears it
        ' again.
        modifica(False)
    End Sub

    Private Function getNewConn() As Connessione
        Dim conn As New Connessione
        'trasferisce dalla finestra all'oggetto
        Dim s As StopBitEnum 'controllo esterno allo switch per salvaguardare il valore di txtStopBits (non assumibile in case statement)
        If CStr(cmbStopBits.SelectedItem) = "1" Then s = StopBitEnum.One Else s = StopBitEnum.Two
        With conn
            .Nome = txtNome.Text
            .TipoConnessione = cmbTipoConnessione.SelectedIndex()
            .PortaRemota = txtRemotePort.Text
            .HostRemoto = txtRemoteHost.Text
            .IsGPRS = chkIsGPRS.Checked
            .WatchTime = txtWatchTime.Value
            .Delay = txtDelay.Value
            .BaudRate = cmbBaudrate.SelectedItem
            .DataBits = cmbDataBits.SelectedItem
            .StopBits = s
            .Parità = cmbParità.SelectedIndex()
            .PortaCOM = Integer.Parse(cmbPortaCOM.Text)
            .Descrizione = txtDescrizione.Text
            .ModemEnabled = chkModemEnabled.Checked
            .ModemTimeout = txtModemMaxTime.Value
            .ModemTelephon = txtModemTelephon.Text
            ' This timeout is set only when a connection is created; editing an existing one
            ' leaves it as it is.
            .ReadIntervalTimeout = 5
        End With
        Return conn
    End Function


    Private Sub modifica(ByVal val As Boolean)
        'se mStartup =true esce
        If mStartup Then
            Return
        Else
            mModificato = val
        End If
        ' Validity starts from the two regex text boxes, and further checks can only clear it.
        Dim isOK As Boolean = txtNome.IsValid AndAlso txtRemoteHost.IsValid
        'Controllo campi comuni
        'porta com selezionata
        Try
            ' Parsed only as a test; non-numeric text makes the form invalid.
            Dim i As Integer = Integer.Parse(cmbPortaCOM.Text)
        Catch
            isOK = False
        End Try
        If mNuova Then
            'in caso di nuova connessione aggiungo solo il controllo
            'che il nuovo nome non sia gia' presente in qualche
            'connessione
            isOK = isOK AndAlso Not IsPresent(txtNome.Text)
        Else
            'se il nome è stato cambiato ricontrolla
            If txtNome.Text <> mConnessione.Nome Then
                isOK = isOK AndAlso Not IsPresent(txtNome.Text)
            End If
        End If
        Me.mIsOK = isOK
        btnOK.Enabled = isOK
        ' OK needs only validity, while Apply also needs an unapplied change.
        btnApplica.Enabled = isOK AndAlso val
    End Sub

    ''' <summary>
    ''' cmbTipoConnessione.SelectedIndexChanged is also handled by
    ''' cmbTipoConnessione_SelectedIndexChanged, so layout and validation both run on one change.
    ''' </summary>
    Private Sub controlChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoConnessione.SelectedIndexChanged, txtDescrizione.TextChanged, cmbPortaCOM.SelectedIndexChanged, cmbBaudrate.SelectedIndexChanged, cmbDataBits.SelectedIndexChanged, cmbStopBits.SelectedIndexChanged, cmbParità.SelectedIndexChanged, txtDelay.ValueChanged, txtModemMaxTime.ValueChanged, txtRemotePort.ValueChanged, txtWatchTime.ValueChanged, chkIsGPRS.CheckedChanged, chkModemEnabled.CheckedChanged, cmbPortaCOM.TextChanged, txtModemTelephon.TextChanged
        modifica(True)
    End Sub

    Private Sub txtModemTelephon_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtModemTelephon.TextChanged
        'Se modem telephon length=0 disabilitare checkbox
        If txtModemTelephon.Text.Length() = 0 Then
            chkModemEnabled.Checked = False
            chkModemEnabled.Enabled = False
        Else
            chkModemEnabled.Enabled = True
        End If
    End Sub

End Class
End Namespace
