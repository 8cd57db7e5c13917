Namespace Finestre
Public Class frmCopia
    Private mIsOK As Boolean
    Private mIsModificato As Boolean
    Private mVariabile As Driver.Variabile
    Private mCompatible As Boolean

    Private EP As New ErrorProvider

    Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub

    Friend Overloads Sub Init(ByVal var As Driver.Variabile)
        Init(var, True)
    End Sub

    ''' <summary>
    ''' Inizializza la form con il nome della variabile a conflitto
    ''' e con un riferimento alla variabile appena letta dal file
    ''' </summary>
    ''' <param name="var">riferimento alla variabile appena letta dal file</param>
    ''' <param name="compatible">indica se la variavile appena letta è compatibile con
    ''' quella esistente</param>
    Friend Overloads Sub Init(ByVal var As Driver.Variabile, ByVal compatible As Boolean)
        mVariabile = var
        mCompatible = compatible
        If compatible Then
            lblNomeVariabile.Text = My.Resources.TestiCommon.VariabileEsistenteFormat(mVariabile.Text)
        Else
            lblNomeVariabile.Text = My.Resources.TestiCommon.VariabileNonCompatibileFormat(mVariabile.Text)
        End If
        ' Must follow the assignments above: setting Text raises TextChanged, and modificato reads
        ' mVariabile and mCompatible.
        txtNome.Text = mVariabile.Nome
    End Sub

    Overloads Shared Function ShowFormCopia(ByVal var As Driver.Variabile) As DialogResult
        Return ShowFormCopia(var, True)
    End Function

    ''' <summary>
    ''' Results: Retry means rename, Yes overwrite, Ignore skip, Abort cancel; closing from the
    ''' title bar gives Cancel.
    ''' </summary>
    Overloads Shared Function ShowFormCopia(ByVal var As Driver.Variabile, ByVal compatible As Boolean) As DialogResult
        Using newForm As New Landador.Finestre.frmCopia
            newForm.Init(var, compatible)
            Return newForm.ShowDialog()
        End Using
    End Function

    Private Sub btnRinomina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRinomina.Click
        ' The chosen name is written into the variable passed to Init before the dialog closes.
        mVariabile.Nome = txtNome.Text
        Me.DialogResult = DialogResult.Retry
        Me.Close()
    End Sub

    Private Sub btnSovrascrivi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSovrascrivi.Click
        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = AssemblyVersion.Icon
        txtNome.SelectAll()
        txtNome.Focus()
        ' Sets the initial button state; the box still holds the original name, so rename starts
        ' disabled.
        modificato(False)
    End Sub

    Private Sub btnSalta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalta.Click
        Me.DialogResult = DialogResult.Ignore
        Me.Close()
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        Me.DialogResult = DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub modificato(ByVal val As Boolean)
        mIsModificato = val
        Dim nuovoIsOK As Boolean = txtNome.IsValid
        mIsOK = nuovoIsOK

        ' Overwrite also needs a valid name in the box.
        btnSovrascrivi.Enabled = nuovoIsOK AndAlso mCompatible
        ' Keeping the clashing name would clash again, so rename needs a valid name that differs
        ' from the current one; an incompatible variable can be kept only under a new name.
        btnRinomina.Enabled = nuovoIsOK AndAlso (mVariabile.Nome <> txtNome.Text)

    End Sub

    Private Sub txtNome_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.TextChanged
        Dim TB As Controlli.RegExTextBox2 = DirectCast(sender, Controlli.RegExTextBox2)
        If TB.IsValid Then
            EP.SetError(TB, "")
        Else
            EP.SetError(TB, TB.GetErrorMessage)
        End If
        modificato(True)
    End Sub

End Class
End Namespace
