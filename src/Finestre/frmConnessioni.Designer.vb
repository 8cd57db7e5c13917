Namespace Finestre
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnessioni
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata solo in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnessioni))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnAnnulla = New System.Windows.Forms.Button
        Me.lblNome = New System.Windows.Forms.Label
        Me.txtNome = New Landador.Controlli.RegExTextBox2
        Me.txtDescrizione = New System.Windows.Forms.TextBox
        Me.lblDescrizione = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbTipoConnessione = New System.Windows.Forms.ComboBox
        Me.cmbParità = New System.Windows.Forms.ComboBox
        Me.cmbStopBits = New System.Windows.Forms.ComboBox
        Me.cmbDataBits = New System.Windows.Forms.ComboBox
        Me.cmbBaudrate = New System.Windows.Forms.ComboBox
        Me.cmbPortaCOM = New System.Windows.Forms.ComboBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnlCOM = New System.Windows.Forms.Panel
        Me.lblParità = New System.Windows.Forms.Label
        Me.lblDataBits = New System.Windows.Forms.Label
        Me.lblBaudrate = New System.Windows.Forms.Label
        Me.lblStopBits = New System.Windows.Forms.Label
        Me.pnlEthernet = New System.Windows.Forms.Panel
        Me.lblIsGPRS = New System.Windows.Forms.Label
        Me.chkIsGPRS = New System.Windows.Forms.CheckBox
        Me.txtRemotePort = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRemoteHost = New Landador.Controlli.RegExTextBox2
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPortaCOM = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnApplica = New System.Windows.Forms.Button
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtWatchTime = New System.Windows.Forms.NumericUpDown
        Me.txtDelay = New System.Windows.Forms.NumericUpDown
        Me.txtModemMaxTime = New System.Windows.Forms.NumericUpDown
        Me.txtModemTelephon = New Landador.Controlli.RegExTextBox2
        Me.chkModemEnabled = New System.Windows.Forms.CheckBox
        Me.gbModem = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.pnlCOM.SuspendLayout()
        Me.pnlEthernet.SuspendLayout()
        CType(Me.txtRemotePort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWatchTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtModemMaxTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbModem.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.TT.SetToolTip(Me.btnOK, resources.GetString("btnOK.ToolTip"))
        '
        'btnAnnulla
        '
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.TT.SetToolTip(Me.btnAnnulla, resources.GetString("btnAnnulla.ToolTip"))
        '
        'lblNome
        '
        resources.ApplyResources(Me.lblNome, "lblNome")
        Me.lblNome.Name = "lblNome"
        Me.TT.SetToolTip(Me.lblNome, resources.GetString("lblNome.ToolTip"))
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Pattern = "^((\w{1,32}))$"
        Me.txtNome.RegExMsgType = Landador.RegularExpressions.RegExp.Patterns.BaseNameUpper
        Me.txtNome.RegExType = Landador.RegularExpressions.RegExp.Patterns.BaseNameUpper
        Me.TT.SetToolTip(Me.txtNome, resources.GetString("txtNome.ToolTip"))
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.TT.SetToolTip(Me.txtDescrizione, resources.GetString("txtDescrizione.ToolTip"))
        '
        'lblDescrizione
        '
        resources.ApplyResources(Me.lblDescrizione, "lblDescrizione")
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.TT.SetToolTip(Me.lblDescrizione, resources.GetString("lblDescrizione.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.TT.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'cmbTipoConnessione
        '
        resources.ApplyResources(Me.cmbTipoConnessione, "cmbTipoConnessione")
        Me.cmbTipoConnessione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoConnessione.Name = "cmbTipoConnessione"
        Me.TT.SetToolTip(Me.cmbTipoConnessione, resources.GetString("cmbTipoConnessione.ToolTip"))
        '
        'cmbParità
        '
        resources.ApplyResources(Me.cmbParità, "cmbParità")
        Me.cmbParità.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParità.Name = "cmbParità"
        Me.TT.SetToolTip(Me.cmbParità, resources.GetString("cmbParità.ToolTip"))
        '
        'cmbStopBits
        '
        resources.ApplyResources(Me.cmbStopBits, "cmbStopBits")
        Me.cmbStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStopBits.Name = "cmbStopBits"
        Me.TT.SetToolTip(Me.cmbStopBits, resources.GetString("cmbStopBits.ToolTip"))
        '
        'cmbDataBits
        '
        resources.ApplyResources(Me.cmbDataBits, "cmbDataBits")
        Me.cmbDataBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataBits.Name = "cmbDataBits"
        Me.TT.SetToolTip(Me.cmbDataBits, resources.GetString("cmbDataBits.ToolTip"))
        '
        'cmbBaudrate
        '
        resources.ApplyResources(Me.cmbBaudrate, "cmbBaudrate")
        Me.cmbBaudrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaudrate.Name = "cmbBaudrate"
        Me.TT.SetToolTip(Me.cmbBaudrate, resources.GetString("cmbBaudrate.ToolTip"))
        '
        'cmbPortaCOM
        '
        resources.ApplyResources(Me.cmbPortaCOM, "cmbPortaCOM")
        Me.cmbPortaCOM.Name = "cmbPortaCOM"
        Me.TT.SetToolTip(Me.cmbPortaCOM, resources.GetString("cmbPortaCOM.ToolTip"))
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        Me.TT.SetToolTip(Me.btnHelp, resources.GetString("btnHelp.ToolTip"))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.TT.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'pnlCOM
        '
        resources.ApplyResources(Me.pnlCOM, "pnlCOM")
        Me.pnlCOM.Controls.Add(Me.cmbParità)
        Me.pnlCOM.Controls.Add(Me.lblParità)
        Me.pnlCOM.Controls.Add(Me.cmbStopBits)
        Me.pnlCOM.Controls.Add(Me.cmbDataBits)
        Me.pnlCOM.Controls.Add(Me.lblDataBits)
        Me.pnlCOM.Controls.Add(Me.cmbBaudrate)
        Me.pnlCOM.Controls.Add(Me.lblBaudrate)
        Me.pnlCOM.Controls.Add(Me.lblStopBits)
        Me.pnlCOM.Name = "pnlCOM"
        Me.TT.SetToolTip(Me.pnlCOM, resources.GetString("pnlCOM.ToolTip"))
        '
        'lblParità
        '
        resources.ApplyResources(Me.lblParità, "lblParità")
        Me.lblParità.Name = "lblParità"
        Me.TT.SetToolTip(Me.lblParità, resources.GetString("lblParità.ToolTip"))
        '
        'lblDataBits
        '
        resources.ApplyResources(Me.lblDataBits, "lblDataBits")
        Me.lblDataBits.Name = "lblDataBits"
        Me.TT.SetToolTip(Me.lblDataBits, resources.GetString("lblDataBits.ToolTip"))
        '
        'lblBaudrate
        '
        resources.ApplyResources(Me.lblBaudrate, "lblBaudrate")
        Me.lblBaudrate.Name = "lblBaudrate"
        Me.TT.SetToolTip(Me.lblBaudrate, resources.GetString("lblBaudrate.ToolTip"))
        '
        'lblStopBits
        '
        resources.ApplyResources(Me.lblStopBits, "lblStopBits")
        Me.lblStopBits.Name = "lblStopBits"
        Me.TT.SetToolTip(Me.lblStopBits, resources.GetString("lblStopBits.ToolTip"))
        '
        'pnlEthernet
        '
        resources.ApplyResources(Me.pnlEthernet, "pnlEthernet")
        Me.pnlEthernet.Controls.Add(Me.lblIsGPRS)
        Me.pnlEthernet.Controls.Add(Me.chkIsGPRS)
        Me.pnlEthernet.Controls.Add(Me.txtRemotePort)
        Me.pnlEthernet.Controls.Add(Me.Label2)
        Me.pnlEthernet.Controls.Add(Me.txtRemoteHost)
        Me.pnlEthernet.Controls.Add(Me.Label1)
        Me.pnlEthernet.Name = "pnlEthernet"
        Me.TT.SetToolTip(Me.pnlEthernet, resources.GetString("pnlEthernet.ToolTip"))
        '
        'lblIsGPRS
        '
        resources.ApplyResources(Me.lblIsGPRS, "lblIsGPRS")
        Me.lblIsGPRS.Name = "lblIsGPRS"
        Me.TT.SetToolTip(Me.lblIsGPRS, resources.GetString("lblIsGPRS.ToolTip"))
        '
        'chkIsGPRS
        '
        resources.ApplyResources(Me.chkIsGPRS, "chkIsGPRS")
        Me.chkIsGPRS.Name = "chkIsGPRS"
        Me.TT.SetToolTip(Me.chkIsGPRS, resources.GetString("chkIsGPRS.ToolTip"))
        Me.chkIsGPRS.UseVisualStyleBackColor = True
        '
        'txtRemotePort
        '
        resources.ApplyResources(Me.txtRemotePort, "txtRemotePort")
        Me.txtRemotePort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.txtRemotePort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtRemotePort.Name = "txtRemotePort"
        Me.TT.SetToolTip(Me.txtRemotePort, resources.GetString("txtRemotePort.ToolTip"))
        Me.txtRemotePort.Value = New Decimal(New Integer() {502, 0, 0, 0})
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.TT.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'txtRemoteHost
        '
        resources.ApplyResources(Me.txtRemoteHost, "txtRemoteHost")
        Me.txtRemoteHost.Name = "txtRemoteHost"
        Me.txtRemoteHost.Pattern = "^((((25[0-5]|2[0-4][0-9]|1[0-9][0-9]|[1-9][0-9]|[0-9])\.){3}(25[0-5]|2[0-4][0-9]|1[0-9" & _
            "][0-9]|[1-9][0-9]|[0-9]))|(\\\\[a-zA-Z]\w*\\[a-zA-Z]\w*|[a-zA-Z]\w*))$"
        Me.txtRemoteHost.RegExMsgType = Landador.RegularExpressions.RegExp.Patterns.IpHostNameType
        Me.txtRemoteHost.RegExType = Landador.RegularExpressions.RegExp.Patterns.IpHostNameType
        Me.TT.SetToolTip(Me.txtRemoteHost, resources.GetString("txtRemoteHost.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.TT.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'lblPortaCOM
        '
        resources.ApplyResources(Me.lblPortaCOM, "lblPortaCOM")
        Me.lblPortaCOM.Name = "lblPortaCOM"
        Me.TT.SetToolTip(Me.lblPortaCOM, resources.GetString("lblPortaCOM.ToolTip"))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.TT.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'btnApplica
        '
        resources.ApplyResources(Me.btnApplica, "btnApplica")
        Me.btnApplica.Name = "btnApplica"
        Me.TT.SetToolTip(Me.btnApplica, resources.GetString("btnApplica.ToolTip"))
        '
        'txtWatchTime
        '
        resources.ApplyResources(Me.txtWatchTime, "txtWatchTime")
        Me.txtWatchTime.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.txtWatchTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtWatchTime.Name = "txtWatchTime"
        Me.TT.SetToolTip(Me.txtWatchTime, resources.GetString("txtWatchTime.ToolTip"))
        Me.txtWatchTime.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'txtDelay
        '
        resources.ApplyResources(Me.txtDelay, "txtDelay")
        Me.txtDelay.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtDelay.Name = "txtDelay"
        Me.TT.SetToolTip(Me.txtDelay, resources.GetString("txtDelay.ToolTip"))
        '
        'txtModemMaxTime
        '
        resources.ApplyResources(Me.txtModemMaxTime, "txtModemMaxTime")
        Me.txtModemMaxTime.Maximum = New Decimal(New Integer() {10080, 0, 0, 0})
        Me.txtModemMaxTime.Name = "txtModemMaxTime"
        Me.TT.SetToolTip(Me.txtModemMaxTime, resources.GetString("txtModemMaxTime.ToolTip"))
        Me.txtModemMaxTime.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'txtModemTelephon
        '
        resources.ApplyResources(Me.txtModemTelephon, "txtModemTelephon")
        Me.txtModemTelephon.Name = "txtModemTelephon"
        Me.txtModemTelephon.Pattern = "^(.{0,32})$"
        Me.txtModemTelephon.RegExMsgType = Landador.RegularExpressions.RegExp.Patterns.BaseNameUpper
        Me.TT.SetToolTip(Me.txtModemTelephon, resources.GetString("txtModemTelephon.ToolTip"))
        '
        'chkModemEnabled
        '
        resources.ApplyResources(Me.chkModemEnabled, "chkModemEnabled")
        Me.chkModemEnabled.Name = "chkModemEnabled"
        Me.TT.SetToolTip(Me.chkModemEnabled, resources.GetString("chkModemEnabled.ToolTip"))
        Me.chkModemEnabled.UseVisualStyleBackColor = True
        '
        'gbModem
        '
        resources.ApplyResources(Me.gbModem, "gbModem")
        Me.gbModem.Controls.Add(Me.Label13)
        Me.gbModem.Controls.Add(Me.Label11)
        Me.gbModem.Controls.Add(Me.txtModemMaxTime)
        Me.gbModem.Controls.Add(Me.Label12)
        Me.gbModem.Controls.Add(Me.txtModemTelephon)
        Me.gbModem.Controls.Add(Me.chkModemEnabled)
        Me.gbModem.Name = "gbModem"
        Me.gbModem.TabStop = False
        Me.TT.SetToolTip(Me.gbModem, resources.GetString("gbModem.ToolTip"))
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        Me.TT.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.TT.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        Me.TT.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'frmConnessioni
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.btnAnnulla
        Me.Controls.Add(Me.pnlEthernet)
        Me.Controls.Add(Me.btnApplica)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gbModem)
        Me.Controls.Add(Me.txtDelay)
        Me.Controls.Add(Me.txtWatchTime)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbPortaCOM)
        Me.Controls.Add(Me.lblPortaCOM)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbTipoConnessione)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblDescrizione)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.pnlCOM)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnessioni"
        Me.ShowInTaskbar = False
        Me.TT.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.pnlCOM.ResumeLayout(False)
        Me.pnlEthernet.ResumeLayout(False)
        Me.pnlEthernet.PerformLayout()
        CType(Me.txtRemotePort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWatchTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtModemMaxTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbModem.ResumeLayout(False)
        Me.gbModem.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents txtNome As Landador.Controlli.RegExTextBox2
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents TT As System.Windows.Forms.ToolTip
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoConnessione As System.Windows.Forms.ComboBox
    Friend WithEvents pnlCOM As System.Windows.Forms.Panel
    Friend WithEvents cmbParità As System.Windows.Forms.ComboBox
    Friend WithEvents lblParità As System.Windows.Forms.Label
    Friend WithEvents cmbStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents lblStopBits As System.Windows.Forms.Label
    Friend WithEvents cmbDataBits As System.Windows.Forms.ComboBox
    Friend WithEvents lblDataBits As System.Windows.Forms.Label
    Friend WithEvents cmbBaudrate As System.Windows.Forms.ComboBox
    Friend WithEvents lblBaudrate As System.Windows.Forms.Label
    Friend WithEvents cmbPortaCOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblPortaCOM As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRemoteHost As Landador.Controlli.RegExTextBox2
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlEthernet As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents txtRemotePort As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtWatchTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkIsGPRS As System.Windows.Forms.CheckBox
    Friend WithEvents lblIsGPRS As System.Windows.Forms.Label
    Friend WithEvents gbModem As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtModemMaxTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtModemTelephon As Landador.Controlli.RegExTextBox2
    Friend WithEvents chkModemEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents btnApplica As System.Windows.Forms.Button
End Class
End Namespace
