Namespace Finestre
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

  Private components As System.ComponentModel.IContainer

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
    Me.StatusBar = New System.Windows.Forms.StatusBar()
    Me.sbp0 = New System.Windows.Forms.StatusBarPanel()
    Me.sbpData = New System.Windows.Forms.StatusBarPanel()
    Me.sbpOra = New System.Windows.Forms.StatusBarPanel()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.TV = New System.Windows.Forms.TreeView()
    Me.cmsTV = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.cmTaglia = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmCopia = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmIncolla = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmElimina = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmSep1 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmProprietà = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmSep2 = New System.Windows.Forms.ToolStripSeparator()
    Me.cmConnessione = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmDispositivo = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmVariabile = New System.Windows.Forms.ToolStripMenuItem()
    Me.lblTV = New System.Windows.Forms.Label()
    Me.Splitter = New System.Windows.Forms.Splitter()
    Me.lblLV = New System.Windows.Forms.Label()
    Me.Timer1Secondo = New System.Windows.Forms.Timer(Me.components)
    Me.TabControl = New System.Windows.Forms.TabControl()
    Me.tpVariabili = New System.Windows.Forms.TabPage()
    Me.lvVariabili = New System.Windows.Forms.ListView()
    Me.Nome = New System.Windows.Forms.ColumnHeader()
    Me.Valore = New System.Windows.Forms.ColumnHeader()
    Me.RefreshTime = New System.Windows.Forms.ColumnHeader()
    Me.UltimaLettura = New System.Windows.Forms.ColumnHeader()
    Me.Tipo = New System.Windows.Forms.ColumnHeader()
    Me.Indirizzo = New System.Windows.Forms.ColumnHeader()
    Me.TipoDati = New System.Windows.Forms.ColumnHeader()
    Me.Attivo = New System.Windows.Forms.ColumnHeader()
    Me.Sottoscritto = New System.Windows.Forms.ColumnHeader()
    Me.Descrizione = New System.Windows.Forms.ColumnHeader()
    Me.tpLog = New System.Windows.Forms.TabPage()
    Me.LogOutput = New System.Windows.Forms.ListView()
    Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
    Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
    Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
    Me.cmsErrori = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.msCancellaLog = New System.Windows.Forms.ToolStripMenuItem()
    Me.NI = New System.Windows.Forms.NotifyIcon(Me.components)
    Me.mnuStrip = New System.Windows.Forms.MenuStrip()
    Me.msFile = New System.Windows.Forms.ToolStripMenuItem()
    Me.msFileNuovo = New System.Windows.Forms.ToolStripMenuItem()
    Me.msFileApri = New System.Windows.Forms.ToolStripMenuItem()
    Me.msFileSalva = New System.Windows.Forms.ToolStripMenuItem()
    Me.msFileSalvaConNome = New System.Windows.Forms.ToolStripMenuItem()
    Me.msFileSep1 = New System.Windows.Forms.ToolStripSeparator()
    Me.msFileProgettiRecenti = New System.Windows.Forms.ToolStripMenuItem()
    Me.msFileSep2 = New System.Windows.Forms.ToolStripSeparator()
    Me.msFileImporta = New System.Windows.Forms.ToolStripMenuItem()
    Me.msFileGeneraDBF = New System.Windows.Forms.ToolStripMenuItem()
    Me.msFileSep3 = New System.Windows.Forms.ToolStripSeparator()
    Me.msFileEsci = New System.Windows.Forms.ToolStripMenuItem()
    Me.msEdit = New System.Windows.Forms.ToolStripMenuItem()
    Me.msEditTaglia = New System.Windows.Forms.ToolStripMenuItem()
    Me.msEditCopia = New System.Windows.Forms.ToolStripMenuItem()
    Me.msEditIncolla = New System.Windows.Forms.ToolStripMenuItem()
    Me.msEditElimina = New System.Windows.Forms.ToolStripMenuItem()
    Me.msEditSep1 = New System.Windows.Forms.ToolStripSeparator()
    Me.msEditProprietà = New System.Windows.Forms.ToolStripMenuItem()
    Me.msAdd = New System.Windows.Forms.ToolStripMenuItem()
    Me.msAddConnessione = New System.Windows.Forms.ToolStripMenuItem()
    Me.msAddDispositivo = New System.Windows.Forms.ToolStripMenuItem()
    Me.msAddVariabile = New System.Windows.Forms.ToolStripMenuItem()
    Me.msStrumenti = New System.Windows.Forms.ToolStripMenuItem()
    Me.msStrumentiOpzioni = New System.Windows.Forms.ToolStripMenuItem()
    Me.msStrumentiOpzioniDebug = New System.Windows.Forms.ToolStripMenuItem()
    Me.msStrumentiSep1 = New System.Windows.Forms.ToolStripSeparator()
    Me.msStrumentiAvvio = New System.Windows.Forms.ToolStripMenuItem()
    Me.msStrumentiUltimoProgetto = New System.Windows.Forms.ToolStripMenuItem()
    Me.msStrumentiExitWithNoClient = New System.Windows.Forms.ToolStripMenuItem()
    Me.msStrumentiSep2 = New System.Windows.Forms.ToolStripSeparator()
    Me.msStrumentiMonitor = New System.Windows.Forms.ToolStripMenuItem()
    Me.msStrumentiRidotto = New System.Windows.Forms.ToolStripMenuItem()
    Me.msStart = New System.Windows.Forms.ToolStripMenuItem()
    Me.msStop = New System.Windows.Forms.ToolStripMenuItem()
    Me.msAiuto = New System.Windows.Forms.ToolStripMenuItem()
    Me.msAiutoGuida = New System.Windows.Forms.ToolStripMenuItem()
    Me.msAiutoSep1 = New System.Windows.Forms.ToolStripSeparator()
    Me.msAiutoUpdate = New System.Windows.Forms.ToolStripMenuItem()
    Me.msAiutoRegistrazione = New System.Windows.Forms.ToolStripMenuItem()
    Me.msAiutoAbout = New System.Windows.Forms.ToolStripMenuItem()
    Me.ts = New System.Windows.Forms.ToolStrip()
    Me.tsNuovo = New System.Windows.Forms.ToolStripButton()
    Me.tsApri = New System.Windows.Forms.ToolStripButton()
    Me.tsSalva = New System.Windows.Forms.ToolStripButton()
    Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator()
    Me.tsConnessione = New System.Windows.Forms.ToolStripButton()
    Me.tsDispositivo = New System.Windows.Forms.ToolStripButton()
    Me.tsVariabile = New System.Windows.Forms.ToolStripButton()
    Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator()
    Me.tsTaglia = New System.Windows.Forms.ToolStripButton()
    Me.tsCopia = New System.Windows.Forms.ToolStripButton()
    Me.tsIncolla = New System.Windows.Forms.ToolStripButton()
    Me.tsElimina = New System.Windows.Forms.ToolStripButton()
    Me.tsProperty = New System.Windows.Forms.ToolStripButton()
    Me.tsSep3 = New System.Windows.Forms.ToolStripSeparator()
    Me.tsStart = New System.Windows.Forms.ToolStripButton()
    Me.tsStop = New System.Windows.Forms.ToolStripButton()
    Me.tsSep4 = New System.Windows.Forms.ToolStripSeparator()
    Me.tsEsci = New System.Windows.Forms.ToolStripButton()
    Me.tsHelp = New System.Windows.Forms.ToolStripButton()
    Me.MyImageList1 = New Landador.MyImageList()
    CType(Me.sbp0, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.sbpData, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.sbpOra, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel1.SuspendLayout()
    Me.cmsTV.SuspendLayout()
    Me.TabControl.SuspendLayout()
    Me.tpVariabili.SuspendLayout()
    Me.tpLog.SuspendLayout()
    Me.cmsErrori.SuspendLayout()
    Me.mnuStrip.SuspendLayout()
    Me.ts.SuspendLayout()
    Me.SuspendLayout()
    '
    'StatusBar
    '
    resources.ApplyResources(Me.StatusBar, "StatusBar")
    Me.StatusBar.Name = "StatusBar"
    Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbp0, Me.sbpData, Me.sbpOra})
    Me.StatusBar.ShowPanels = True
    '
    'sbp0
    '
    Me.sbp0.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
    resources.ApplyResources(Me.sbp0, "sbp0")
    '
    'sbpData
    '
    resources.ApplyResources(Me.sbpData, "sbpData")
    '
    'sbpOra
    '
    resources.ApplyResources(Me.sbpOra, "sbpOra")
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.TV)
    Me.Panel1.Controls.Add(Me.lblTV)
    resources.ApplyResources(Me.Panel1, "Panel1")
    Me.Panel1.Name = "Panel1"
    '
    'TV
    '
    Me.TV.AllowDrop = True
    Me.TV.ContextMenuStrip = Me.cmsTV
    resources.ApplyResources(Me.TV, "TV")
    Me.TV.FullRowSelect = True
    Me.TV.HideSelection = False
    Me.TV.ItemHeight = 16
    Me.TV.Name = "TV"
    '
    'cmsTV
    '
    Me.cmsTV.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmTaglia, Me.cmCopia, Me.cmIncolla, Me.cmElimina, Me.cmSep1, Me.cmProprietà, Me.cmSep2, Me.cmConnessione, Me.cmDispositivo, Me.cmVariabile})
    Me.cmsTV.Name = "cmsTV"
    resources.ApplyResources(Me.cmsTV, "cmsTV")
    '
    'cmTaglia
    '
    Me.cmTaglia.Name = "cmTaglia"
    resources.ApplyResources(Me.cmTaglia, "cmTaglia")
    '
    'cmCopia
    '
    Me.cmCopia.Name = "cmCopia"
    resources.ApplyResources(Me.cmCopia, "cmCopia")
    '
    'cmIncolla
    '
    Me.cmIncolla.Name = "cmIncolla"
    resources.ApplyResources(Me.cmIncolla, "cmIncolla")
    '
    'cmElimina
    '
    Me.cmElimina.Name = "cmElimina"
    resources.ApplyResources(Me.cmElimina, "cmElimina")
    '
    'cmSep1
    '
    Me.cmSep1.Name = "cmSep1"
    resources.ApplyResources(Me.cmSep1, "cmSep1")
    '
    'cmProprietà
    '
    Me.cmProprietà.Name = "cmProprietà"
    resources.ApplyResources(Me.cmProprietà, "cmProprietà")
    '
    'cmSep2
    '
    Me.cmSep2.Name = "cmSep2"
    resources.ApplyResources(Me.cmSep2, "cmSep2")
    '
    'cmConnessione
    '
    Me.cmConnessione.Name = "cmConnessione"
    resources.ApplyResources(Me.cmConnessione, "cmConnessione")
    '
    'cmDispositivo
    '
    Me.cmDispositivo.Name = "cmDispositivo"
    resources.ApplyResources(Me.cmDispositivo, "cmDispositivo")
    '
    'cmVariabile
    '
    Me.cmVariabile.Name = "cmVariabile"
    resources.ApplyResources(Me.cmVariabile, "cmVariabile")
    '
    'lblTV
    '
    Me.lblTV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    resources.ApplyResources(Me.lblTV, "lblTV")
    Me.lblTV.Name = "lblTV"
    '
    'Splitter
    '
    resources.ApplyResources(Me.Splitter, "Splitter")
    Me.Splitter.Name = "Splitter"
    Me.Splitter.TabStop = False
    '
    'lblLV
    '
    Me.lblLV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    resources.ApplyResources(Me.lblLV, "lblLV")
    Me.lblLV.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblLV.Name = "lblLV"
    '
    'Timer1Secondo
    '
    Me.Timer1Secondo.Enabled = True
    Me.Timer1Secondo.Interval = 1000
    '
    'TabControl
    '
    Me.TabControl.Controls.Add(Me.tpVariabili)
    Me.TabControl.Controls.Add(Me.tpLog)
    resources.ApplyResources(Me.TabControl, "TabControl")
    Me.TabControl.Name = "TabControl"
    Me.TabControl.SelectedIndex = 0
    '
    'tpVariabili
    '
    Me.tpVariabili.Controls.Add(Me.lvVariabili)
    resources.ApplyResources(Me.tpVariabili, "tpVariabili")
    Me.tpVariabili.Name = "tpVariabili"
    Me.tpVariabili.UseVisualStyleBackColor = True
    '
    'lvVariabili
    '
    Me.lvVariabili.AllowColumnReorder = True
    Me.lvVariabili.AllowDrop = True
    Me.lvVariabili.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Nome, Me.Valore, Me.RefreshTime, Me.UltimaLettura, Me.Tipo, Me.Indirizzo, Me.TipoDati, Me.Attivo, Me.Sottoscritto, Me.Descrizione})
    Me.lvVariabili.ContextMenuStrip = Me.cmsTV
    Me.lvVariabili.Cursor = System.Windows.Forms.Cursors.Default
    resources.ApplyResources(Me.lvVariabili, "lvVariabili")
    Me.lvVariabili.FullRowSelect = True
    Me.lvVariabili.GridLines = True
    Me.lvVariabili.HideSelection = False
    Me.lvVariabili.Name = "lvVariabili"
    Me.MyImageList1.SetSmallImageList(Me.lvVariabili, CType(resources.GetObject("lvVariabili.SmallImageList"), Boolean))
    Me.lvVariabili.Sorting = System.Windows.Forms.SortOrder.Ascending
    Me.lvVariabili.UseCompatibleStateImageBehavior = False
    Me.lvVariabili.View = System.Windows.Forms.View.Details
    '
    'Nome
    '
    resources.ApplyResources(Me.Nome, "Nome")
    '
    'Valore
    '
    resources.ApplyResources(Me.Valore, "Valore")
    '
    'RefreshTime
    '
    resources.ApplyResources(Me.RefreshTime, "RefreshTime")
    '
    'UltimaLettura
    '
    resources.ApplyResources(Me.UltimaLettura, "UltimaLettura")
    '
    'Tipo
    '
    resources.ApplyResources(Me.Tipo, "Tipo")
    '
    'Indirizzo
    '
    resources.ApplyResources(Me.Indirizzo, "Indirizzo")
    '
    'TipoDati
    '
    resources.ApplyResources(Me.TipoDati, "TipoDati")
    '
    'Attivo
    '
    resources.ApplyResources(Me.Attivo, "Attivo")
    '
    'Sottoscritto
    '
    resources.ApplyResources(Me.Sottoscritto, "Sottoscritto")
    '
    'Descrizione
    '
    resources.ApplyResources(Me.Descrizione, "Descrizione")
    '
    'tpLog
    '
    Me.tpLog.Controls.Add(Me.LogOutput)
    resources.ApplyResources(Me.tpLog, "tpLog")
    Me.tpLog.Name = "tpLog"
    Me.tpLog.UseVisualStyleBackColor = True
    '
    'LogOutput
    '
    Me.LogOutput.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
    Me.LogOutput.ContextMenuStrip = Me.cmsErrori
    resources.ApplyResources(Me.LogOutput, "LogOutput")
    Me.LogOutput.FullRowSelect = True
    Me.LogOutput.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
    Me.LogOutput.HideSelection = False
    Me.LogOutput.Name = "LogOutput"
    Me.LogOutput.UseCompatibleStateImageBehavior = False
    Me.LogOutput.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader1
    '
    resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
    '
    'ColumnHeader2
    '
    resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
    '
    'ColumnHeader3
    '
    resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
    '
    'cmsErrori
    '
    Me.cmsErrori.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msCancellaLog})
    Me.cmsErrori.Name = "cmsTV"
    resources.ApplyResources(Me.cmsErrori, "cmsErrori")
    '
    'msCancellaLog
    '
    Me.msCancellaLog.Name = "msCancellaLog"
    resources.ApplyResources(Me.msCancellaLog, "msCancellaLog")
    '
    'NI
    '
    resources.ApplyResources(Me.NI, "NI")
    '
    'mnuStrip
    '
    Me.mnuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msFile, Me.msEdit, Me.msAdd, Me.msStrumenti, Me.msStart, Me.msStop, Me.msAiuto})
    resources.ApplyResources(Me.mnuStrip, "mnuStrip")
    Me.mnuStrip.Name = "mnuStrip"
    '
    'msFile
    '
    Me.msFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msFileNuovo, Me.msFileApri, Me.msFileSalva, Me.msFileSalvaConNome, Me.msFileSep1, Me.msFileProgettiRecenti, Me.msFileSep2, Me.msFileImporta, Me.msFileGeneraDBF, Me.msFileSep3, Me.msFileEsci})
    Me.msFile.Name = "msFile"
    resources.ApplyResources(Me.msFile, "msFile")
    '
    'msFileNuovo
    '
    resources.ApplyResources(Me.msFileNuovo, "msFileNuovo")
    Me.MyImageList1.SetImageKeyTSI(Me.msFileNuovo, resources.GetString("msFileNuovo.ImageKeyTSI"))
    Me.msFileNuovo.Name = "msFileNuovo"
    '
    'msFileApri
    '
    resources.ApplyResources(Me.msFileApri, "msFileApri")
    Me.MyImageList1.SetImageKeyTSI(Me.msFileApri, resources.GetString("msFileApri.ImageKeyTSI"))
    Me.msFileApri.Name = "msFileApri"
    '
    'msFileSalva
    '
    resources.ApplyResources(Me.msFileSalva, "msFileSalva")
    Me.MyImageList1.SetImageKeyTSI(Me.msFileSalva, resources.GetString("msFileSalva.ImageKeyTSI"))
    Me.msFileSalva.Name = "msFileSalva"
    '
    'msFileSalvaConNome
    '
    resources.ApplyResources(Me.msFileSalvaConNome, "msFileSalvaConNome")
    Me.MyImageList1.SetImageKeyTSI(Me.msFileSalvaConNome, resources.GetString("msFileSalvaConNome.ImageKeyTSI"))
    Me.msFileSalvaConNome.Name = "msFileSalvaConNome"
    '
    'msFileSep1
    '
    Me.msFileSep1.Name = "msFileSep1"
    resources.ApplyResources(Me.msFileSep1, "msFileSep1")
    '
    'msFileProgettiRecenti
    '
    Me.msFileProgettiRecenti.Name = "msFileProgettiRecenti"
    resources.ApplyResources(Me.msFileProgettiRecenti, "msFileProgettiRecenti")
    '
    'msFileSep2
    '
    Me.msFileSep2.Name = "msFileSep2"
    resources.ApplyResources(Me.msFileSep2, "msFileSep2")
    '
    'msFileImporta
    '
    Me.msFileImporta.Name = "msFileImporta"
    resources.ApplyResources(Me.msFileImporta, "msFileImporta")
    '
    'msFileGeneraDBF
    '
    Me.msFileGeneraDBF.Name = "msFileGeneraDBF"
    resources.ApplyResources(Me.msFileGeneraDBF, "msFileGeneraDBF")
    '
    'msFileSep3
    '
    Me.msFileSep3.Name = "msFileSep3"
    resources.ApplyResources(Me.msFileSep3, "msFileSep3")
    '
    'msFileEsci
    '
    resources.ApplyResources(Me.msFileEsci, "msFileEsci")
    Me.MyImageList1.SetImageKeyTSI(Me.msFileEsci, resources.GetString("msFileEsci.ImageKeyTSI"))
    Me.msFileEsci.Name = "msFileEsci"
    '
    'msEdit
    '
    Me.msEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msEditTaglia, Me.msEditCopia, Me.msEditIncolla, Me.msEditElimina, Me.msEditSep1, Me.msEditProprietà})
    Me.msEdit.Name = "msEdit"
    resources.ApplyResources(Me.msEdit, "msEdit")
    '
    'msEditTaglia
    '
    resources.ApplyResources(Me.msEditTaglia, "msEditTaglia")
    Me.MyImageList1.SetImageKeyTSI(Me.msEditTaglia, resources.GetString("msEditTaglia.ImageKeyTSI"))
    Me.msEditTaglia.Name = "msEditTaglia"
    '
    'msEditCopia
    '
    resources.ApplyResources(Me.msEditCopia, "msEditCopia")
    Me.MyImageList1.SetImageKeyTSI(Me.msEditCopia, resources.GetString("msEditCopia.ImageKeyTSI"))
    Me.msEditCopia.Name = "msEditCopia"
    '
    'msEditIncolla
    '
    resources.ApplyResources(Me.msEditIncolla, "msEditIncolla")
    Me.MyImageList1.SetImageKeyTSI(Me.msEditIncolla, resources.GetString("msEditIncolla.ImageKeyTSI"))
    Me.msEditIncolla.Name = "msEditIncolla"
    '
    'msEditElimina
    '
    resources.ApplyResources(Me.msEditElimina, "msEditElimina")
    Me.MyImageList1.SetImageKeyTSI(Me.msEditElimina, resources.GetString("msEditElimina.ImageKeyTSI"))
    Me.msEditElimina.Name = "msEditElimina"
    '
    'msEditSep1
    '
    Me.msEditSep1.Name = "msEditSep1"
    resources.ApplyResources(Me.msEditSep1, "msEditSep1")
    '
    'msEditProprietà
    '
    resources.ApplyResources(Me.msEditProprietà, "msEditProprietà")
    Me.MyImageList1.SetImageKeyTSI(Me.msEditProprietà, resources.GetString("msEditProprietà.ImageKeyTSI"))
    Me.msEditProprietà.Name = "msEditProprietà"
    '
    'msAdd
    '
    Me.msAdd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msAddConnessione, Me.msAddDispositivo, Me.msAddVariabile})
    Me.msAdd.Name = "msAdd"
    resources.ApplyResources(Me.msAdd, "msAdd")
    '
    'msAddConnessione
    '
    resources.ApplyResources(Me.msAddConnessione, "msAddConnessione")
    Me.MyImageList1.SetImageKeyTSI(Me.msAddConnessione, resources.GetString("msAddConnessione.ImageKeyTSI"))
    Me.msAddConnessione.Name = "msAddConnessione"
    '
    'msAddDispositivo
    '
    resources.ApplyResources(Me.msAddDispositivo, "msAddDispositivo")
    Me.MyImageList1.SetImageKeyTSI(Me.msAddDispositivo, resources.GetString("msAddDispositivo.ImageKeyTSI"))
    Me.msAddDispositivo.Name = "msAddDispositivo"
    '
    'msAddVariabile
    '
    resources.ApplyResources(Me.msAddVariabile, "msAddVariabile")
    Me.MyImageList1.SetImageKeyTSI(Me.msAddVariabile, resources.GetString("msAddVariabile.ImageKeyTSI"))
    Me.msAddVariabile.Name = "msAddVariabile"
    '
    'msStrumenti
    '
    Me.msStrumenti.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msStrumentiOpzioni, Me.msStrumentiOpzioniDebug, Me.msStrumentiSep1, Me.msStrumentiAvvio, Me.msStrumentiUltimoProgetto, Me.msStrumentiExitWithNoClient, Me.msStrumentiSep2, Me.msStrumentiMonitor, Me.msStrumentiRidotto})
    Me.msStrumenti.Name = "msStrumenti"
    resources.ApplyResources(Me.msStrumenti, "msStrumenti")
    '
    'msStrumentiOpzioni
    '
    resources.ApplyResources(Me.msStrumentiOpzioni, "msStrumentiOpzioni")
    Me.MyImageList1.SetImageKeyTSI(Me.msStrumentiOpzioni, resources.GetString("msStrumentiOpzioni.ImageKeyTSI"))
    Me.msStrumentiOpzioni.Name = "msStrumentiOpzioni"
    '
    'msStrumentiOpzioniDebug
    '
    Me.msStrumentiOpzioniDebug.Name = "msStrumentiOpzioniDebug"
    resources.ApplyResources(Me.msStrumentiOpzioniDebug, "msStrumentiOpzioniDebug")
    '
    'msStrumentiSep1
    '
    Me.msStrumentiSep1.Name = "msStrumentiSep1"
    resources.ApplyResources(Me.msStrumentiSep1, "msStrumentiSep1")
    '
    'msStrumentiAvvio
    '
    Me.msStrumentiAvvio.Name = "msStrumentiAvvio"
    resources.ApplyResources(Me.msStrumentiAvvio, "msStrumentiAvvio")
    '
    'msStrumentiUltimoProgetto
    '
    Me.msStrumentiUltimoProgetto.Name = "msStrumentiUltimoProgetto"
    resources.ApplyResources(Me.msStrumentiUltimoProgetto, "msStrumentiUltimoProgetto")
    '
    'msStrumentiExitWithNoClient
    '
    Me.msStrumentiExitWithNoClient.Name = "msStrumentiExitWithNoClient"
    resources.ApplyResources(Me.msStrumentiExitWithNoClient, "msStrumentiExitWithNoClient")
    '
    'msStrumentiSep2
    '
    Me.msStrumentiSep2.Name = "msStrumentiSep2"
    resources.ApplyResources(Me.msStrumentiSep2, "msStrumentiSep2")
    '
    'msStrumentiMonitor
    '
    Me.msStrumentiMonitor.Name = "msStrumentiMonitor"
    resources.ApplyResources(Me.msStrumentiMonitor, "msStrumentiMonitor")
    '
    'msStrumentiRidotto
    '
    Me.msStrumentiRidotto.Name = "msStrumentiRidotto"
    resources.ApplyResources(Me.msStrumentiRidotto, "msStrumentiRidotto")
    '
    'msStart
    '
    Me.msStart.Name = "msStart"
    resources.ApplyResources(Me.msStart, "msStart")
    '
    'msStop
    '
    Me.msStop.Name = "msStop"
    resources.ApplyResources(Me.msStop, "msStop")
    '
    'msAiuto
    '
    Me.msAiuto.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msAiutoGuida, Me.msAiutoSep1, Me.msAiutoUpdate, Me.msAiutoRegistrazione, Me.msAiutoAbout})
    Me.msAiuto.Name = "msAiuto"
    resources.ApplyResources(Me.msAiuto, "msAiuto")
    '
    'msAiutoGuida
    '
    resources.ApplyResources(Me.msAiutoGuida, "msAiutoGuida")
    Me.MyImageList1.SetImageKeyTSI(Me.msAiutoGuida, resources.GetString("msAiutoGuida.ImageKeyTSI"))
    Me.msAiutoGuida.Name = "msAiutoGuida"
    '
    'msAiutoSep1
    '
    Me.msAiutoSep1.Name = "msAiutoSep1"
    resources.ApplyResources(Me.msAiutoSep1, "msAiutoSep1")
    '
    'msAiutoUpdate
    '
    Me.msAiutoUpdate.Name = "msAiutoUpdate"
    resources.ApplyResources(Me.msAiutoUpdate, "msAiutoUpdate")
    '
    'msAiutoRegistrazione
    '
    Me.msAiutoRegistrazione.Name = "msAiutoRegistrazione"
    resources.ApplyResources(Me.msAiutoRegistrazione, "msAiutoRegistrazione")
    '
    'msAiutoAbout
    '
    resources.ApplyResources(Me.msAiutoAbout, "msAiutoAbout")
    Me.MyImageList1.SetImageKeyTSI(Me.msAiutoAbout, resources.GetString("msAiutoAbout.ImageKeyTSI"))
    Me.msAiutoAbout.Name = "msAiutoAbout"
    '
    'ts
    '
    Me.ts.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.MyImageList1.SetImageList(Me.ts, CType(resources.GetObject("ts.ImageList"), Boolean))
    Me.ts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsNuovo, Me.tsApri, Me.tsSalva, Me.tsSep1, Me.tsConnessione, Me.tsDispositivo, Me.tsVariabile, Me.tsSep2, Me.tsTaglia, Me.tsCopia, Me.tsIncolla, Me.tsElimina, Me.tsProperty, Me.tsSep3, Me.tsStart, Me.tsStop, Me.tsSep4, Me.tsEsci, Me.tsHelp})
    resources.ApplyResources(Me.ts, "ts")
    Me.ts.Name = "ts"
    Me.ts.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
    '
    'tsNuovo
    '
    Me.tsNuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsNuovo, "tsNuovo")
    Me.MyImageList1.SetImageKeyTSI(Me.tsNuovo, resources.GetString("tsNuovo.ImageKeyTSI"))
    Me.tsNuovo.Name = "tsNuovo"
    '
    'tsApri
    '
    Me.tsApri.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsApri, "tsApri")
    Me.MyImageList1.SetImageKeyTSI(Me.tsApri, resources.GetString("tsApri.ImageKeyTSI"))
    Me.tsApri.Name = "tsApri"
    '
    'tsSalva
    '
    Me.tsSalva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsSalva, "tsSalva")
    Me.MyImageList1.SetImageKeyTSI(Me.tsSalva, resources.GetString("tsSalva.ImageKeyTSI"))
    Me.tsSalva.Name = "tsSalva"
    '
    'tsSep1
    '
    Me.tsSep1.Name = "tsSep1"
    resources.ApplyResources(Me.tsSep1, "tsSep1")
    '
    'tsConnessione
    '
    Me.tsConnessione.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsConnessione, "tsConnessione")
    Me.MyImageList1.SetImageKeyTSI(Me.tsConnessione, resources.GetString("tsConnessione.ImageKeyTSI"))
    Me.tsConnessione.Name = "tsConnessione"
    '
    'tsDispositivo
    '
    Me.tsDispositivo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsDispositivo, "tsDispositivo")
    Me.MyImageList1.SetImageKeyTSI(Me.tsDispositivo, resources.GetString("tsDispositivo.ImageKeyTSI"))
    Me.tsDispositivo.Name = "tsDispositivo"
    '
    'tsVariabile
    '
    Me.tsVariabile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsVariabile, "tsVariabile")
    Me.MyImageList1.SetImageKeyTSI(Me.tsVariabile, resources.GetString("tsVariabile.ImageKeyTSI"))
    Me.tsVariabile.Name = "tsVariabile"
    '
    'tsSep2
    '
    Me.tsSep2.Name = "tsSep2"
    resources.ApplyResources(Me.tsSep2, "tsSep2")
    '
    'tsTaglia
    '
    Me.tsTaglia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsTaglia, "tsTaglia")
    Me.MyImageList1.SetImageKeyTSI(Me.tsTaglia, resources.GetString("tsTaglia.ImageKeyTSI"))
    Me.tsTaglia.Name = "tsTaglia"
    '
    'tsCopia
    '
    Me.tsCopia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsCopia, "tsCopia")
    Me.MyImageList1.SetImageKeyTSI(Me.tsCopia, resources.GetString("tsCopia.ImageKeyTSI"))
    Me.tsCopia.Name = "tsCopia"
    '
    'tsIncolla
    '
    Me.tsIncolla.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsIncolla, "tsIncolla")
    Me.MyImageList1.SetImageKeyTSI(Me.tsIncolla, resources.GetString("tsIncolla.ImageKeyTSI"))
    Me.tsIncolla.Name = "tsIncolla"
    '
    'tsElimina
    '
    Me.tsElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsElimina, "tsElimina")
    Me.MyImageList1.SetImageKeyTSI(Me.tsElimina, resources.GetString("tsElimina.ImageKeyTSI"))
    Me.tsElimina.Name = "tsElimina"
    '
    'tsProperty
    '
    Me.tsProperty.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsProperty, "tsProperty")
    Me.MyImageList1.SetImageKeyTSI(Me.tsProperty, resources.GetString("tsProperty.ImageKeyTSI"))
    Me.tsProperty.Name = "tsProperty"
    '
    'tsSep3
    '
    Me.tsSep3.Name = "tsSep3"
    resources.ApplyResources(Me.tsSep3, "tsSep3")
    '
    'tsStart
    '
    Me.tsStart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsStart, "tsStart")
    Me.MyImageList1.SetImageKeyTSI(Me.tsStart, resources.GetString("tsStart.ImageKeyTSI"))
    Me.tsStart.Name = "tsStart"
    '
    'tsStop
    '
    Me.tsStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsStop, "tsStop")
    Me.MyImageList1.SetImageKeyTSI(Me.tsStop, resources.GetString("tsStop.ImageKeyTSI"))
    Me.tsStop.Name = "tsStop"
    '
    'tsSep4
    '
    Me.tsSep4.Name = "tsSep4"
    resources.ApplyResources(Me.tsSep4, "tsSep4")
    '
    'tsEsci
    '
    Me.tsEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsEsci, "tsEsci")
    Me.MyImageList1.SetImageKeyTSI(Me.tsEsci, resources.GetString("tsEsci.ImageKeyTSI"))
    Me.tsEsci.Name = "tsEsci"
    '
    'tsHelp
    '
    Me.tsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    resources.ApplyResources(Me.tsHelp, "tsHelp")
    Me.MyImageList1.SetImageKeyTSI(Me.tsHelp, resources.GetString("tsHelp.ImageKeyTSI"))
    Me.tsHelp.Name = "tsHelp"
    '
    'frmMain
    '
    resources.ApplyResources(Me, "$this")
    Me.Controls.Add(Me.TabControl)
    Me.Controls.Add(Me.lblLV)
    Me.Controls.Add(Me.Splitter)
    Me.Controls.Add(Me.Panel1)
    Me.Controls.Add(Me.StatusBar)
    Me.Controls.Add(Me.ts)
    Me.Controls.Add(Me.mnuStrip)
    Me.KeyPreview = True
    Me.MainMenuStrip = Me.mnuStrip
    Me.Name = "frmMain"
    CType(Me.sbp0, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.sbpData, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.sbpOra, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel1.ResumeLayout(False)
    Me.cmsTV.ResumeLayout(False)
    Me.TabControl.ResumeLayout(False)
    Me.tpVariabili.ResumeLayout(False)
    Me.tpLog.ResumeLayout(False)
    Me.cmsErrori.ResumeLayout(False)
    Me.mnuStrip.ResumeLayout(False)
    Me.mnuStrip.PerformLayout()
    Me.ts.ResumeLayout(False)
    Me.ts.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents TV As System.Windows.Forms.TreeView
  Friend WithEvents lblTV As System.Windows.Forms.Label
  Friend WithEvents Splitter As System.Windows.Forms.Splitter
  Friend WithEvents lblLV As System.Windows.Forms.Label
  Friend WithEvents sbpOra As System.Windows.Forms.StatusBarPanel
  Friend WithEvents Timer1Secondo As System.Windows.Forms.Timer
  Friend WithEvents sbpData As System.Windows.Forms.StatusBarPanel
  Friend WithEvents sbp0 As System.Windows.Forms.StatusBarPanel
  Friend WithEvents TabControl As System.Windows.Forms.TabControl
  Friend WithEvents tpVariabili As System.Windows.Forms.TabPage
  Friend WithEvents tpLog As System.Windows.Forms.TabPage
  Friend WithEvents Indirizzo As System.Windows.Forms.ColumnHeader
  Friend WithEvents Valore As System.Windows.Forms.ColumnHeader
  Friend WithEvents TipoDati As System.Windows.Forms.ColumnHeader
  Friend WithEvents Nome As System.Windows.Forms.ColumnHeader
  Friend WithEvents Descrizione As System.Windows.Forms.ColumnHeader
  Friend WithEvents RefreshTime As System.Windows.Forms.ColumnHeader
  Friend WithEvents UltimaLettura As System.Windows.Forms.ColumnHeader
  Friend WithEvents Tipo As System.Windows.Forms.ColumnHeader
  Friend WithEvents Attivo As System.Windows.Forms.ColumnHeader
  Friend WithEvents Sottoscritto As System.Windows.Forms.ColumnHeader
  Friend WithEvents NI As System.Windows.Forms.NotifyIcon
  Friend WithEvents LogOutput As System.Windows.Forms.ListView
  Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
  Friend WithEvents lvVariabili As System.Windows.Forms.ListView
  Friend WithEvents mnuStrip As System.Windows.Forms.MenuStrip
  Friend WithEvents msFile As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msFileNuovo As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msFileApri As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msFileSalva As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msFileSalvaConNome As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msFileSep1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents msFileProgettiRecenti As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msFileSep2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents msFileImporta As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msFileGeneraDBF As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msFileSep3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents msFileEsci As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msEdit As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msEditTaglia As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msEditCopia As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msEditIncolla As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msEditSep1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents msEditProprietà As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msEditElimina As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msAdd As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msAddConnessione As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msAddDispositivo As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msAddVariabile As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msStrumenti As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msStrumentiOpzioni As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msStrumentiOpzioniDebug As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msStrumentiSep1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents msStrumentiAvvio As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msStrumentiUltimoProgetto As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msStrumentiExitWithNoClient As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msStrumentiSep2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents msStrumentiMonitor As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msStrumentiRidotto As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msStart As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msStop As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msAiuto As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msAiutoGuida As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msAiutoSep1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents msAiutoRegistrazione As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msAiutoAbout As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ts As System.Windows.Forms.ToolStrip
  Friend WithEvents tsNuovo As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsApri As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsSalva As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tsConnessione As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsDispositivo As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsVariabile As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tsTaglia As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsCopia As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsIncolla As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsElimina As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsProperty As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsSep3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tsStart As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsStop As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsSep4 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tsEsci As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsHelp As System.Windows.Forms.ToolStripButton
  Friend WithEvents cmsTV As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents cmsErrori As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents msCancellaLog As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cmTaglia As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cmCopia As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cmIncolla As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cmElimina As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cmProprietà As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cmSep1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents cmSep2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents cmConnessione As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cmDispositivo As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cmVariabile As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents msAiutoUpdate As ToolStripMenuItem
  Friend WithEvents MyImageList1 As Landador.MyImageList
End Class
End Namespace
