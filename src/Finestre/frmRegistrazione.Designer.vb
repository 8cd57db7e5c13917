Namespace Finestre
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegistrazione
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegistrazione))
        Me.cmdOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCodiceInstallazione = New System.Windows.Forms.TextBox
        Me.btnCopia = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCodiceRegistrazione = New System.Windows.Forms.TextBox
        Me.btnRegistra = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnTipoLicenza = New System.Windows.Forms.Button
        Me.lblVersioneApp = New System.Windows.Forms.Label
        Me.lblVerApp = New System.Windows.Forms.Label
        Me.lblVersioneMax = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblPuntiApp = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblPunti = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblLicenceType = New System.Windows.Forms.Label
        Me.lblModem = New System.Windows.Forms.Label
        Me.lblModem2 = New System.Windows.Forms.Label
        Me.btnAppuntiFrom = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.AccessibleDescription = Nothing
        Me.cmdOK.AccessibleName = Nothing
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.BackgroundImage = Nothing
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Name = "cmdOK"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'txtCodiceInstallazione
        '
        Me.txtCodiceInstallazione.AccessibleDescription = Nothing
        Me.txtCodiceInstallazione.AccessibleName = Nothing
        resources.ApplyResources(Me.txtCodiceInstallazione, "txtCodiceInstallazione")
        Me.txtCodiceInstallazione.BackColor = System.Drawing.SystemColors.Control
        Me.txtCodiceInstallazione.BackgroundImage = Nothing
        Me.txtCodiceInstallazione.Name = "txtCodiceInstallazione"
        Me.txtCodiceInstallazione.ReadOnly = True
        '
        'btnCopia
        '
        Me.btnCopia.AccessibleDescription = Nothing
        Me.btnCopia.AccessibleName = Nothing
        resources.ApplyResources(Me.btnCopia, "btnCopia")
        Me.btnCopia.BackgroundImage = Nothing
        Me.btnCopia.Name = "btnCopia"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'txtCodiceRegistrazione
        '
        Me.txtCodiceRegistrazione.AccessibleDescription = Nothing
        Me.txtCodiceRegistrazione.AccessibleName = Nothing
        resources.ApplyResources(Me.txtCodiceRegistrazione, "txtCodiceRegistrazione")
        Me.txtCodiceRegistrazione.BackgroundImage = Nothing
        Me.txtCodiceRegistrazione.Name = "txtCodiceRegistrazione"
        '
        'btnRegistra
        '
        Me.btnRegistra.AccessibleDescription = Nothing
        Me.btnRegistra.AccessibleName = Nothing
        resources.ApplyResources(Me.btnRegistra, "btnRegistra")
        Me.btnRegistra.BackgroundImage = Nothing
        Me.btnRegistra.Name = "btnRegistra"
        '
        'btnHelp
        '
        Me.btnHelp.AccessibleDescription = Nothing
        Me.btnHelp.AccessibleName = Nothing
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.BackgroundImage = Nothing
        Me.btnHelp.Name = "btnHelp"
        '
        'btnTipoLicenza
        '
        Me.btnTipoLicenza.AccessibleDescription = Nothing
        Me.btnTipoLicenza.AccessibleName = Nothing
        resources.ApplyResources(Me.btnTipoLicenza, "btnTipoLicenza")
        Me.btnTipoLicenza.BackgroundImage = Nothing
        Me.btnTipoLicenza.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnTipoLicenza.Name = "btnTipoLicenza"
        '
        'lblVersioneApp
        '
        Me.lblVersioneApp.AccessibleDescription = Nothing
        Me.lblVersioneApp.AccessibleName = Nothing
        resources.ApplyResources(Me.lblVersioneApp, "lblVersioneApp")
        Me.lblVersioneApp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVersioneApp.Font = Nothing
        Me.lblVersioneApp.Name = "lblVersioneApp"
        '
        'lblVerApp
        '
        Me.lblVerApp.AccessibleDescription = Nothing
        Me.lblVerApp.AccessibleName = Nothing
        resources.ApplyResources(Me.lblVerApp, "lblVerApp")
        Me.lblVerApp.Font = Nothing
        Me.lblVerApp.Name = "lblVerApp"
        '
        'lblVersioneMax
        '
        Me.lblVersioneMax.AccessibleDescription = Nothing
        Me.lblVersioneMax.AccessibleName = Nothing
        resources.ApplyResources(Me.lblVersioneMax, "lblVersioneMax")
        Me.lblVersioneMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVersioneMax.Font = Nothing
        Me.lblVersioneMax.Name = "lblVersioneMax"
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        '
        'lblPuntiApp
        '
        Me.lblPuntiApp.AccessibleDescription = Nothing
        Me.lblPuntiApp.AccessibleName = Nothing
        resources.ApplyResources(Me.lblPuntiApp, "lblPuntiApp")
        Me.lblPuntiApp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPuntiApp.Font = Nothing
        Me.lblPuntiApp.Name = "lblPuntiApp"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'lblPunti
        '
        Me.lblPunti.AccessibleDescription = Nothing
        Me.lblPunti.AccessibleName = Nothing
        resources.ApplyResources(Me.lblPunti, "lblPunti")
        Me.lblPunti.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPunti.Font = Nothing
        Me.lblPunti.Name = "lblPunti"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'lblLicenceType
        '
        Me.lblLicenceType.AccessibleDescription = Nothing
        Me.lblLicenceType.AccessibleName = Nothing
        resources.ApplyResources(Me.lblLicenceType, "lblLicenceType")
        Me.lblLicenceType.BackColor = System.Drawing.SystemColors.Window
        Me.lblLicenceType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLicenceType.Font = Nothing
        Me.lblLicenceType.Name = "lblLicenceType"
        '
        'lblModem
        '
        Me.lblModem.AccessibleDescription = Nothing
        Me.lblModem.AccessibleName = Nothing
        resources.ApplyResources(Me.lblModem, "lblModem")
        Me.lblModem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblModem.Font = Nothing
        Me.lblModem.Name = "lblModem"
        '
        'lblModem2
        '
        Me.lblModem2.AccessibleDescription = Nothing
        Me.lblModem2.AccessibleName = Nothing
        resources.ApplyResources(Me.lblModem2, "lblModem2")
        Me.lblModem2.Font = Nothing
        Me.lblModem2.Name = "lblModem2"
        '
        'btnAppuntiFrom
        '
        Me.btnAppuntiFrom.AccessibleDescription = Nothing
        Me.btnAppuntiFrom.AccessibleName = Nothing
        resources.ApplyResources(Me.btnAppuntiFrom, "btnAppuntiFrom")
        Me.btnAppuntiFrom.BackgroundImage = Nothing
        Me.btnAppuntiFrom.Name = "btnAppuntiFrom"
        '
        'frmRegistrazione
        '
        Me.AcceptButton = Me.cmdOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.btnTipoLicenza
        Me.Controls.Add(Me.btnAppuntiFrom)
        Me.Controls.Add(Me.lblModem)
        Me.Controls.Add(Me.lblModem2)
        Me.Controls.Add(Me.lblLicenceType)
        Me.Controls.Add(Me.lblVersioneApp)
        Me.Controls.Add(Me.lblVerApp)
        Me.Controls.Add(Me.lblVersioneMax)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblPuntiApp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblPunti)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnTipoLicenza)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnRegistra)
        Me.Controls.Add(Me.txtCodiceRegistrazione)
        Me.Controls.Add(Me.txtCodiceInstallazione)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnCopia)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegistrazione"
        Me.ShowInTaskbar = False
        Me.Tag = "Licenza.htm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceInstallazione As System.Windows.Forms.TextBox
    Friend WithEvents btnCopia As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceRegistrazione As System.Windows.Forms.TextBox
    Friend WithEvents btnRegistra As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblVersioneApp As System.Windows.Forms.Label
    Friend WithEvents lblVerApp As System.Windows.Forms.Label
    Friend WithEvents lblVersioneMax As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPuntiApp As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPunti As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblLicenceType As System.Windows.Forms.Label
    Friend WithEvents lblModem As System.Windows.Forms.Label
    Friend WithEvents lblModem2 As System.Windows.Forms.Label
    Friend WithEvents btnAppuntiFrom As System.Windows.Forms.Button
    Friend WithEvents btnTipoLicenza As System.Windows.Forms.Button
End Class
End Namespace
