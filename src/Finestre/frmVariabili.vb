' Lets the user create or edit one variable of a device, and step through the device's other
' variables with a scrollbar. Form_Load fills the area combo from configuration, which refills the
' data-type combo and sets the address limits; it then either loads defaults or copies the
' variable into the controls. Every edit goes through modifica, which records pending changes and
' enables OK and Apply from field validity and name uniqueness. applica writes the controls back,
' then refreshes the main list and the scrollbar. The window position is kept in shared fields, so
' the next instance reopens where the last one closed.
Imports Landador.Driver
Imports Landador.Driver.DriverProtocollo
Imports Landador.Controlli

Namespace Finestre
Public Class frmVariabili
    ''' <summary>
    ''' Shared by all instances; while both are -1, no position has been saved and the default start
    ''' position is kept.
    ''' </summary>
    Private Shared mLeft As Integer = -1
    Private Shared mTop As Integer = -1

    Private mDispositivo As Dispositivo
    Private mVariabile As Variabile
    ''' <summary>
    ''' True until the first apply of a new variable; it decides whether applica removes an old
    ''' variable and how name uniqueness is checked.
    ''' </summary>
    Private mNuova As Boolean
    Private mArea As Integer
    Private mTipoDato As DefinitionDS.TipoDatiRow

    Private ValAmmessi As String = My.Resources.TestiCommon.ValoriAmmessi
    ''' <summary>
    ''' mModificato marks unapplied edits and mIsOK holds the last result of modifica; OK and
    ''' scrolling apply changes only when both are true.
    ''' </summary>
    Private mModificato As Boolean
    Private mIsOK As Boolean
    Private mEP As New ErrorProvider

#Region " creazione & distruzione finestra "
    Sub New(ByVal disp As Dispositivo, ByVal var As Variabile)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Mono has no OleDb: the finalizers of the designer's two unused OleDbCommand objects throw
        ' "OleDb is not implemented" and end the process at a later garbage collection.
        GC.SuppressFinalize(OleDbCommand1)
        GC.SuppressFinalize(OleDbCommand2)

        'Add any initialization after the InitializeComponent() call

        mDispositivo = disp
        mVariabile = var
        mNuova = var Is Nothing
        ' Done in the constructor because StartPosition only takes effect before the form is
        ' shown.
        posizionaFinestra()
    End Sub

    Sub New(ByVal disp As Dispositivo)
        Me.New(disp, Nothing)
    End Sub

    Private Sub posizionaFinestra()
        If mLeft = -1 AndAlso mTop = -1 Then
            Exit Sub
        End If
        Me.StartPosition = FormStartPosition.Manual
        Me.Left = mLeft
        Me.Top = mTop
    End Sub
#End Region

#Region " eventi frm "
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' With no pending valid edits, OK just closes with DialogResult OK.
        If mModificato AndAlso mIsOK Then
            applica()
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnApplica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplica.Click
        applica()
    End Sub

    Private Sub applica()
        Dim nuovaVar As Variabile

        ' When DriverAvviato is true, the key fields are disabled, so only refresh time, active
        ' flag and description are written into the existing object.
        If DriverAvviato Then
            applicaDriverAvviato()
        Else
            Dim tipo As DriverProtocollo.ProtocolDataType = CInt(cmbTipoDati.SelectedValue)
            ' Parses the bad value for the selected data type and formats it back, so getNewVar
            ' reads normalised text.
            Me.txtBadValue.Text = Variabile.GetBadValueString(tipo, Variabile.GetBadValue(tipo, txtBadValue.Text))

            nuovaVar = getNewVar()

            ' An existing variable is replaced, not changed: it is removed from the device by its
            ' old key and from OPC before mVariabile is overwritten.
            If Not mNuova Then
                mDispositivo.Variabili.Remove(mVariabile.Key)
                OPC.RemoveOPCItem(mVariabile)
            End If

            mVariabile = nuovaVar
            mDispositivo.AggiungiVariabile(mVariabile)

            ' Later applies then replace this variable instead of adding it a second time.
            mNuova = False
        End If

        modifica(False)
        SetModificato()
        FormMain.AggiornaLV_Variabili()

        mVariabile.Selected = True
        sb.Minimum = 0
        ' The range covers the device's variables; with 3 variables it is 0 to 2, and Value
        ' becomes the variable's Index.
        sb.Maximum = mDispositivo.Variabili.Count - 1
        sb.Value = mVariabile.Index
        If mDispositivo.Variabili.Count > 1 Then
            sb.Visible = True
        End If
    End Sub

    Private Sub initTooltip()
        TT.SetToolTip(btnOK, My.Resources.TestiCommon.btnOK)
        TT.SetToolTip(btnApplica, My.Resources.TestiCommon.btnApplica)
        TT.SetToolTip(btnAnnulla, My.Resources.TestiCommon.btnAnnulla)
        TT.SetToolTip(btnHelp, My.Resources.TestiCommon.btnHelp)
        ' Appends the allowed range to the designer's tooltip, e.g. "(0-604800000)", and uses the
        ' same limits for validation.
        addToolTipText(txtRefreshTime, 0.ToString(), 604800000.ToString())
        txtRefreshTime.MinValue = 0.ToString()
        txtRefreshTime.MaxValue = 604800000.ToString()
    End Sub

    Private Sub addToolTipText(ByVal c As Control, ByVal min As String, ByVal max As String)
        TT.SetToolTip(c, TT.GetToolTip(c) & " (" & min & "-" & max & ")")
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Icon = AssemblyVersion.Icon
        initTooltip()

        Dim r As DefinitionDS.TipoDatiRow
        ' Configuration rows can repeat an area, so FindByID_Tipo keeps each area once.
        For Each r In Config.TipoDatiFindByIDTipoPLC(0)
            If objDsTipi.Tipo.FindByID_Tipo(r.IDArea) Is Nothing Then
                objDsTipi.Tipo.AddTipoRow(r.IDArea, r.ElencoAreaRow.Nome)
            End If
        Next

        ' Called directly to fill the data-type combo for the initially selected area.
        Me.cmbTipo_SelectedIndexChanged(Nothing, Nothing)

        If mNuova Then
            cancella()
            ' Setting the area raises cmbTipo_SelectedIndexChanged, which refills the data types.
            cmbTipo.SelectedValue = CInt(DriverProtocollo.ProtocolArea.OutputRegister)
        Else
            varToFrm()
        End If

        txtNome.Focus()

        'variabili già esistenti non si possono modificare quando il driver è avviato
        If DriverAvviato Then
            txtNome.Enabled = False
            txtIndirizzo.Enabled = False
            cmbTipo.Enabled = False
            cmbTipoDati.Enabled = False
            txtBadValue.Enabled = False
        End If

        With sb
            .Minimum = 0
            .Maximum = mDispositivo.Variabili.Count - 1
            ' Hidden for a new variable, which has no index in the list yet.
            If Not mNuova AndAlso mDispositivo.Variabili.Count > 0 Then
                .Visible = True
                .Value = mVariabile.Index
            End If
        End With

        If mDispositivo.EnableRefreshTime Then
            txtRefreshTime.BackColor = Color.AliceBlue
        End If
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        Dim r As DefinitionDS.TipoDatiRow

        ' Data types come only from rows for PLC type 0 and the selected area.
        objDsTipi.TipoDati.Clear()
        mArea = cmbTipo.SelectedValue

        For Each r In Config.TipoDatiFindByIDTipoPLCIDTipoArea(0, mArea)
            If objDsTipi.TipoDati.FindByID_TipoDati(r.IDTipoDati) Is Nothing Then
                objDsTipi.TipoDati.AddTipoDatiRow(r.IDTipoDati, r.ElencoTipoDatiRow.Nome)
            End If
        Next
        ' Mono's binding leaves the refilled list with no row selected, where .NET selects the first.
        If cmbTipoDati.SelectedIndex = -1 AndAlso cmbTipoDati.Items.Count > 0 Then cmbTipoDati.SelectedIndex = 0

        ' Called explicitly so the address limits follow the new area even when the data-type
        ' index did not change.
        cmbTipoDati_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub cmbTipoDati_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoDati.SelectedIndexChanged
        ' Null while the list is empty or being rebound.
        If cmbTipoDati.SelectedValue Is Nothing Then
            Exit Sub
        End If

        Dim tipoDati As DriverProtocollo.ProtocolDataType = CInt(cmbTipoDati.SelectedValue)

        ' The row for this data type, area and PLC type 0 supplies MinAddress and MaxAddress for
        ' the address box and its tooltip.
        mTipoDato = Config.Definition.TipoDati.FindByIDTipoDatiIDAreaIDTipoPLC( _
                                                tipoDati, mArea, 0)

        Me.txtIndirizzo.MinValue = mTipoDato.MinAddress.ToString()
        Me.txtIndirizzo.MaxValue = mTipoDato.MaxAddress.ToString()
        TT.SetToolTip(txtIndirizzo, ValAmmessi & mTipoDato.MinAddress & "-" & mTipoDato.MaxAddress)

        ' Reparses the bad value for the new type, so its text matches the selected data type.
        txtBadValue.Text = Variabile.GetBadValueString(tipoDati, Variabile.GetBadValue(tipoDati, txtBadValue.Text))
        ' Revalidates the address against the new limits; this also marks the form modified.
        EventiValidating(txtIndirizzo, Nothing)
    End Sub

    Private Sub Textbox_Enter(ByVal sender As Object, _
                           ByVal e As System.EventArgs) Handles txtNome.Enter, _
                                                               txtDescrizione.Enter, _
                                                               txtIndirizzo.Enter, _
                                                               txtRefreshTime.Enter
        ' Selecting everything on entry makes typing replace the old value.
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        HTMLHelp.VisualizzaTopic(Tag.ToString(), Nothing)
    End Sub

    Private Sub sb_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles sb.Scroll
        ' Pending valid edits are applied before moving to another variable.
        If mModificato AndAlso mIsOK Then
            btnApplica_Click(Nothing, Nothing)
        End If

        mVariabile.Selected = False
        ' e.NewValue indexes the main list view, so scrollbar positions follow that list's order.
        mVariabile = CType(FormMain.lvVariabili.Items(e.NewValue), Variabile)
        mVariabile.Selected = True

        varToFrm()
    End Sub

    Private Sub frm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Saved here and reused by posizionaFinestra in the next instance.
        mLeft = Me.Left
        mTop = Me.Top
    End Sub

    Private Sub EventiValidating(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.TextChanged, txtIndirizzo.TextChanged, txtRefreshTime.TextChanged, txtBadValue.TextChanged
        ' Only RegExTextBox2 senders get an error icon, but any change marks the form modified.
        If TypeOf sender Is RegExTextBox2 Then
            Dim txt As RegExTextBox2 = CType(sender, RegExTextBox2)
            If txt.IsValid() Then
                mEP.SetError(txt, String.Empty)
            Else
                mEP.SetError(txt, txt.GetErrorMessage())
            End If
        End If
        modifica(True)
    End Sub

    Private Sub cancella()
        Me.txtNome.Text = ""
        Me.txtDescrizione.Text = ""
        ' Defaults for a new variable: address 1, refresh time 1000, active.
        Me.txtIndirizzo.Text = "1"
        Me.txtRefreshTime.Text = "1000"
        Me.chkAttivo.Checked = True
    End Sub
#End Region

#Region " manipolaz. dati "
    Private Sub applicaDriverAvviato()
        Dim var As Variabile = mVariabile
        ' Integer.Parse throws on text that is not a number.
        var.RefreshTime = Integer.Parse(txtRefreshTime.Text)
        var.Attivo = chkAttivo.Checked
        var.Descrizione = txtDescrizione.Text
    End Sub

    Private Function getNewVar() As Variabile
        Return New Variabile(txtNome.Text, CInt(cmbTipo.SelectedValue), _
            Integer.Parse(txtIndirizzo.Text), CInt(cmbTipoDati.SelectedValue), _
            Integer.Parse(txtRefreshTime.Text), chkAttivo.Checked, _
            txtDescrizione.Text, txtBadValue.Text)
    End Function

    Private Sub varToFrm()
        Dim var As Variabile = mVariabile
        Me.txtNome.Text = var.Nome
        ' The area is set before the data type, so the data-type list is refilled for that area
        ' first.
        Me.cmbTipo.SelectedValue = var.Tipo
        Me.txtIndirizzo.Text = var.Indirizzo.ToString()
        Me.cmbTipoDati.SelectedValue = var.TipoDati
        Me.txtRefreshTime.Text = var.RefreshTime.ToString()
        Me.chkAttivo.Checked = var.Attivo
        Me.txtDescrizione.Text = var.Descrizione
        Me.txtBadValue.Text = var.BadValue
        ' Filling the controls raises the change handlers, so the modified flag is cleared at the
        ' end.
        modifica(False)
    End Sub

    Private Sub controlChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescrizione.TextChanged, chkAttivo.CheckedChanged
        modifica(True)

    End Sub

    Private Sub modifica(ByVal val As Boolean)
        mModificato = val

        ' Description and bad value do not affect validity.
        Dim ok As Boolean = txtNome.IsValid() AndAlso txtIndirizzo.IsValid() AndAlso txtRefreshTime.IsValid()

        If mNuova Then
            ok = ok AndAlso Not mDispositivo.IsPresent(txtNome.Text)
        Else
            ' For an existing variable, the name is checked only when it changed, so its own name
            ' never counts as a clash.
            If txtNome.Text <> mVariabile.Nome Then
                ok = ok AndAlso Not mDispositivo.IsPresent(txtNome.Text)
            End If
        End If

        Me.mIsOK = ok
        btnOK.Enabled = ok
        ' OK needs only valid fields; Apply also needs an unapplied change.
        btnApplica.Enabled = ok AndAlso val
    End Sub

#End Region
End Class
End Namespace
