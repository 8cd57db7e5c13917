Namespace Finestre
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDispositivi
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDispositivi))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.lblDescrizione = New System.Windows.Forms.Label()
        Me.txtIndirizzo = New Landador.Controlli.RegExTextBox2()
        Me.txtTimeout = New Landador.Controlli.RegExTextBox2()
        Me.txtMaxByteData = New Landador.Controlli.RegExTextBox2()
        Me.txtWatchTime = New Landador.Controlli.RegExTextBox2()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNome = New Landador.Controlli.RegExTextBox2()
        Me.chkAttivo = New System.Windows.Forms.CheckBox()
        Me.chkSwapByte = New System.Windows.Forms.CheckBox()
        Me.chkSwapWord = New System.Windows.Forms.CheckBox()
        Me.chkSwapDword = New System.Windows.Forms.CheckBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gbSwap = New System.Windows.Forms.GroupBox()
        Me.btnApplica = New System.Windows.Forms.Button()
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtRefreshTime = New Landador.Controlli.RegExTextBox2()
        Me.chkEnableRefreshTime = New System.Windows.Forms.CheckBox()
        Me.cmbMaxRetries = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkuRTU_PC = New System.Windows.Forms.CheckBox()
        Me.chkuRTU_GP = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.gbSwap.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        '
        'btnAnnulla
        '
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnulla.Name = "btnAnnulla"
        '
        'lblNome
        '
        resources.ApplyResources(Me.lblNome, "lblNome")
        Me.lblNome.Name = "lblNome"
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
        Me.txtIndirizzo.MaxValue = "255"
        Me.txtIndirizzo.MinValue = "0"
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.Pattern = "^(-?[0-9]+)$"
        Me.txtIndirizzo.RegExMsgType = Landador.RegularExpressions.RegExp.Patterns.mintMaxType
        Me.txtIndirizzo.RegExType = Landador.RegularExpressions.RegExp.Patterns.mintMaxType
        Me.TT.SetToolTip(Me.txtIndirizzo, resources.GetString("txtIndirizzo.ToolTip"))
        '
        'txtTimeout
        '
        resources.ApplyResources(Me.txtTimeout, "txtTimeout")
        Me.txtTimeout.Name = "txtTimeout"
        Me.txtTimeout.Pattern = "^(-?[0-9]+)$"
        Me.txtTimeout.RegExMsgType = Landador.RegularExpressions.RegExp.Patterns.mintMaxType
        Me.txtTimeout.RegExType = Landador.RegularExpressions.RegExp.Patterns.mintMaxType
        Me.TT.SetToolTip(Me.txtTimeout, resources.GetString("txtTimeout.ToolTip"))
        '
        'txtMaxByteData
        '
        resources.ApplyResources(Me.txtMaxByteData, "txtMaxByteData")
        Me.txtMaxByteData.Name = "txtMaxByteData"
        Me.txtMaxByteData.Pattern = "^(-?[0-9]+)$"
        Me.txtMaxByteData.RegExMsgType = Landador.RegularExpressions.RegExp.Patterns.mintMaxType
        Me.txtMaxByteData.RegExType = Landador.RegularExpressions.RegExp.Patterns.mintMaxType
        Me.TT.SetToolTip(Me.txtMaxByteData, resources.GetString("txtMaxByteData.ToolTip"))
        '
        'txtWatchTime
        '
        resources.ApplyResources(Me.txtWatchTime, "txtWatchTime")
        Me.txtWatchTime.Name = "txtWatchTime"
        Me.txtWatchTime.Pattern = "^(-?[0-9]+)$"
        Me.txtWatchTime.RegExMsgType = Landador.RegularExpressions.RegExp.Patterns.mintMaxType
        Me.txtWatchTime.RegExType = Landador.RegularExpressions.RegExp.Patterns.mintMaxType
        Me.TT.SetToolTip(Me.txtWatchTime, resources.GetString("txtWatchTime.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Pattern = "^(\w{1,32})$"
        Me.txtNome.RegExMsgType = Landador.RegularExpressions.RegExp.Patterns.minMaxChr
        Me.txtNome.RegExType = Landador.RegularExpressions.RegExp.Patterns.minMaxChr
        Me.TT.SetToolTip(Me.txtNome, resources.GetString("txtNome.ToolTip"))
        '
        'chkAttivo
        '
        resources.ApplyResources(Me.chkAttivo, "chkAttivo")
        Me.chkAttivo.Name = "chkAttivo"
        Me.TT.SetToolTip(Me.chkAttivo, resources.GetString("chkAttivo.ToolTip"))
        '
        'chkSwapByte
        '
        resources.ApplyResources(Me.chkSwapByte, "chkSwapByte")
        Me.chkSwapByte.Name = "chkSwapByte"
        '
        'chkSwapWord
        '
        resources.ApplyResources(Me.chkSwapWord, "chkSwapWord")
        Me.chkSwapWord.Name = "chkSwapWord"
        '
        'chkSwapDword
        '
        resources.ApplyResources(Me.chkSwapDword, "chkSwapDword")
        Me.chkSwapDword.Name = "chkSwapDword"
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
        'gbSwap
        '
        Me.gbSwap.Controls.Add(Me.chkSwapDword)
        Me.gbSwap.Controls.Add(Me.chkSwapWord)
        Me.gbSwap.Controls.Add(Me.chkSwapByte)
        resources.ApplyResources(Me.gbSwap, "gbSwap")
        Me.gbSwap.Name = "gbSwap"
        Me.gbSwap.TabStop = False
        Me.TT.SetToolTip(Me.gbSwap, resources.GetString("gbSwap.ToolTip"))
        '
        'btnApplica
        '
        resources.ApplyResources(Me.btnApplica, "btnApplica")
        Me.btnApplica.Name = "btnApplica"
        '
        'txtRefreshTime
        '
        resources.ApplyResources(Me.txtRefreshTime, "txtRefreshTime")
        Me.txtRefreshTime.Name = "txtRefreshTime"
        Me.txtRefreshTime.Pattern = "^(-?[0-9]+)$"
        Me.txtRefreshTime.RegExMsgType = Landador.RegularExpressions.RegExp.Patterns.mintMaxType
        Me.txtRefreshTime.RegExType = Landador.RegularExpressions.RegExp.Patterns.mintMaxType
        Me.TT.SetToolTip(Me.txtRefreshTime, resources.GetString("txtRefreshTime.ToolTip"))
        '
        'chkEnableRefreshTime
        '
        resources.ApplyResources(Me.chkEnableRefreshTime, "chkEnableRefreshTime")
        Me.chkEnableRefreshTime.Name = "chkEnableRefreshTime"
        Me.TT.SetToolTip(Me.chkEnableRefreshTime, resources.GetString("chkEnableRefreshTime.ToolTip"))
        '
        'cmbMaxRetries
        '
        Me.cmbMaxRetries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbMaxRetries, "cmbMaxRetries")
        Me.cmbMaxRetries.Name = "cmbMaxRetries"
        Me.TT.SetToolTip(Me.cmbMaxRetries, resources.GetString("cmbMaxRetries.ToolTip"))
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkuRTU_PC)
        Me.GroupBox1.Controls.Add(Me.chkuRTU_GP)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        Me.TT.SetToolTip(Me.GroupBox1, resources.GetString("GroupBox1.ToolTip"))
        '
        'chkuRTU_PC
        '
        resources.ApplyResources(Me.chkuRTU_PC, "chkuRTU_PC")
        Me.chkuRTU_PC.Name = "chkuRTU_PC"
        '
        'chkuRTU_GP
        '
        resources.ApplyResources(Me.chkuRTU_GP, "chkuRTU_GP")
        Me.chkuRTU_GP.Name = "chkuRTU_GP"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'frmDispositivi
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmbMaxRetries)
        Me.Controls.Add(Me.chkEnableRefreshTime)
        Me.Controls.Add(Me.txtRefreshTime)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnApplica)
        Me.Controls.Add(Me.gbSwap)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.chkAttivo)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.txtWatchTime)
        Me.Controls.Add(Me.txtMaxByteData)
        Me.Controls.Add(Me.txtTimeout)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDescrizione)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDispositivi"
        Me.ShowInTaskbar = False
        Me.Tag = "Dispositivi.htm"
        Me.gbSwap.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtIndirizzo As Landador.Controlli.RegExTextBox2
    Friend WithEvents txtTimeout As Landador.Controlli.RegExTextBox2
    Friend WithEvents txtMaxByteData As Landador.Controlli.RegExTextBox2
    Friend WithEvents txtWatchTime As Landador.Controlli.RegExTextBox2
    Friend WithEvents txtNome As Landador.Controlli.RegExTextBox2
    Friend WithEvents chkAttivo As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents TT As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents gbSwap As System.Windows.Forms.GroupBox
    Friend WithEvents chkSwapByte As System.Windows.Forms.CheckBox
    Friend WithEvents chkSwapWord As System.Windows.Forms.CheckBox
    Friend WithEvents chkSwapDword As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents txtRefreshTime As Landador.Controlli.RegExTextBox2
    Friend WithEvents chkEnableRefreshTime As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbMaxRetries As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkuRTU_PC As System.Windows.Forms.CheckBox
    Friend WithEvents chkuRTU_GP As System.Windows.Forms.CheckBox
    Friend WithEvents btnApplica As System.Windows.Forms.Button
End Class
End Namespace
