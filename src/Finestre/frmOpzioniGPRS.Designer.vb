Namespace Finestre
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpzioniGPRS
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
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents gbOpzioni As System.Windows.Forms.GroupBox
    Friend WithEvents txtServerRate As Landador.Controlli.RegExTextBox2
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnApplica As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents TT As System.Windows.Forms.ToolTip
    Friend WithEvents gbIpDinamici As System.Windows.Forms.GroupBox
    Friend WithEvents lblServerFTP As System.Windows.Forms.Label
    Friend WithEvents txtServerFTP As Landador.Controlli.RegExTextBox2
    Friend WithEvents chkGPRSEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblIpDinamici As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtServerFTPPassword As Landador.Controlli.RegExTextBox2
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtServerFTPUser As Landador.Controlli.RegExTextBox2
    Friend WithEvents txtCheckInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblInterval As System.Windows.Forms.Label
    Friend WithEvents SFB As Landador.Controlli.ShellFolderBrowser
    Friend WithEvents grpCartella As System.Windows.Forms.GroupBox
    Friend WithEvents btnCartellaDownload As System.Windows.Forms.Button
    Friend WithEvents lblCartellaDownload As System.Windows.Forms.Label
    Friend WithEvents gbScritture As System.Windows.Forms.GroupBox
    Friend WithEvents rbOutputCoil15 As System.Windows.Forms.RadioButton
    Friend WithEvents rbOutputCoil05 As System.Windows.Forms.RadioButton
    Friend WithEvents lblSec As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpzioniGPRS))
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdAnnulla = New System.Windows.Forms.Button
        Me.gbOpzioni = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtServerRate = New Landador.Controlli.RegExTextBox2
        Me.btnApplica = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtServerFTP = New Landador.Controlli.RegExTextBox2
        Me.txtServerFTPUser = New Landador.Controlli.RegExTextBox2
        Me.txtServerFTPPassword = New Landador.Controlli.RegExTextBox2
        Me.txtCheckInterval = New System.Windows.Forms.NumericUpDown
        Me.chkGPRSEnabled = New System.Windows.Forms.CheckBox
        Me.gbIpDinamici = New System.Windows.Forms.GroupBox
        Me.lblSec = New System.Windows.Forms.Label
        Me.lblInterval = New System.Windows.Forms.Label
        Me.lblIpDinamici = New System.Windows.Forms.Label
        Me.lblPassword = New System.Windows.Forms.Label
        Me.lblUserName = New System.Windows.Forms.Label
        Me.lblServerFTP = New System.Windows.Forms.Label
        Me.grpCartella = New System.Windows.Forms.GroupBox
        Me.btnCartellaDownload = New System.Windows.Forms.Button
        Me.lblCartellaDownload = New System.Windows.Forms.Label
        Me.gbScritture = New System.Windows.Forms.GroupBox
        Me.rbOutputCoil15 = New System.Windows.Forms.RadioButton
        Me.rbOutputCoil05 = New System.Windows.Forms.RadioButton
        Me.gbBadValue = New System.Windows.Forms.GroupBox
        Me.chkApplyBadValue = New System.Windows.Forms.CheckBox
        Me.SFB = New Landador.Controlli.ShellFolderBrowser
        Me.gbOpzioni.SuspendLayout()
        CType(Me.txtCheckInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbIpDinamici.SuspendLayout()
        Me.grpCartella.SuspendLayout()
        Me.gbScritture.SuspendLayout()
        Me.gbBadValue.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        Me.TT.SetToolTip(Me.cmdOK, resources.GetString("cmdOK.ToolTip"))
        '
        'cmdAnnulla
        '
        resources.ApplyResources(Me.cmdAnnulla, "cmdAnnulla")
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.TT.SetToolTip(Me.cmdAnnulla, resources.GetString("cmdAnnulla.ToolTip"))
        '
        'gbOpzioni
        '
        resources.ApplyResources(Me.gbOpzioni, "gbOpzioni")
        Me.gbOpzioni.Controls.Add(Me.Label1)
        Me.gbOpzioni.Controls.Add(Me.txtServerRate)
        Me.gbOpzioni.Name = "gbOpzioni"
        Me.gbOpzioni.TabStop = False
        Me.TT.SetToolTip(Me.gbOpzioni, resources.GetString("gbOpzioni.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.TT.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'txtServerRate
        '
        resources.ApplyResources(Me.txtServerRate, "txtServerRate")
        Me.txtServerRate.Name = "txtServerRate"
        Me.txtServerRate.Pattern = "^([0-9]+)$"
        Me.TT.SetToolTip(Me.txtServerRate, resources.GetString("txtServerRate.ToolTip"))
        '
        'btnApplica
        '
        resources.ApplyResources(Me.btnApplica, "btnApplica")
        Me.btnApplica.Name = "btnApplica"
        Me.TT.SetToolTip(Me.btnApplica, resources.GetString("btnApplica.ToolTip"))
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        Me.TT.SetToolTip(Me.btnHelp, resources.GetString("btnHelp.ToolTip"))
        '
        'txtServerFTP
        '
        resources.ApplyResources(Me.txtServerFTP, "txtServerFTP")
        Me.txtServerFTP.Name = "txtServerFTP"
        Me.txtServerFTP.Pattern = resources.GetString("txtServerFTP.Pattern")
        Me.TT.SetToolTip(Me.txtServerFTP, resources.GetString("txtServerFTP.ToolTip"))
        '
        'txtServerFTPUser
        '
        resources.ApplyResources(Me.txtServerFTPUser, "txtServerFTPUser")
        Me.txtServerFTPUser.Name = "txtServerFTPUser"
        Me.txtServerFTPUser.Pattern = "^(.{1,32})?$"
        Me.TT.SetToolTip(Me.txtServerFTPUser, resources.GetString("txtServerFTPUser.ToolTip"))
        '
        'txtServerFTPPassword
        '
        resources.ApplyResources(Me.txtServerFTPPassword, "txtServerFTPPassword")
        Me.txtServerFTPPassword.Name = "txtServerFTPPassword"
        Me.txtServerFTPPassword.Pattern = "^(.{1,32})?$"
        Me.TT.SetToolTip(Me.txtServerFTPPassword, resources.GetString("txtServerFTPPassword.ToolTip"))
        '
        'txtCheckInterval
        '
        resources.ApplyResources(Me.txtCheckInterval, "txtCheckInterval")
        Me.txtCheckInterval.Maximum = New Decimal(New Integer() {86400, 0, 0, 0})
        Me.txtCheckInterval.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtCheckInterval.Name = "txtCheckInterval"
        Me.TT.SetToolTip(Me.txtCheckInterval, resources.GetString("txtCheckInterval.ToolTip"))
        Me.txtCheckInterval.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'chkGPRSEnabled
        '
        resources.ApplyResources(Me.chkGPRSEnabled, "chkGPRSEnabled")
        Me.chkGPRSEnabled.Name = "chkGPRSEnabled"
        Me.TT.SetToolTip(Me.chkGPRSEnabled, resources.GetString("chkGPRSEnabled.ToolTip"))
        Me.chkGPRSEnabled.UseVisualStyleBackColor = True
        '
        'gbIpDinamici
        '
        resources.ApplyResources(Me.gbIpDinamici, "gbIpDinamici")
        Me.gbIpDinamici.Controls.Add(Me.lblSec)
        Me.gbIpDinamici.Controls.Add(Me.txtCheckInterval)
        Me.gbIpDinamici.Controls.Add(Me.lblInterval)
        Me.gbIpDinamici.Controls.Add(Me.lblIpDinamici)
        Me.gbIpDinamici.Controls.Add(Me.lblPassword)
        Me.gbIpDinamici.Controls.Add(Me.txtServerFTPPassword)
        Me.gbIpDinamici.Controls.Add(Me.lblUserName)
        Me.gbIpDinamici.Controls.Add(Me.txtServerFTPUser)
        Me.gbIpDinamici.Controls.Add(Me.chkGPRSEnabled)
        Me.gbIpDinamici.Controls.Add(Me.lblServerFTP)
        Me.gbIpDinamici.Controls.Add(Me.txtServerFTP)
        Me.gbIpDinamici.Name = "gbIpDinamici"
        Me.gbIpDinamici.TabStop = False
        Me.TT.SetToolTip(Me.gbIpDinamici, resources.GetString("gbIpDinamici.ToolTip"))
        '
        'lblSec
        '
        resources.ApplyResources(Me.lblSec, "lblSec")
        Me.lblSec.Name = "lblSec"
        Me.TT.SetToolTip(Me.lblSec, resources.GetString("lblSec.ToolTip"))
        '
        'lblInterval
        '
        resources.ApplyResources(Me.lblInterval, "lblInterval")
        Me.lblInterval.Name = "lblInterval"
        Me.TT.SetToolTip(Me.lblInterval, resources.GetString("lblInterval.ToolTip"))
        '
        'lblIpDinamici
        '
        resources.ApplyResources(Me.lblIpDinamici, "lblIpDinamici")
        Me.lblIpDinamici.Name = "lblIpDinamici"
        Me.TT.SetToolTip(Me.lblIpDinamici, resources.GetString("lblIpDinamici.ToolTip"))
        '
        'lblPassword
        '
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.lblPassword.Name = "lblPassword"
        Me.TT.SetToolTip(Me.lblPassword, resources.GetString("lblPassword.ToolTip"))
        '
        'lblUserName
        '
        resources.ApplyResources(Me.lblUserName, "lblUserName")
        Me.lblUserName.Name = "lblUserName"
        Me.TT.SetToolTip(Me.lblUserName, resources.GetString("lblUserName.ToolTip"))
        '
        'lblServerFTP
        '
        resources.ApplyResources(Me.lblServerFTP, "lblServerFTP")
        Me.lblServerFTP.Name = "lblServerFTP"
        Me.TT.SetToolTip(Me.lblServerFTP, resources.GetString("lblServerFTP.ToolTip"))
        '
        'grpCartella
        '
        resources.ApplyResources(Me.grpCartella, "grpCartella")
        Me.grpCartella.Controls.Add(Me.btnCartellaDownload)
        Me.grpCartella.Controls.Add(Me.lblCartellaDownload)
        Me.grpCartella.Name = "grpCartella"
        Me.grpCartella.TabStop = False
        Me.TT.SetToolTip(Me.grpCartella, resources.GetString("grpCartella.ToolTip"))
        '
        'btnCartellaDownload
        '
        resources.ApplyResources(Me.btnCartellaDownload, "btnCartellaDownload")
        Me.btnCartellaDownload.Name = "btnCartellaDownload"
        Me.TT.SetToolTip(Me.btnCartellaDownload, resources.GetString("btnCartellaDownload.ToolTip"))
        '
        'lblCartellaDownload
        '
        resources.ApplyResources(Me.lblCartellaDownload, "lblCartellaDownload")
        Me.lblCartellaDownload.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCartellaDownload.Name = "lblCartellaDownload"
        Me.TT.SetToolTip(Me.lblCartellaDownload, resources.GetString("lblCartellaDownload.ToolTip"))
        '
        'gbScritture
        '
        resources.ApplyResources(Me.gbScritture, "gbScritture")
        Me.gbScritture.Controls.Add(Me.rbOutputCoil15)
        Me.gbScritture.Controls.Add(Me.rbOutputCoil05)
        Me.gbScritture.Name = "gbScritture"
        Me.gbScritture.TabStop = False
        Me.TT.SetToolTip(Me.gbScritture, resources.GetString("gbScritture.ToolTip"))
        '
        'rbOutputCoil15
        '
        resources.ApplyResources(Me.rbOutputCoil15, "rbOutputCoil15")
        Me.rbOutputCoil15.Name = "rbOutputCoil15"
        Me.rbOutputCoil15.TabStop = True
        Me.TT.SetToolTip(Me.rbOutputCoil15, resources.GetString("rbOutputCoil15.ToolTip"))
        Me.rbOutputCoil15.UseVisualStyleBackColor = True
        '
        'rbOutputCoil05
        '
        resources.ApplyResources(Me.rbOutputCoil05, "rbOutputCoil05")
        Me.rbOutputCoil05.Name = "rbOutputCoil05"
        Me.rbOutputCoil05.TabStop = True
        Me.TT.SetToolTip(Me.rbOutputCoil05, resources.GetString("rbOutputCoil05.ToolTip"))
        Me.rbOutputCoil05.UseVisualStyleBackColor = True
        '
        'gbBadValue
        '
        resources.ApplyResources(Me.gbBadValue, "gbBadValue")
        Me.gbBadValue.Controls.Add(Me.chkApplyBadValue)
        Me.gbBadValue.Name = "gbBadValue"
        Me.gbBadValue.TabStop = False
        Me.TT.SetToolTip(Me.gbBadValue, resources.GetString("gbBadValue.ToolTip"))
        '
        'chkApplyBadValue
        '
        resources.ApplyResources(Me.chkApplyBadValue, "chkApplyBadValue")
        Me.chkApplyBadValue.Name = "chkApplyBadValue"
        Me.TT.SetToolTip(Me.chkApplyBadValue, resources.GetString("chkApplyBadValue.ToolTip"))
        Me.chkApplyBadValue.UseVisualStyleBackColor = True
        '
        'SFB
        '
        Me.SFB.BrowseFlags = Landador.Controlli.BrowseFlags.BIF_RETURNONLYFSDIRS
        Me.SFB.Title = Nothing
        '
        'frmOpzioniGPRS
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.gbBadValue)
        Me.Controls.Add(Me.gbScritture)
        Me.Controls.Add(Me.grpCartella)
        Me.Controls.Add(Me.gbIpDinamici)
        Me.Controls.Add(Me.gbOpzioni)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnApplica)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpzioniGPRS"
        Me.ShowInTaskbar = False
        Me.Tag = "OpzioniOPC.htm"
        Me.TT.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.gbOpzioni.ResumeLayout(False)
        Me.gbOpzioni.PerformLayout()
        CType(Me.txtCheckInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbIpDinamici.ResumeLayout(False)
        Me.gbIpDinamici.PerformLayout()
        Me.grpCartella.ResumeLayout(False)
        Me.gbScritture.ResumeLayout(False)
        Me.gbScritture.PerformLayout()
        Me.gbBadValue.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbBadValue As System.Windows.Forms.GroupBox
    Friend WithEvents chkApplyBadValue As System.Windows.Forms.CheckBox

End Class
End Namespace
