Namespace Finestre
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVariabili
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVariabili))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnAnnulla = New System.Windows.Forms.Button
        Me.lblNome = New System.Windows.Forms.Label
        Me.txtNome = New Landador.Controlli.RegExTextBox2
        Me.txtDescrizione = New System.Windows.Forms.TextBox
        Me.lblDescrizione = New System.Windows.Forms.Label
        Me.txtIndirizzo = New Landador.Controlli.RegExTextBox2
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtRefreshTime = New Landador.Controlli.RegExTextBox2
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.objDsTipi = New Landador.dsTipi
        Me.chkAttivo = New System.Windows.Forms.CheckBox
        Me.cmbTipoDati = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.OleDbCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbCommand2 = New System.Data.OleDb.OleDbCommand
        Me.btnHelp = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.sb = New System.Windows.Forms.VScrollBar
        Me.btnApplica = New System.Windows.Forms.Button
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblValoreBad = New System.Windows.Forms.Label
        Me.txtBadValue = New System.Windows.Forms.TextBox
        CType(Me.objDsTipi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.Name = "btnAnnulla"
        '
        'lblNome
        '
        resources.ApplyResources(Me.lblNome, "lblNome")
        Me.lblNome.Name = "lblNome"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Pattern = "^((\w{1,32}))$"
        Me.txtNome.RegExMsgType = Landador.RegularExpressions.RegExp.Patterns.NameSimple
        Me.txtNome.RegExType = Landador.RegularExpressions.RegExp.Patterns.NameSimple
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
        '
        'txtIndirizzo
        '
        resources.ApplyResources(Me.txtIndirizzo, "txtIndirizzo")
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.Pattern = "^((-?[0-9]+))$"
        Me.txtIndirizzo.RegExMsgType = Landador.RegularExpressions.RegExp.Patterns.NumeroIntero
        Me.txtIndirizzo.RegExType = Landador.RegularExpressions.RegExp.Patterns.NumeroIntero
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtRefreshTime
        '
        resources.ApplyResources(Me.txtRefreshTime, "txtRefreshTime")
        Me.txtRefreshTime.Name = "txtRefreshTime"
        Me.txtRefreshTime.Pattern = "^((-?[0-9]+))$"
        Me.txtRefreshTime.RegExMsgType = Landador.RegularExpressions.RegExp.Patterns.NumeroIntero
        Me.txtRefreshTime.RegExType = Landador.RegularExpressions.RegExp.Patterns.NumeroIntero
        Me.TT.SetToolTip(Me.txtRefreshTime, resources.GetString("txtRefreshTime.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cmbTipo
        '
        Me.cmbTipo.DataSource = Me.objDsTipi.Tipo
        Me.cmbTipo.DisplayMember = "Tipo"
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.Name = "cmbTipo"
        Me.TT.SetToolTip(Me.cmbTipo, resources.GetString("cmbTipo.ToolTip"))
        Me.cmbTipo.ValueMember = "ID_Tipo"
        '
        'objDsTipi
        '
        Me.objDsTipi.DataSetName = "dsTipi"
        Me.objDsTipi.Locale = New System.Globalization.CultureInfo("en-US")
        Me.objDsTipi.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'chkAttivo
        '
        resources.ApplyResources(Me.chkAttivo, "chkAttivo")
        Me.chkAttivo.Name = "chkAttivo"
        Me.TT.SetToolTip(Me.chkAttivo, resources.GetString("chkAttivo.ToolTip"))
        '
        'cmbTipoDati
        '
        Me.cmbTipoDati.DataSource = Me.objDsTipi.TipoDati
        Me.cmbTipoDati.DisplayMember = "TipoDati"
        Me.cmbTipoDati.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoDati, "cmbTipoDati")
        Me.cmbTipoDati.Name = "cmbTipoDati"
        Me.TT.SetToolTip(Me.cmbTipoDati, resources.GetString("cmbTipoDati.ToolTip"))
        Me.cmbTipoDati.ValueMember = "ID_TipoDati"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'OleDbCommand1
        '
        Me.OleDbCommand1.CommandText = "SELECT ID_TipoDati, TipoDati FROM TipoDati"
        '
        'OleDbCommand2
        '
        Me.OleDbCommand2.CommandText = "SELECT ID_TipoDati, TipoDati FROM TipoDati"
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'sb
        '
        resources.ApplyResources(Me.sb, "sb")
        Me.sb.LargeChange = 1
        Me.sb.Maximum = 5
        Me.sb.Name = "sb"
        '
        'btnApplica
        '
        resources.ApplyResources(Me.btnApplica, "btnApplica")
        Me.btnApplica.Name = "btnApplica"
        '
        'lblValoreBad
        '
        resources.ApplyResources(Me.lblValoreBad, "lblValoreBad")
        Me.lblValoreBad.Name = "lblValoreBad"
        '
        'txtBadValue
        '
        resources.ApplyResources(Me.txtBadValue, "txtBadValue")
        Me.txtBadValue.Name = "txtBadValue"
        '
        'frmVariabili
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.btnAnnulla
        Me.Controls.Add(Me.txtBadValue)
        Me.Controls.Add(Me.lblValoreBad)
        Me.Controls.Add(Me.btnApplica)
        Me.Controls.Add(Me.sb)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.cmbTipoDati)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkAttivo)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtRefreshTime)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDescrizione)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVariabili"
        Me.ShowInTaskbar = False
        Me.Tag = "Variabili.htm"
        CType(Me.objDsTipi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents txtNome As Controlli.RegExTextBox2
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtIndirizzo As Controlli.RegExTextBox2
    Friend WithEvents txtRefreshTime As Controlli.RegExTextBox2
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents chkAttivo As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTipoDati As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents objDsTipi As dsTipi
    Friend WithEvents OleDbCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents TT As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents sb As System.Windows.Forms.VScrollBar
    Friend WithEvents btnApplica As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblValoreBad As System.Windows.Forms.Label
    Friend WithEvents txtBadValue As System.Windows.Forms.TextBox
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
End Class
End Namespace
