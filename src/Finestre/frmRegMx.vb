' On load, shows the found licence (user, Punti, maximum version, modem flag) beside the
' application's own Punti and version; the button only sets the SoftwareLicence setting.
Imports Landador.Utility

Namespace Finestre
Public Class frmRegMx

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = AssemblyVersion.Icon
        Me.lblModem.Visible = AssemblyVersion.Options.Count > 0
        Me.lblModem2.Visible = Me.lblModem.Visible
        If Not Me.lblModem.Visible Then
            ' With the modem rows hidden, the form shrinks by the gap between lblModem and
            ' lblVersioneApp.
            Me.Height -= Me.lblModem.Top - Me.lblVersioneApp.Top
        End If


        LicMx.FindLicence()
        If LicMx.IsLicenced Then
            Me.lblUser.Text = LicMx.User
            ' A Punti of zero shows the PuntiIllimitati text instead of a number.
            If LicMx.Punti = 0 Then
                Me.lblPunti.Text = My.Resources.TestiCommon.PuntiIllimitati
            Else
                Me.lblPunti.Text = LicMx.Punti.ToString
            End If
            ' The minor part is padded to two digits, so 3 and 5 give "3.05".
            Me.lblVersioneMax.Text = String.Concat(LicMx.MajorVersionMax.ToString, ".", LicMx.MinorVersionMax.ToString("00"))
            If LicMx(DataBaseType.MODEM) Then
                Me.lblModem.Text = My.Resources.TestiCommon.Abilitato
            Else
                Me.lblModem.Text = My.Resources.TestiCommon.Disabilitato
            End If


        Else
            ' Without a licence the fields show asterisks, yet lblModem still reads Abilitato.
            Me.lblPunti.Text = "***"
            Me.lblUser.Text = "************"
            Me.lblVersioneMax.Text = "**.**"
            Me.lblModem.Text = My.Resources.TestiCommon.Abilitato
        End If
        Me.lblPuntiApp.Text = PuntiApp.ToString
        Me.lblVersioneApp.Text = String.Concat(Configurazione.App.VersioneMaggiore.ToString, ".", Configurazione.App.VersioneMinore.ToString("00"))


    End Sub


    Private Sub btnTipoLicenza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTipoLicenza.Click
        Landador.modMain.Setting.SoftwareLicence = True
    End Sub
End Class
End Namespace
