' Checks for a newer release when the form loads and offers a download button if one is found.
' Loading starts the Http helper's version download. Its CommandCompleted handler parses the
' returned text into an ApplicationUpdate, compares it with the running version and updates the
' label and button. The download button opens the release URL, and the close button cancels a
' check that is still running.
Imports Landador.Update
Imports Landador.Background

Public Class frmUpdate

    Private WithEvents mHttp As New Http(Me)
    Private mAppVer As ApplicationUpdate

    Private Sub mHttp_Error(ByVal sender As Object, ByVal e As Landador.Background.MsgEventArgs) Handles mHttp.Error

    End Sub

    Private Sub mHttp_Failed(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs) Handles mHttp.Failed
        lbl.Text = My.Resources.TestiCommon.UpdateError

    End Sub

    Private Sub mHttp_CommandCompleted(ByVal sender As Object, ByVal e As CommandCompletedEventArgs) Handles mHttp.CommandCompleted
        Try
            ' The result text is turned into UTF-8 bytes because Restore reads from a stream; a
            ' parse failure shows its message and skips the comparison.
            Dim strm As IO.MemoryStream = New IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(e.Result))
            mAppVer = ApplicationUpdate.Restore(strm)
            strm.Close()
            strm.Dispose()
        Catch ex As Exception
            lbl.Text = ex.Message
            Return
        End Try

        ' Each version becomes one number: major×1,000,000 + minor×1,000 + build, with build 0
        ' counted as 100. Release 2.08 gives 2,008,100 and 2.08 beta 3 gives 2,008,003, so a
        ' release outranks betas of the same minor. Each part stays in its own slot only while it
        ' is below 1000.
        Dim verCorrente As Long = Configurazione.App.VersioneMaggiore * 1000000 + Configurazione.App.VersioneMinore * 1000
        If Configurazione.App.Build = 0 Then
            verCorrente += 100
        Else
            verCorrente += Configurazione.App.Build
        End If

        Dim verDownload As Long = mAppVer.MaiorVersion * 1000000 + mAppVer.MinorVersion * 1000
        If mAppVer.Beta = 0 Then
            verDownload += 100
        Else
            verDownload += mAppVer.Beta
        End If

        If verCorrente < verDownload Then
            lbl.Text = My.Resources.TestiCommon.UpdateNewVersion
            ' The minor number is padded to two digits, so major 2 and minor 8 read as "2.08".
            btnDownload.Text = "Download " & Configurazione.App.Descrizione & " " & mAppVer.MaiorVersion & "." & mAppVer.MinorVersion.ToString("00")
            If mAppVer.Beta > 0 Then
                btnDownload.Text &= " (Beta " & mAppVer.Beta & ")"
            End If
            btnDownload.Visible = True
        Else
            lbl.Text = My.Resources.TestiCommon.UpdateNoNewVersion
        End If
    End Sub

    Private Sub mHttp_Cancelled(ByVal sender As Object, ByVal e As System.EventArgs) Handles mHttp.Cancelled

    End Sub


    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = Res.CommonRes.IconZNET
        lbl.Text = My.Resources.TestiCommon.UpdateCheck
        mHttp.BeginDownloadAppVer()
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        If mHttp.IsRunning Then
            mHttp.Cancel()
        End If
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim downloadUri As System.Uri = Nothing
        ' Only an absolute http or https URL is opened; anything else shows the update error text.
        If System.Uri.TryCreate(mAppVer.Url, System.UriKind.Absolute, downloadUri) AndAlso _
           (downloadUri.Scheme = System.Uri.UriSchemeHttp OrElse downloadUri.Scheme = System.Uri.UriSchemeHttps) Then
#If MONO Then
            ' With MONO defined, the URL is handed to xdg-open instead of being started directly.
            System.Diagnostics.Process.Start("xdg-open", downloadUri.AbsoluteUri)
#Else
            System.Diagnostics.Process.Start(downloadUri.AbsoluteUri)
#End If
        Else
            lbl.Text = My.Resources.TestiCommon.UpdateError
        End If
    End Sub
End Class
