' An options dialog for server rate, coil write mode, FTP/GPRS access, check interval, download
' folder and bad-value handling. On load it copies values from Setting and
' Driver.modConnessioni.OpzioniProgetto into the controls, and Apply writes them back. Every edit
' goes through modificato, which recomputes validity and enables OK, Apply and the GPRS checkbox.
Namespace Finestre
Public Class frmOpzioniGPRS

    Private mIsOK As Boolean
    ''' <summary>
    ''' Set True by any edit and cleared after loading or applying. OK saves only while it is set.
    ''' </summary>
    Private mIsModificato As Boolean
    Private mEP As New ErrorProvider

#Region "Buttons"


    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If mIsModificato = True Then
            ' The handler ignores its arguments, so Nothing is passed for both.
            btnApplica_Click(Nothing, Nothing)
        End If

        Me.Close()
    End Sub

    Private Sub btnApplica_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApplica.Click
        ' The text is valid here because OK and Apply stay enabled only while txtServerRate is
        ' valid within 10–10000.
        Setting.OPCServerRate = CInt(txtServerRate.Text)
        Setting.OutputCoilWrite05 = rbOutputCoil05.Checked
        With Driver.modConnessioni.OpzioniProgetto
            .FTPServer = txtServerFTP.Text
            .FTPUser = txtServerFTPUser.Text
            .FTPPassword = txtServerFTPPassword.Text
            .GetConnectionIPAddress = chkGPRSEnabled.Checked
            .CheckFTPServerInterval = Decimal.ToInt32(txtCheckInterval.Value)
            .DownloadFolder = lblCartellaDownload.Text
            .ApplyBadValue = chkApplyBadValue.Checked
        End With
        ' Clears the pending-edit state, which disables Apply until the next change, and marks the
        ' project as modified.
        Me.modificato(False)
        modMain.SetModificato()
    End Sub

#End Region

    Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Setto le icone 
        Me.Icon = Res.CommonRes.IconModnet

        'Setto il MaxValue e MinValue della txtServerRate
        Me.TT.SetToolTip(txtServerRate, Me.TT.GetToolTip(txtServerRate) & 10 & "-" & 10000)
        txtServerRate.MinValue = 10.ToString
        txtServerRate.MaxValue = 10000.ToString
        txtServerRate.Text = Setting.OPCServerRate.ToString

        'Output Coil
        rbOutputCoil05.Checked = Setting.OutputCoilWrite05
        ' Both radio buttons are set, so exactly one reflects the stored mode.
        rbOutputCoil15.Checked = Not Setting.OutputCoilWrite05

        With Driver.modConnessioni.OpzioniProgetto
            txtServerFTP.Text = .FTPServer
            txtServerFTPUser.Text = .FTPUser
            txtServerFTPPassword.Text = .FTPPassword
            chkGPRSEnabled.Checked = .GetConnectionIPAddress
            txtCheckInterval.Value = .CheckFTPServerInterval
            lblCartellaDownload.Text = .DownloadFolder
            chkApplyBadValue.Checked = .ApplyBadValue
        End With
        ' Filling the controls fires the change handlers, which flag edits. This call resets that
        ' flag.
        modificato(False)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        HTMLHelp.VisualizzaTopic(Tag.ToString, Nothing)
    End Sub

    Private Sub ctl_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
    Handles txtServerRate.TextChanged, txtServerFTP.TextChanged, txtServerFTPUser.TextChanged, txtServerFTPPassword.TextChanged, chkGPRSEnabled.CheckedChanged, txtCheckInterval.ValueChanged, rbOutputCoil15.CheckedChanged, rbOutputCoil05.CheckedChanged, chkApplyBadValue.CheckedChanged
        ' Only regex text boxes get an error icon. Checkboxes, radio buttons and the numeric
        ' interval go straight to modificato.
        Dim ctl As Controlli.RegExTextBox2 = TryCast(sender, Controlli.RegExTextBox2)
        If ctl IsNot Nothing Then
            If ctl.IsValid Then
                mEP.SetError(ctl, String.Empty)
            Else
                mEP.SetError(ctl, ctl.GetErrorMessage)
            End If
        End If
        modificato(True)
    End Sub

    Private Sub modificato(ByVal val As Boolean)
        mIsModificato = val
        ' FTP needs a non-empty, valid server and user. The password only has to be valid, so it
        ' may be empty.
        Dim FTPok As Boolean = txtServerFTP.IsValid AndAlso txtServerFTP.Text.Length > 0 AndAlso txtServerFTPUser.Text.Length > 0 _
            AndAlso txtServerFTPUser.IsValid AndAlso txtServerFTPPassword.IsValid
        chkGPRSEnabled.Enabled = FTPok
        If FTPok = False Then
            ' Unchecking raises CheckedChanged, which re-enters this method with True.
            chkGPRSEnabled.Checked = False
        End If
        Dim ok As Boolean = txtServerRate.IsValid AndAlso txtServerFTP.IsValid AndAlso txtServerFTPUser.IsValid AndAlso txtServerFTPPassword.IsValid
        mIsOK = ok
        cmdOK.Enabled = ok
        ' OK needs only validity, while Apply also needs unsaved changes.
        btnApplica.Enabled = ok AndAlso val
    End Sub

    Private Sub btnCartellaDownload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCartellaDownload.Click
        ' Adding the flags combines them because they are distinct bits.
        SFB.BrowseFlags = Controlli.BrowseFlags.BIF_RETURNONLYFSDIRS + Controlli.BrowseFlags.BIF_NEWDIALOGSTYLE
        SFB.Title = grpCartella.Text
        If SFB.ShowDialog(Me) Then
            lblCartellaDownload.Text = SFB.FolderPath
            modificato(True)
        End If
    End Sub

    Private Sub SFB_Initialized(ByVal sender As Object, ByVal e As EventArgs) Handles SFB.Initialized
        ' Opens the browser on the currently chosen folder.
        SFB.SetSelection(lblCartellaDownload.Text)
    End Sub


End Class
End Namespace
