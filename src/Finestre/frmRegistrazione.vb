' Registration dialog: it shows the installation code, the stored registration code, and the app's
' points and version, then reports the licence held by lSW. On load it calls the Register handler
' once, so the licence labels are filled from the stored code before the user does anything.
' Register passes the typed code to lSW, reads back points, modem option, maximum version and
' licence type, and colours the result blue or red. Clipboard buttons copy the installation code
' out and paste a registration code in.
Imports System.Windows.Forms

Namespace Finestre
Public Class frmRegistrazione


    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = AssemblyVersion.Icon
        Me.txtCodiceInstallazione.Text = lSW.InstallationCode
        Me.txtCodiceRegistrazione.Text = lSW.RegistrationCode

        Me.lblPuntiApp.Text = PuntiApp.ToString
        Me.lblVersioneApp.Text = Configurazione.App.VersioneMaggiore.ToString & "." & Configurazione.App.VersioneMinore.ToString("00")

        ' Called directly with Nothing arguments; this works because the handler never reads
        ' sender or e.
        btnRegistra_Click(Nothing, Nothing)

        ' The modem labels appear only when AssemblyVersion.Options has at least one entry.
        lblModem.Visible = AssemblyVersion.Options.Count > 0
        lblModem2.Visible = lblModem.Visible
    End Sub

    Private Sub btnCopia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopia.Click
        Clipboard.SetDataObject(txtCodiceInstallazione.Text)
    End Sub

    Private Sub btnAppuntiFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppuntiFrom.Click
        ' This only replaces the text; nothing is registered until Register is clicked.
        txtCodiceRegistrazione.Text = Clipboard.GetText
    End Sub


    Private Sub btnRegistra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistra.Click

        ' bOk is cleared when there is no licence or the licensed version is too low, and only
        ' decides the label colour at the end.
        Dim bOk As Boolean = True
        With lSW
            ' Each click re-registers with the current text, and every property read below
            ' reflects that call.
            lSW.Register(CStr(Me.txtCodiceRegistrazione.Text))
            If (.IsLicenced = True) Then
                ' Se licenyza punti ==0 ==> Illimitati
                If (.Punti = 0) Then
                    lblPunti.Text = My.Resources.TestiCommon.PuntiIllimitati
                Else
                    lblPunti.Text = .Punti.ToString
                End If

                ' Modem
                If lSW.Options(LicenzaSW.AbilitazioniOpzionali.Modem) Then
                    lblModem.Text = My.Resources.TestiCommon.Abilitato
                Else
                    lblModem.Text = My.Resources.TestiCommon.Disabilitato
                End If

                lblVersioneMax.Text = .MajorVersionMax.ToString & "." & .MinorVersionMax.ToString("00")

                Select Case lSW.LicenceType
                    Case LicenzaSW.LicenceTypeEnum.LicenseCorporate
                        lblLicenceType.Text = My.Resources.TestiCommon.LicenzaCorporate
                    Case LicenzaSW.LicenceTypeEnum.LicenseSingle
                        lblLicenceType.Text = My.Resources.TestiCommon.LicenzaSingola
                    Case LicenzaSW.LicenceTypeEnum.LicenseUSB
                        lblLicenceType.Text = My.Resources.TestiCommon.LicenzaUSB
                End Select

                ' Versions compare as major*1000+minor: a 3.05 licence gives 3005 and a 3.10 app
                ' gives 3010, so 3005 < 3010 puts the app in demo mode.
                If lSW.MajorVersionMax * 1000 + lSW.MinorVersionMax < Configurazione.App.VersioneMaggiore * 1000 + Configurazione.App.VersioneMinore Then
                    lblLicenceType.Text &= vbNewLine & My.Resources.TestiCommon.RegistrazioneError3 & vbCrLf & My.Resources.TestiCommon.strDemoMode
                    bOk = False
                Else
                    ' The minor version is padded to two digits so 3.5 reads 3.05, matching the
                    ' "00" format used above.
                    lblLicenceType.Text &= My.Resources.TestiCommon.StrLicFormat(lSW.MajorVersionMax.ToString() & "." & lSW.MinorVersionMax.ToString().PadLeft(2, "0"c))
                End If

            Else
                bOk = False
                lblPunti.Text = "***"
                lblVersioneMax.Text = "**.**"
                lblModem.Text = My.Resources.TestiCommon.Abilitato
                lblLicenceType.Text = My.Resources.TestiCommon.RegistrazioneError & vbCrLf & My.Resources.TestiCommon.strDemoMode
            End If


            If bOk = True Then
                Me.lblLicenceType.ForeColor = Color.Blue
            Else
                Me.lblLicenceType.ForeColor = Color.Red
            End If
        End With

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' The help topic comes from the form's Tag, so Tag must be set before Help is used.
        HTMLHelp.VisualizzaTopic(Me.Tag.ToString(), Nothing)
    End Sub

    Private Sub btnTipoLicenza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTipoLicenza.Click
        Setting.SoftwareLicence = False
    End Sub

    Private Sub txtCodiceRegistrazione_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodiceRegistrazione.Enter
        ' Selecting all text on entry lets a paste replace the whole code.
        CType(sender, TextBox).SelectAll()
    End Sub

End Class
End Namespace
