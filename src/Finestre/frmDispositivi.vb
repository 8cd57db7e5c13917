' Dialog for creating a new device on a connection or editing an existing one. The constructor
' picks the mode: a Nothing device means new. On load, the fields get either defaults from
' cancella or the device's values from dispToFrm. Every edit goes through modifica, which
' recomputes validity, including name uniqueness within the connection, and enables OK and Apply.
' applica then either adds a device built by getNewDisp or writes the fields back into the
' existing one. While the driver is running, only the fields handled by applicaDriverAvviato stay
' editable. The window position is kept in shared fields, so the next instance opens where the
' last one closed.
Imports Landador.Driver
Imports Landador.Controlli
Imports Landador.RegularExpressions
Imports Landador.modMain
Imports System.ComponentModel

Namespace Finestre
    Public Class frmDispositivi
        Private mDispositivo As Dispositivo
        Private mConnessione As Connessione
        ''' <summary>
        ''' True while the dialog is creating a device; it turns False once AggiungiDispositivo
        ''' returns a device.
        ''' </summary>
        Private mNuova As Boolean
        ''' <summary>
        ''' mModificato marks edits not yet applied; mIsOK caches the validity last computed by
        ''' modifica.
        ''' </summary>
        Private mModificato As Boolean
        Private mIsOK As Boolean
        Private EP As ErrorProvider = New ErrorProvider
        ''' <summary>
        ''' Shared by all instances; -1 in both means no dialog has closed yet, so the designer
        ''' start position is kept.
        ''' </summary>
        Private Shared mLeft As Integer = -1
        Private Shared mTop As Integer = -1

        Public Sub New(ByVal conn As Connessione, ByVal disp As Dispositivo)
            ' Chiamata richiesta da Progettazione Windows Form.
            InitializeComponent()

            ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
            mConnessione = conn
            mDispositivo = disp
            mNuova = disp Is Nothing
            posizionaFinestra()
        End Sub
        Public Sub New(ByVal conn As Connessione)
            Me.New(conn, Nothing)
        End Sub

        Private Sub posizionaFinestra()
            If mLeft = -1 AndAlso mTop = -1 Then Return
            Me.StartPosition = FormStartPosition.Manual
            Me.Left = mLeft
            Me.Top = mTop
        End Sub
        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
            ' OK applies only when there are pending edits and the fields are valid; otherwise it
            ' just closes with an OK result.
            If mModificato AndAlso mIsOK Then
                applica()
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End Sub
        Private Sub btnApplica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplica.Click
            applica()
        End Sub
        Private Sub applica()
            ' With the driver running, only the runtime parameters are written; name, address and
            ' swap options stay as they are.
            If DriverAvviato Then
                applicaDriverAvviato()
            ElseIf mNuova Then
                mDispositivo = mConnessione.AggiungiDispositivo(getNewDisp)
                ' The tree node is selected only when AggiungiDispositivo returned a device;
                ' without one the dialog stays on a new device.
                If Not mDispositivo Is Nothing Then
                    'SelectNode
                    mDispositivo.TreeView.SelectedNode = mDispositivo
                End If
                ' If the add returns no device, the dialog stays in new mode, so the next Apply
                ' tries to add again.
                mNuova = mDispositivo Is Nothing
            Else 'Variabile esistente
                With mDispositivo
                    Dim var As Variabile
                    ' Compared before Nome is overwritten below, so the check still sees the old
                    ' name.
                    Dim nomeCambiato As Boolean = (txtNome.Text <> .Nome)

                    If nomeCambiato Then
                        ' OPC items are removed under the old name here and re-added under the new
                        ' path afterwards, for example "Conn1.Disp2.Var3".
                        For Each var In mDispositivo.Variabili.Values
                            OPC.RemoveOPCItem(var)
                        Next
                    End If

                    ' RemoveOPCVariables and AddOPCVariables bracket the property changes, so the
                    ' variables are re-added with the new name, address and swap settings.
                    .RemoveOPCVariables()
                    .Nome = txtNome.Text
                    .Indirizzo = txtIndirizzo.Text
                    .SwapByte = chkSwapByte.Checked
                    .SwapWord = chkSwapWord.Checked
                    .SwapDword = chkSwapDword.Checked
                    .Is_uRTU_PC = chkuRTU_PC.Checked
                    .Is_uRTU_GP = chkuRTU_GP.Checked
                    .AddOPCVariables()
                    ' Writes the runtime fields shared with the driver-running path.
                    applicaDriverAvviato()

                    If nomeCambiato Then
                        For Each var In mDispositivo.Variabili.Values
                            OPC.AddOPCItem(var, mDispositivo.Connessione.Nome + "." + mDispositivo.Nome + "." + var.Nome)
                        Next
                    End If
                End With
            End If

            ' Clears the pending flag last, because the rounding in applicaDriverAvviato changes
            ' txtMaxByteData and its TextChanged handler sets the flag back to True.
            modifica(False)
            SetModificato()
        End Sub

        Private Sub initTooltip()
            ' Init button tooltip
            TT.SetToolTip(btnOK, My.Resources.TestiCommon.btnOK)
            TT.SetToolTip(btnAnnulla, My.Resources.TestiCommon.btnAnnulla)
            TT.SetToolTip(btnHelp, My.Resources.TestiCommon.btnHelp)
            TT.SetToolTip(btnApplica, My.Resources.TestiCommon.btnApplica)

            ' Init field tooltip
            Me.addToolTipText(txtIndirizzo, 0.ToString, 255.ToString)
            txtIndirizzo.MinValue = 0.ToString
            txtIndirizzo.MaxValue = 255.ToString

            ' Retries can be chosen from 0 to 8; a stored value outside that range matches no item
            ' when dispToFrm selects it.
            For i As Integer = 0 To 8
                Me.cmbMaxRetries.Items.Add(i.ToString)
            Next

            Me.addToolTipText(txtTimeout, 0.ToString, 120000.ToString)
            txtTimeout.MinValue = 0.ToString
            txtTimeout.MaxValue = 120000.ToString

            Me.addToolTipText(txtWatchTime, 1.ToString, 600.ToString)
            txtWatchTime.MinValue = 1.ToString
            txtWatchTime.MaxValue = 600.ToString

            Me.addToolTipText(txtMaxByteData, 2.ToString, 250.ToString)
            txtMaxByteData.MinValue = 2.ToString
            txtMaxByteData.MaxValue = 250.ToString

            Me.addToolTipText(txtRefreshTime, 0.ToString, 604800000.ToString)
            txtRefreshTime.MinValue = 0.ToString
            txtRefreshTime.MaxValue = 604800000.ToString
        End Sub
        Private Sub addToolTipText(ByVal c As Control, ByVal min As String, ByVal max As String)
            ' Appends the range to the existing tooltip, so a tooltip "Timeout" becomes "Timeout
            ' (0-120000)"; initTooltip runs once per Load, so nothing is appended twice.
            TT.SetToolTip(c, TT.GetToolTip(c) + " (" + min + "-" + max + ")")
        End Sub

        Private Sub form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Me.Icon = AssemblyVersion.Icon
            initTooltip()

            ' A new device gets default values; an existing one is copied into the fields.
            If mNuova Then
                cancella()
            Else
                dispToFrm()
            End If

            txtNome.Focus()

            ' These are the same fields that applica skips while the driver runs, so disabling
            ' them keeps the UI consistent with what is saved.
            If DriverAvviato Then
                txtNome.Enabled = False
                txtIndirizzo.Enabled = False
                Me.chkSwapByte.Enabled = False
                Me.chkSwapDword.Enabled = False
                Me.chkSwapWord.Enabled = False
                Me.chkuRTU_GP.Enabled = False
                Me.chkuRTU_PC.Enabled = False
            End If
        End Sub

        ''' <summary>
        ''' Wired only to RegExTextBox2 controls, which the cast requires; the error icon shows the
        ''' box's own message until its text is valid again.
        ''' </summary>
        Private Sub eventiValidating(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxByteData.TextChanged, txtWatchTime.TextChanged, txtTimeout.TextChanged, txtNome.TextChanged, txtIndirizzo.TextChanged, txtRefreshTime.TextChanged
            Dim c As RegExTextBox2 = CType(sender, RegExTextBox2)

            If c.IsValid Then
                EP.SetError(c, String.Empty)
            Else
                EP.SetError(c, c.GetErrorMessage())
            End If

            modifica(True)
        End Sub

        Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
            HTMLHelp.VisualizzaTopic(Me.Tag.ToString, Nothing)
        End Sub

        Private Sub textbox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefreshTime.Enter, txtMaxByteData.Enter, txtWatchTime.Enter, txtTimeout.Enter, txtIndirizzo.Enter, txtDescrizione.Enter
            CType(sender, TextBox).SelectAll()
        End Sub


        Private Sub frm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
            ' Saved for the next instance, which posizionaFinestra places at this position.
            mLeft = Me.Left
            mTop = Me.Top
        End Sub

        ''' <summary>
        ''' The swap check boxes are not reset, so a new device keeps their designer state.
        ''' </summary>
        Private Sub cancella()
            txtNome.Text = String.Empty
            txtDescrizione.Text = String.Empty
            txtIndirizzo.Text = "0"
            cmbMaxRetries.SelectedItem = "3"
            txtTimeout.Text = "1000"
            txtWatchTime.Text = "30"
            txtMaxByteData.Text = "100"
            chkAttivo.Checked = True
            chkEnableRefreshTime.Checked = False
            txtRefreshTime.Text = "1000"
            chkuRTU_GP.Checked = False
            chkuRTU_PC.Checked = False
        End Sub
        Private Sub applicaDriverAvviato()
            With mDispositivo
                .Retries = Integer.Parse(Me.cmbMaxRetries.SelectedItem.ToString)
                .Timeout = Integer.Parse(Me.txtTimeout.Text)
                .WatchTime = Integer.Parse(Me.txtWatchTime.Text)
                ' Rounds down to an even count with integer division, for example 101 \ 2 * 2 =
                ' 100, and shows the result in the box; the minimum of 2 keeps the result at 2 or
                ' more.
                txtMaxByteData.Text = ((Integer.Parse(txtMaxByteData.Text) \ 2) * 2).ToString
                .MaxByteData = Integer.Parse(Me.txtMaxByteData.Text)
                .Descrizione = Me.txtDescrizione.Text
                .Attivo = Me.chkAttivo.Checked
                .EnableRefreshTime = Me.chkEnableRefreshTime.Checked
                .RefreshTime = Integer.Parse(Me.txtRefreshTime.Text)
            End With
        End Sub
        Private Function getNewDisp() As Dispositivo
            ' Builds a separate object from every field and leaves mDispositivo untouched; applica
            ' passes it to AggiungiDispositivo.
            Dim d As New Dispositivo

            With d
                .Nome = txtNome.Text
                .Indirizzo = Integer.Parse(txtIndirizzo.Text)
                .Retries = Integer.Parse(cmbMaxRetries.SelectedItem.ToString)
                .Timeout = Integer.Parse(txtTimeout.Text)
                .WatchTime = Integer.Parse(txtWatchTime.Text)
                .MaxByteData = Integer.Parse(txtMaxByteData.Text)
                .Attivo = chkAttivo.Checked
                .Descrizione = txtDescrizione.Text()
                .SwapByte = chkSwapByte.Checked
                .SwapWord = chkSwapWord.Checked
                .SwapDword = chkSwapDword.Checked
                .EnableRefreshTime = Me.chkEnableRefreshTime.Checked
                .RefreshTime = Integer.Parse(Me.txtRefreshTime.Text)
                .Is_uRTU_GP = chkuRTU_GP.Checked
                .Is_uRTU_PC = chkuRTU_PC.Checked
            End With

            Return d
        End Function
        Private Sub dispToFrm()
            With mDispositivo
                txtNome.Text = .Nome
                txtDescrizione.Text = .Descrizione
                txtIndirizzo.Text = .Indirizzo.ToString
                cmbMaxRetries.SelectedItem = .Retries.ToString
                txtTimeout.Text = .Timeout.ToString
                txtWatchTime.Text = .WatchTime.ToString
                txtMaxByteData.Text = .MaxByteData.ToString
                chkAttivo.Checked = .Attivo
                chkEnableRefreshTime.Checked = .EnableRefreshTime
                txtRefreshTime.Text = .RefreshTime.ToString()
                chkSwapByte.Checked = .SwapByte
                chkSwapWord.Checked = .SwapWord
                chkSwapDword.Checked = .SwapDword
                chkuRTU_GP.Checked = .Is_uRTU_GP
                chkuRTU_PC.Checked = .Is_uRTU_PC
            End With

            ' Filling the fields fires the change handlers, which mark the form as modified;
            ' resetting here leaves Apply disabled when the dialog opens.
            modifica(False)
        End Sub

        Private Sub controlChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescrizione.TextChanged, chkAttivo.CheckedChanged, cmbMaxRetries.SelectedIndexChanged, chkEnableRefreshTime.CheckedChanged, chkSwapByte.CheckedChanged, chkSwapDword.CheckedChanged, chkSwapWord.CheckedChanged
            modifica(True)
        End Sub

        ''' <summary>
        ''' val sets the pending flag. Validity needs all six checked boxes to be valid and the name
        ''' to be unused in the connection. For an existing device, the name is only checked when it
        ''' differs, so the device's own name doesn't count as a duplicate. OK needs validity only,
        ''' and Apply needs validity plus pending edits.
        ''' </summary>
        Private Sub modifica(ByVal val As Boolean)
            mModificato = val
            Dim ok As Boolean = txtNome.IsValid AndAlso txtIndirizzo.IsValid AndAlso txtTimeout.IsValid AndAlso txtWatchTime.IsValid AndAlso txtMaxByteData.IsValid AndAlso txtRefreshTime.IsValid

            If mNuova Then
                ok = ok AndAlso Not mConnessione.IsPresent(txtNome.Text)
            Else
                If txtNome.Text <> mDispositivo.Nome Then
                    ok = ok AndAlso Not mConnessione.IsPresent(txtNome.Text)
                End If
            End If

            mIsOK = ok
            btnOK.Enabled = ok
            btnApplica.Enabled = ok AndAlso val
        End Sub

        Private Sub chkuRTU_GP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkuRTU_GP.CheckedChanged
            ' The two uRTU options are mutually exclusive. Unchecking the other one raises its
            ' handler, which finds only one option checked and just marks the form as modified.
            If chkuRTU_GP.Checked AndAlso chkuRTU_PC.Checked Then chkuRTU_PC.Checked = False
            modifica(True)
        End Sub

        Private Sub chkuRTU_PC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkuRTU_PC.CheckedChanged
            If chkuRTU_GP.Checked AndAlso chkuRTU_PC.Checked Then chkuRTU_GP.Checked = False
            modifica(True)
        End Sub
    End Class
End Namespace
