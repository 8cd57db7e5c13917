Namespace Finestre
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegMx
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblPunti As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblPuntiApp As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblVersioneApp As System.Windows.Forms.Label
    Friend WithEvents lblVerApp As System.Windows.Forms.Label
    Friend WithEvents btnTipoLicenza As System.Windows.Forms.Button
    Friend WithEvents lblModem As System.Windows.Forms.Label
    Friend WithEvents lblModem2 As System.Windows.Forms.Label
    Friend WithEvents lblVersioneMax As System.Windows.Forms.Label
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettaz. Win Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegMx))
        Me.cmdOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblUser = New System.Windows.Forms.Label
        Me.lblPunti = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblPuntiApp = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblVersioneApp = New System.Windows.Forms.Label
        Me.lblVerApp = New System.Windows.Forms.Label
        Me.lblVersioneMax = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnTipoLicenza = New System.Windows.Forms.Button
        Me.lblModem = New System.Windows.Forms.Label
        Me.lblModem2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Name = "cmdOK"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblUser
        '
        Me.lblUser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblUser, "lblUser")
        Me.lblUser.Name = "lblUser"
        '
        'lblPunti
        '
        Me.lblPunti.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblPunti, "lblPunti")
        Me.lblPunti.Name = "lblPunti"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lblPuntiApp
        '
        Me.lblPuntiApp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblPuntiApp, "lblPuntiApp")
        Me.lblPuntiApp.Name = "lblPuntiApp"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblVersioneApp
        '
        Me.lblVersioneApp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblVersioneApp, "lblVersioneApp")
        Me.lblVersioneApp.Name = "lblVersioneApp"
        '
        'lblVerApp
        '
        resources.ApplyResources(Me.lblVerApp, "lblVerApp")
        Me.lblVerApp.Name = "lblVerApp"
        '
        'lblVersioneMax
        '
        Me.lblVersioneMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblVersioneMax, "lblVersioneMax")
        Me.lblVersioneMax.Name = "lblVersioneMax"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'btnTipoLicenza
        '
        resources.ApplyResources(Me.btnTipoLicenza, "btnTipoLicenza")
        Me.btnTipoLicenza.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnTipoLicenza.Name = "btnTipoLicenza"
        '
        'lblModem
        '
        Me.lblModem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblModem, "lblModem")
        Me.lblModem.Name = "lblModem"
        '
        'lblModem2
        '
        resources.ApplyResources(Me.lblModem2, "lblModem2")
        Me.lblModem2.Name = "lblModem2"
        '
        'frmRegMx
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.btnTipoLicenza
        Me.Controls.Add(Me.lblModem)
        Me.Controls.Add(Me.lblModem2)
        Me.Controls.Add(Me.btnTipoLicenza)
        Me.Controls.Add(Me.lblVersioneApp)
        Me.Controls.Add(Me.lblVerApp)
        Me.Controls.Add(Me.lblVersioneMax)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblPuntiApp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblPunti)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegMx"
        Me.ShowInTaskbar = False
        Me.Tag = "Licenza.htm"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
