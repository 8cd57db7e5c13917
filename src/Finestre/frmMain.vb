' Main window of a driver that serves device variables through an OPC layer. The tree holds
' connections with their devices as child nodes, and the list view shows the variables of the
' selected device. Projects are read from and written to INI files, and each successful load or
' save updates the recent-files menu. The mNomeFile field and the modMain flags IsModificato and
' DriverAvviato are shared state that decides which menus are enabled and when to prompt. Start
' connects every connection and begins the FTP address check, which the one-second timer keeps
' polling. Closing saves the preferences, and while the driver runs or clients stay connected it
' hands the exit to a timer.
Imports Landador.modMain
Imports Landador.Driver

Namespace Finestre
Public Class frmMain

  ''' <summary>
  ''' Delay in milliseconds that frm_Closing gives connected OPC clients after asking them to
  ''' disconnect, before TimerChiusura_Tick asks the user whether to exit anyway.
  ''' </summary>
  Private Const IntervalTimerChiusura As Integer = 5000 ' 5''
  ''' <summary>
  ''' Cap applied by aggiornaFileRecenti. It also keeps every menu prefix to one digit ("&amp;1 " to
  ''' "&amp;9 "), which the Substring(3) and Substring(2) calls rely on.
  ''' </summary>
  Private Const MAX_FILE_RECENTI As Integer = 9


#Region "File e Impostazioni"
  ''' <summary>
  ''' Path of the current project, or the SenzaNome resource text while the project has never been
  ''' saved. msFileSalva_Click compares against that text to choose between Save and Save As.
  ''' </summary>
  Dim mNomeFile As String = My.Resources.TestiCommon.SenzaNome
  ''' <summary>
  ''' Last window state other than Minimized, recorded by frm_Resize and restored when the tray icon
  ''' is double-clicked.
  ''' </summary>
  Dim mStatoFinestra As FormWindowState
  ''' <summary>
  ''' Created by frm_Closing only when the exit has to wait for the driver to stop or for clients to
  ''' disconnect. Its Tick finishes the exit.
  ''' </summary>
  Dim WithEvents mTimerChiusura As Timer

  'lista appunti
  Dim Appunti As New ArrayList

  ''' <summary>
  ''' Click count of the last mouse-down on the tree. The BeforeExpand and BeforeCollapse handlers
  ''' cancel when it is 2, so a double-click opens the properties without toggling the node.
  ''' </summary>
  Dim mClicks As Integer

  ''' <summary>
  ''' One shared delegate instance, so that RemoveHandler detaches exactly the delegate that
  ''' AddHandler attached to each recent-file item.
  ''' </summary>
  Dim mEventHandlerFileRecenti As New EventHandler(AddressOf msFileRecentiClick)


  ''' <summary>
  ''' Puts the file at the top as "&amp;1 path", drops its older entry, renumbers the rest and trims
  ''' the menu to MAX_FILE_RECENTI. Example: the menu holds "&amp;1 A", "&amp;2 B" and B is opened.
  ''' Inserting gives [&amp;1 B, &amp;1 A, &amp;2 B]. At i=2 the entry "&amp;2 B" matches and is
  ''' removed. Renumbering turns "&amp;1 A" into "&amp;2 A".
  ''' </summary>
  Private Sub aggiornaFileRecenti(ByVal nomeFile As String)
    Dim i As Integer
    Dim itm As ToolStripMenuItem
    Dim col As ToolStripItemCollection = msFileProgettiRecenti.DropDownItems

    itm = New ToolStripMenuItem
    itm.Text = "&1 " & nomeFile
    AddHandler itm.Click, mEventHandlerFileRecenti
    col.Insert(0, itm)

    For i = 1 To col.Count - 1
      ' After the insert, the item at index i still carries its old number, which equals its new
      ' index. That is why the search text is "&" & i.
      If col(i).Text = "&" & i & " " & nomeFile Then
        RemoveHandler col(i).Click, mEventHandlerFileRecenti
        col.RemoveAt(i)
        Exit For
      End If
    Next
    For i = 1 To col.Count - 1
      ' Substring(2) drops the old "&N" and keeps " path", so the new number is glued back onto
      ' the space and the path.
      col(i).Text = "&" & i + 1 & col(i).Text.Substring(2)
    Next
    ' Without a duplicate, the insert can bring the count to 10. The item at index 9 has just been
    ' renumbered "&10 ..." and is dropped here.
    If col.Count = MAX_FILE_RECENTI + 1 Then
      RemoveHandler col(MAX_FILE_RECENTI).Click, mEventHandlerFileRecenti
      col.RemoveAt(MAX_FILE_RECENTI)
    End If
  End Sub

  ''' <summary>
  ''' The path is the menu text after its three-character "&amp;N " prefix. Yes saves first, and No
  ''' clears the modified flag so that fileNuovo and fileApri do not ask again. If the save leaves
  ''' the project modified, for example when Save As is cancelled, fileNuovo asks once more.
  ''' </summary>
  Private Sub msFileRecentiClick(ByVal sender As Object, ByVal e As EventArgs)
    If modMain.IsModificato Then
      Select Case MsgBox(Testi.TestiComuni.ProgettoModificato, MsgBoxStyle.Information Or MsgBoxStyle.YesNoCancel)
        Case MsgBoxResult.Cancel : Exit Sub
        Case MsgBoxResult.Yes : msFileSalva_Click(Nothing, Nothing)
        Case MsgBoxResult.No : modMain.ResetModificato()
      End Select
    End If
    fileNuovo()
    fileApri(DirectCast(sender, ToolStripMenuItem).Text.Substring(3))
  End Sub

  ''' <summary>
  ''' The getter returns the paths in menu order with the "&amp;N " prefix stripped. The setter
  ''' inserts entries at the top in list order, numbered from 1.
  ''' </summary>
  Public Property FileRecenti() As ArrayList
    Get
      Dim i As Integer
      Dim listaFileRecenti As New ArrayList
      With msFileProgettiRecenti.DropDownItems
        For i = 0 To .Count - 1
          listaFileRecenti.Add(.Item(i).Text.Substring(3))
        Next
      End With
      Return listaFileRecenti
    End Get
    Set(ByVal listaFileRecenti As ArrayList)
      Dim i As Integer
      Dim s As String
      Dim itm As ToolStripMenuItem
      Dim pos As Integer = 0

      With msFileProgettiRecenti.DropDownItems
        For i = 0 To listaFileRecenti.Count - 1
          s = listaFileRecenti(i).ToString
          If s.Length > 0 Then
            ' Empty or missing paths are skipped. Because pos advances only on an insert, the
            ' numbering has no gaps: [A, "", missing B, C] becomes "&1 A", "&2 C".
            If System.IO.File.Exists(s) Then
              itm = New ToolStripMenuItem
              itm.Text = "&" & pos + 1 & " " & s
              AddHandler itm.Click, mEventHandlerFileRecenti
              .Insert(pos, itm)
              pos += 1
            End If
          End If
        Next
      End With
    End Set
  End Property

  ''' <summary>
  ''' The getter stores the last Normal-state bounds kept by dimensioni_Resize rather than the
  ''' current bounds, so a maximized window saves its restore size. A negative Left or Top is saved
  ''' as 0.
  ''' </summary>
  Public Property Impostazioni() As Landador.ImpostazioniFinestra
    Get
      Dim imp As New Landador.ImpostazioniFinestra
      Dim i As Integer
      With imp
        'posizione finestra principale
        .WindowState = Me.WindowState
        If mLeft2 < 0 Then .Left = 0 Else .Left = mLeft2
        If mTop2 < 0 Then .Top = 0 Else .Top = mTop2
        .Width = mWidth2
        .Height = mHeight2
        .PosSplitter = Splitter.SplitPosition
        'dimensione colonne log
        ReDim .lvLogColumnsWidths(Me.LogOutput.Columns.Count - 1)
        For i = 0 To Me.LogOutput.Columns.Count - 1
          .lvLogColumnsWidths(i) = Me.LogOutput.Columns(i).Width
        Next
        'dimensione colonne variabili
        ReDim .lvVarColumnsWidths(Me.lvVariabili.Columns.Count - 1)
        For i = 0 To Me.lvVariabili.Columns.Count - 1
          .lvVarColumnsWidths(i) = Me.lvVariabili.Columns(i).Width
        Next
      End With
      Return imp
    End Get
    Set(ByVal imp As Landador.ImpostazioniFinestra)
      Dim i As Integer
      With imp
        'posizione finestra principale
        Me.SetBounds(.Left, .Top, .Width, .Height)
        ' The bounds are applied before the window state, so they become the restore size when the
        ' saved state is Maximized.
        Me.WindowState = .WindowState
        If Me.WindowState = FormWindowState.Normal Then
          ' Only a window lying entirely beyond the left or top edge is pulled back. With Width
          ' 800, Left -900 becomes 0, while Left -500 is kept.
          If Me.Left < 0 - Me.Width Then Me.Left = 0
          If Me.Top < 0 - Me.Height Then Me.Top = 0
        End If
        Splitter.SplitPosition = .PosSplitter
        'dimensione colonne log
        If .lvLogColumnsWidths IsNot Nothing Then
          ' Saved widths are applied only when their count matches the current column count. A
          ' layout saved with a different set of columns is ignored.
          If Me.LogOutput.Columns.Count = .lvLogColumnsWidths.Length Then
            For i = 0 To Me.LogOutput.Columns.Count - 1
              Me.LogOutput.Columns(i).Width = .lvLogColumnsWidths(i)
            Next
          End If
        End If
        'dimensione colonne variabili
        If .lvVarColumnsWidths IsNot Nothing Then
          If Me.lvVariabili.Columns.Count = .lvVarColumnsWidths.Length Then
            For i = 0 To Me.lvVariabili.Columns.Count - 1
              Me.lvVariabili.Columns(i).Width = .lvVarColumnsWidths(i)
            Next
          End If
        End If
      End With
    End Set
  End Property

  ''' <summary>
  ''' Handles both Resize and Move. Bounds are recorded only in the Normal state, so maximizing or
  ''' minimizing never overwrites the size saved by Impostazioni.
  ''' </summary>
  Private Sub dimensioni_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize, MyBase.Move
    If Me.WindowState = FormWindowState.Normal Then
      mLeft2 = Me.Left
      mTop2 = Me.Top
      mWidth2 = Me.Width
      mHeight2 = Me.Height
    End If
  End Sub

  ''' <summary>
  ''' Each toolbar button reuses the matching menu handler and passes Nothing for sender and e,
  ''' which none of these handlers read.
  ''' </summary>
  Private Sub ts_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts.ItemClicked
    If e.ClickedItem Is tsNuovo Then msFileNuovo_Click(Nothing, Nothing)
    If e.ClickedItem Is tsApri Then msFileApri_Click(Nothing, Nothing)
    If e.ClickedItem Is tsSalva Then msFileSalva_Click(Nothing, Nothing)
    If e.ClickedItem Is tsConnessione Then msAddConnessione_Click(Nothing, Nothing)
    If e.ClickedItem Is tsDispositivo Then msAddDispositivo_Click(Nothing, Nothing)
    If e.ClickedItem Is tsVariabile Then msAddVariabile_Click(Nothing, Nothing)
    If e.ClickedItem Is tsTaglia Then msEditTaglia_Click(Nothing, Nothing)
    If e.ClickedItem Is tsCopia Then msEditCopia_Click(Nothing, Nothing)
    If e.ClickedItem Is tsIncolla Then msEditIncolla_Click(Nothing, Nothing)
    If e.ClickedItem Is tsElimina Then msEditElimina_Click(Nothing, Nothing)
    If e.ClickedItem Is tsProperty Then msEditProprietà_Click(Nothing, Nothing)
    If e.ClickedItem Is tsStart Then msStart_Click(Nothing, Nothing)
    If e.ClickedItem Is tsStop Then msStop_Click(Nothing, Nothing)
    If e.ClickedItem Is tsEsci Then msFileEsci_Click(Nothing, Nothing)
    If e.ClickedItem Is tsHelp Then msAiutoGuida_Click(Nothing, Nothing)

  End Sub

  Private Sub msAddConnessione_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msAddConnessione.Click
    Dim form As New frmConnessioni
    form.ShowDialog(Me)
  End Sub

  ''' <summary>
  ''' A connection node is used directly. Any other node is taken as a device, and its Parent is
  ''' used as the connection.
  ''' </summary>
  Private Sub msAddDispositivo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msAddDispositivo.Click
    Dim form As frmDispositivi
    Dim conn As Connessione
    If TV.SelectedNode Is Nothing Then
      MsgBox(My.Resources.TestiCommon.mnuAddDispositivo_Click, MsgBoxStyle.Critical)
    Else
      If TV.SelectedNode.GetType Is GetType(Connessione) Then
        conn = DirectCast(TV.SelectedNode, Connessione)
        form = New frmDispositivi(conn)
      Else
        conn = DirectCast(TV.SelectedNode.Parent, Connessione)
        form = New frmDispositivi(conn)
      End If
      form.ShowDialog(Me)
    End If
  End Sub

  ''' <summary>
  ''' On a connection node the variable can only go to its single device: with zero or several
  ''' devices a message is shown instead. The list is rebuilt only when the dialog returns OK.
  ''' </summary>
  Private Sub msAddVariabile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msAddVariabile.Click
    Dim form As frmVariabili
    Dim disp As Dispositivo
    If TV.SelectedNode Is Nothing Then
      MsgBox(My.Resources.TestiCommon.mnuAddDispositivo_Click, MsgBoxStyle.Critical)
    Else
      If TV.SelectedNode.GetType Is GetType(Connessione) Then
        If TV.SelectedNode.Nodes.Count = 0 Then
          MsgBox(My.Resources.TestiCommon.mnuAddVariabile_Click, MsgBoxStyle.Critical)
          Exit Sub
        ElseIf TV.SelectedNode.Nodes.Count = 1 Then
          form = New frmVariabili(DirectCast(TV.SelectedNode.Nodes(0), Dispositivo))
        Else
          MsgBox(My.Resources.TestiCommon.mnuAddVariabile_Click2, MsgBoxStyle.Critical)
          Exit Sub
        End If
      Else
        disp = DirectCast(TV.SelectedNode, Dispositivo)
        form = New frmVariabili(disp)
      End If
      If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
        AggiornaLV_Variabili()
      End If
    End If
  End Sub

  Private Sub msAiutoGuida_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msAiutoGuida.Click
    Call HTMLHelp.VisualizzaTopic("", Nothing)
  End Sub

  Private Sub msAiutoUpdate_Click(sender As Object, e As EventArgs) Handles msAiutoUpdate.Click
    Dim fAccessUpdate As New Landador.frmUpdate()
    fAccessUpdate.ShowDialog()
  End Sub

  ''' <summary>
  ''' The beta suffix appears only when Build is above 0. For example, Build 3 gives " (Beta 3)"
  ''' after the formatted version.
  ''' </summary>
  Private Sub msAiutoAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msAiutoAbout.Click
    Dim fAbout As New frmAbout
    With fAbout
      .LogoImage = AssemblyVersion.LogoAbout
      .Web = Res.CommonRes.CompanyWEB
      .Email = Res.CommonRes.CompanyEmail
      .ApplicationName = Configurazione.App.Descrizione
      Dim build As String = String.Empty
      If Configurazione.App.Build > 0 Then
        build = " (Beta " & Configurazione.App.Build & ")"
      End If
      .Version = Configurazione.App.VersioneFormattata & build
      .Company = Configurazione.App.Azienda
      .Copyright = Configurazione.App.Copyright
      .ByLandador = True
      .ShowDialog(Me)
    End With
  End Sub
  Private Sub msAiutoRegistrazione_Click(sender As Object, e As EventArgs) Handles msAiutoRegistrazione.Click
    showLicenceForm()
  End Sub
  ''' <summary>
  ''' Calls itself again each time the dialog is cancelled, so it returns only after a result other
  ''' than Cancel. SoftwareLicence selects which registration form is shown.
  ''' </summary>
  Private Sub showLicenceForm()
    If Setting.SoftwareLicence Then
      Dim frmR As New frmRegistrazione
      If frmR.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
        showLicenceForm()
      End If
    Else
      Dim fh As New frmRegMx()
      If fh.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
        showLicenceForm()
      End If
    End If
  End Sub
  Private Sub msFileEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msFileEsci.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' An untitled project is routed to Save As, which sets mNomeFile before writing.
  ''' </summary>
  Private Sub msFileSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msFileSalva.Click
    If mNomeFile = My.Resources.TestiCommon.SenzaNome Then
      msFileSalvaConNome_Click(Nothing, Nothing)
    Else
      scriviFileConfigurazione(mNomeFile)
    End If
  End Sub

  Private Sub msFileSalvaConNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msFileSalvaConNome.Click
    Dim s As New SaveFileDialog
    ' The filter has the form "label (*ext)|*ext", using the project extension from
    ' AssemblyVersion.
    s.Filter = Testi.TestiComuni.Progetto & " " & Configurazione.App.Nome & " (*" & AssemblyVersion.ProjectExtension & ")|*" & AssemblyVersion.ProjectExtension
    s.FilterIndex = 1
    s.RestoreDirectory = True
    If s.ShowDialog = DialogResult.OK Then
      mNomeFile = s.FileName
      scriviFileConfigurazione(mNomeFile)
    End If
  End Sub

  Private Sub msFileApri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msFileApri.Click
    Dim o As New OpenFileDialog
    o.Filter = Testi.TestiComuni.Progetto & " " & Configurazione.App.Nome & " (*" & AssemblyVersion.ProjectExtension & ")|*" & AssemblyVersion.ProjectExtension
    o.FilterIndex = 1
    o.RestoreDirectory = True
    If o.ShowDialog = DialogResult.OK Then
      fileApri(o.FileName)
    End If
  End Sub

  Private Sub msFileNuovo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msFileNuovo.Click
    fileNuovo()
  End Sub

  ''' <summary>
  ''' Reads an OPC_IO.INI file into OPCServerData through UserSettingsBase.Restore. On a read error
  ''' the message is logged and shown and the project is left untouched. Otherwise
  ''' importaDatiDratefen merges the data into the current project.
  ''' </summary>
  Private Sub msFileImporta_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msFileImporta.Click
    Dim fs As New OpenFileDialog
    fs.Filter = "File OPC_IO|OPC_IO.INI"
    fs.FileName = String.Empty
    If fs.ShowDialog() = DialogResult.OK Then
      Dim opcData As New OPCServerData
      Try
        opcData = Configurazione.UserSettingsBase.Restore(Of OPCServerData)(fs.FileName)
      Catch ex As Exception
        Logger.WriteError(ex.Message)
        MsgBox(ex.Message, MsgBoxStyle.OkOnly, Configurazione.App.Nome)
        Exit Sub
      End Try
      importaDatiDratefen(opcData)
      Logger.WriteInfo(My.Resources.TestiCommon.ImportazioneFileOKFormat(fs.FileName))
    End If

  End Sub

#Region "splitter"
  ''' <summary>
  ''' Last bounds seen in the Normal state, written by dimensioni_Resize and read by the
  ''' Impostazioni getter.
  ''' </summary>
  Dim mLeft2 As Integer
  Dim mTop2 As Integer
  Dim mWidth2 As Integer
  Dim mHeight2 As Integer

  ''' <summary>
  ''' Started by msStart_Click with a 30-minute interval (1800000 ms). Each tick rechecks the
  ''' licence and stops the driver when the check fails.
  ''' </summary>
  Private WithEvents mTimerLicenza As New Timer

#End Region


  ''' <summary>
  ''' Yes saves and continues, No discards the changes, and Cancel leaves everything as it was. The
  ''' project is then reset to untitled, with empty collections and default ProjectOptions.
  ''' </summary>
  Private Sub fileNuovo()
    If modMain.IsModificato Then
      Select Case MsgBox(My.Resources.TestiCommon.strModifiche, MsgBoxStyle.Information Or MsgBoxStyle.YesNoCancel, My.Resources.TestiCommon.strModifiche2)
        Case MsgBoxResult.Cancel : Exit Sub
        Case MsgBoxResult.Yes : msFileSalva_Click(Nothing, Nothing)
      End Select
    End If
    mNomeFile = My.Resources.TestiCommon.SenzaNome
    svuotaTutto()
    Driver.modConnessioni.OpzioniProgetto = New ProjectOptions
    modMain.ResetModificato()
  End Sub

  ''' <summary>
  ''' The modified flag is cleared before clearing the current project. If the read fails, it is
  ''' cleared again so that fileNuovo does not prompt about a partly loaded project, and the result
  ''' is an empty untitled project.
  ''' </summary>
  Private Sub fileApri(ByVal f As String)
    If modMain.IsModificato Then
      Select Case MsgBox(My.Resources.TestiCommon.strModifiche, MsgBoxStyle.Information Or MsgBoxStyle.YesNoCancel, My.Resources.TestiCommon.strModifiche2)
        Case MsgBoxResult.Cancel : Exit Sub
        Case MsgBoxResult.Yes : msFileSalva_Click(Nothing, Nothing)
      End Select
    End If
    modMain.ResetModificato()

    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    svuotaTutto()
    If Not leggiFileConfigurazione(f, Me.TV) Then
      modMain.ResetModificato()
      fileNuovo()
    End If
    System.Windows.Forms.Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Empties the OPC item collection, the connection collection, the tree and the variable list
  ''' together, so none of them keeps items from the previous project.
  ''' </summary>
  Friend Sub svuotaTutto()
    OPC.ClearOPCCollection()
    Driver.modConnessioni.Connessioni.Clear()
    TV.Nodes.Clear()
    lvVariabili.Items.Clear()
  End Sub

#End Region

  ''' <summary>
  ''' Dispatches by the name of the focused control. Any other control does nothing.
  ''' </summary>
  Private Sub msEditProprietà_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msEditProprietà.Click
    If Me.ActiveControl.Name = "TV" Then
      TV_Proprietà()
    ElseIf Me.ActiveControl.Name = "lvVariabili" Then
      LV1_Proprietà()
    End If
  End Sub

  ''' <summary>
  ''' Acts on whichever control has focus. Any exception is only logged, so a failed delete shows
  ''' nothing to the user.
  ''' </summary>
  Private Sub msEditElimina_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msEditElimina.Click
    Try
      Select Case Me.ActiveControl.Name
        Case "TV"
          Dim n As TreeNode = TV.SelectedNode
          If n Is Nothing Then Exit Sub
          If n.GetType Is GetType(Connessione) Then
            Dim d As Dispositivo
            ' Walks the devices backwards, so removing one does not shift the devices still to be
            ' visited.
            For i As Integer = DirectCast(n, Connessione).Dispositivi.Count - 1 To 0 Step -1
              d = DirectCast(n, Connessione).Dispositivi(i)
              eliminaDispositivo(d)
            Next
            Dim c As Connessione = DirectCast(n, Connessione)
            c.RemoveOPCItems()
            Driver.modConnessioni.Connessioni.Remove(n)
          Else
            eliminaDispositivo(DirectCast(n, Dispositivo))
          End If
          modMain.SetModificato()

        Case "lvVariabili"
          Dim disp As Dispositivo = DirectCast(TV.SelectedNode, Dispositivo)
          For Each it As ListViewItem In lvVariabili.SelectedItems
            eliminaVariabile(it)
          Next
          AggiornaLV_Variabili()
          modMain.SetModificato()
      End Select

    Catch ex As Exception
      Logger.WriteException(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Count is taken once, and the variable at index 0 is removed each time because eliminaVariabile
  ''' takes it out of the collection. With 3 variables, index 0 is removed three times.
  ''' </summary>
  Private Sub eliminaDispositivo(ByVal disp As Dispositivo)
    For i As Integer = 0 To disp.Variabili.Count - 1
      eliminaVariabile(DirectCast(disp.Variabili.GetByIndex(0), ListViewItem))
    Next
    disp.RemoveOPCVariables()
    disp.Parent.Nodes.Remove(disp)
  End Sub
  ''' <summary>
  ''' A Variabile is itself the ListViewItem. It is removed from the OPC items, from its device's
  ''' collection by Key, and from the list view.
  ''' </summary>
  Private Sub eliminaVariabile(ByVal item As ListViewItem)
    Dim var As Variabile = DirectCast(item, Variabile)
    OPC.RemoveOPCItem(var)
    var.Dispositivo.Variabili.Remove(var.Key)
    item.Remove()
  End Sub

  ''' <summary>
  ''' The clipboard is replaced only when variables are selected, and it stores a Clone of each one.
  ''' Paste clones again, so the same clipboard can be pasted several times.
  ''' </summary>
  Private Sub msEditCopia_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msEditCopia.Click

    If lvVariabili.SelectedItems.Count <> 0 Then
      Appunti.Clear()
      For Each item As ListViewItem In lvVariabili.SelectedItems
        Appunti.Add(DirectCast(item, Variabile).Clone)
      Next
    End If
    aggiornaMenuEdit()
  End Sub

  ''' <summary>
  ''' Cut is Copy followed by Delete. Delete acts on the focused control, which is the list view
  ''' when the cut starts from its selection.
  ''' </summary>
  Private Sub msEditTaglia_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msEditTaglia.Click
    If lvVariabili.SelectedItems.Count > 0 Then
      msEditCopia_Click(Nothing, Nothing)
      msEditElimina_Click(Nothing, Nothing)
    End If
  End Sub

  ''' <summary>
  ''' Pastes only onto a device node. The loop stops at the first variable whose AggiungiVariabile
  ''' returns Abort, and the variables added before it stay.
  ''' </summary>
  Private Sub msEditIncolla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msEditIncolla.Click
    Dim n As TreeNode = TV.SelectedNode
    If n Is Nothing Then Exit Sub

    If n.GetType Is GetType(Dispositivo) Then
      'incolla variabili
      For Each item As ListViewItem In Appunti
        Dim var As Variabile = DirectCast(DirectCast(item, Variabile).Clone, Variabile)
        If DirectCast(n, Dispositivo).AggiungiVariabile(var) = DialogResult.Abort Then
          Exit For
        End If
      Next
      AggiornaLV_Variabili()
    End If

  End Sub

#Region "Start e Stop"
  ''' <summary>
  ''' Needs at least one connection. It starts the licence timer, begins the FTP address check,
  ''' connects each connection, and only then sets DriverAvviato and disables the editing menus.
  ''' </summary>
  Friend Sub msStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msStart.Click

    If modConnessioni.Connessioni.Count > 0 Then

      Cursor.Current = Cursors.WaitCursor

      ' partono le connessioni
      mTimerLicenza.Interval = 1800000
      mTimerLicenza.Start()
      Logger.WriteInfo(My.Resources.TestiCommon.strOPCServer2 & Configurazione.App.VersioneConRevisione)

      ' gestione indirizzo ip
      startGPRSTask()

      For Each conn As Connessione In modConnessioni.Connessioni
        conn.Connetti()
      Next

      DriverAvviato = True

      aggiornaMenu()

      Cursor.Current = Cursors.Default
    Else
      MsgBox(My.Resources.TestiCommon.strConnessione1, MsgBoxStyle.Information)
    End If
  End Sub

  ''' <summary>
  ''' DriverAvviato is cleared before the FTP task is stopped, so checkFTPServer on the next timer
  ''' tick does not start a new check.
  ''' </summary>
  Friend Sub msStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msStop.Click
    mTimerLicenza.Stop()

    Cursor.Current = Cursors.WaitCursor

    Logger.WriteInfo(My.Resources.TestiCommon.strOPCServer4)
    DriverAvviato = False
    stopGPRSTask()
    For Each conn As Connessione In modConnessioni.Connessioni
      conn.Disconnetti(True)
    Next
    aggiornaMenu()

    Cursor.Current = Cursors.Default
  End Sub
#End Region

#Region "Strumenti"
  Private Sub msStrumentiOpzioni_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msStrumentiOpzioni.Click
    Dim form As New frmOpzioniGPRS
    form.ShowDialog(Me)
  End Sub

  Private Sub msStrumentiOpzioniDebug_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msStrumentiOpzioniDebug.Click
    Dim showTimeStamp As Boolean = True
    Dim showThreadId As Boolean = True
    Dim showWarnings As Boolean = True
    Dim showErrors As Boolean = True
    Dim showInfo As Boolean = True
    Dim showFatals As Boolean = True

    ' Every flag passed to the logger settings form is True.
    Logger.ShowSettingForm(Me.Icon, HTMLHelp, showTimeStamp, showThreadId, showWarnings, showErrors, showInfo, showFatals)
  End Sub

  ''' <summary>
  ''' Starting automatically requires loading the last project, so checking this item also checks
  ''' UltimoProgetto.
  ''' </summary>
  Private Sub msStrumentiAvvio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msStrumentiAvvio.Click
    msStrumentiAvvio.Checked = Not msStrumentiAvvio.Checked
    If msStrumentiAvvio.Checked Then
      msStrumentiUltimoProgetto.Checked = True
    End If
  End Sub

  ''' <summary>
  ''' Unchecking the last-project option also clears autostart, which depends on it.
  ''' </summary>
  Private Sub msStrumentiUltimoProgetto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msStrumentiUltimoProgetto.Click
    msStrumentiUltimoProgetto.Checked = Not msStrumentiUltimoProgetto.Checked
    If Not msStrumentiUltimoProgetto.Checked Then
      msStrumentiAvvio.Checked = False
    End If
  End Sub

  ''' <summary>
  ''' Written into Setting at once. Autostart, last project and reduced start are copied to Setting
  ''' only in frm_Closing.
  ''' </summary>
  Private Sub msStrumentiExitWithNoClient_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msStrumentiExitWithNoClient.Click
    msStrumentiExitWithNoClient.Checked = Not msStrumentiExitWithNoClient.Checked
    modMain.Setting.ExitWithNoClient = msStrumentiExitWithNoClient.Checked
  End Sub
  Private Sub msStrumentiMonitor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msStrumentiMonitor.Click
    msStrumentiMonitor.Checked = Not msStrumentiMonitor.Checked
    modMain.Setting.MonitorMode = msStrumentiMonitor.Checked
  End Sub

  ''' <summary>
  ''' Takes effect at the next start: frm_Closing saves it as AvviaRidotto, and frm_Shown hides the
  ''' window when it is checked.
  ''' </summary>
  Private Sub msStrumentiRidotto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msStrumentiRidotto.Click
    msStrumentiRidotto.Checked = Not msStrumentiRidotto.Checked
  End Sub
#End Region


#Region "Log"

  Private Sub msCancellaLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msCancellaLog.Click
    Try
      LogOutput.Items.Clear()
    Catch ex As Exception
      Logger.WriteException(ex.ToString)
    End Try
  End Sub

  Private Sub cmsErrori_Opening(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmsErrori.Opening
    ' The context-menu Clear entry is enabled only when the log has items.
    msCancellaLog.Enabled = (LogOutput.Items.Count > 0)
  End Sub

#End Region

#Region "Variabili"

  ''' <summary>
  ''' Rebuilds the list from the selected node, adding each Variabile directly as an item. A
  ''' selected connection or no selection leaves the list empty. The selection is cleared at the
  ''' end.
  ''' </summary>
  Public Sub AggiornaLV_Variabili()
    Try
      lvVariabili.BeginUpdate()
      lvVariabili.Items.Clear()
      If TV.SelectedNode IsNot Nothing Then
        If TV.SelectedNode.GetType Is GetType(Dispositivo) Then
          Dim disp As Driver.Dispositivo = DirectCast(TV.SelectedNode, Driver.Dispositivo)
          Dim var As Variabile
          For Each var In disp.Variabili.Values
            lvVariabili.Items.Add(var)
          Next
        End If
      End If
      lvVariabili.EndUpdate()
      lvVariabili.SelectedItems.Clear()

    Catch ex As Exception
      Logger.WriteException(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Edits the first selected variable. The selected tree node is taken as its device.
  ''' </summary>
  Private Sub LV1_Proprietà()
    If lvVariabili.SelectedItems.Count = 0 Then Exit Sub
    Dim v As Variabile = DirectCast(lvVariabili.SelectedItems(0), Variabile)
    Dim n As TreeNode = TV.SelectedNode
    Dim form As New frmVariabili(DirectCast(n, Dispositivo), v)
    If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
      AggiornaLV_Variabili()
    End If
  End Sub

#End Region

#Region "TreeView"

  ''' <summary>
  ''' A connection node opens the connection form. Any other node is treated as a device and opened
  ''' together with its parent connection.
  ''' </summary>
  Private Sub TV_Proprietà()
    Dim n As TreeNode = TV.SelectedNode
    If n Is Nothing Then Exit Sub
    If n.GetType Is GetType(Connessione) Then
      Dim form As New frmConnessioni(DirectCast(n, Connessione))
      form.ShowDialog(Me)
    Else
      Dim c As Connessione = DirectCast(TV.SelectedNode.Parent, Connessione)
      Dim form As New frmDispositivi(c, CType(n, Dispositivo))
      form.ShowDialog(Me)
    End If
  End Sub

  Private Sub TV_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles TV.DoubleClick
    TV_Proprietà()
  End Sub

  ''' <summary>
  ''' Switches to the first tab (the variables) before rebuilding the list for the new node.
  ''' </summary>
  Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TV.AfterSelect
    TabControl.SelectedIndex = 0
    AggiornaLV_Variabili()
    aggiornaMenuEdit()
  End Sub

  ''' <summary>
  ''' Records the click count for the expand and collapse handlers and gives the tree focus, which
  ''' the edit menus read. A right-click selects the node under the pointer, so the context menu
  ''' acts on that node. A click on empty space keeps the current selection.
  ''' </summary>
  Private Sub tv_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TV.MouseDown
    'se doppio click forza che il nodo sia espanso
    Dim pt As Point
    Dim n As TreeNode

    mClicks = e.Clicks
    Me.ActiveControl = TV
    If TV.Nodes.Count = 0 Then Exit Sub

    'menu contestuale (tasto destro del mouse) 
    If e.Button = Windows.Forms.MouseButtons.Right Then
      pt.X = e.X
      pt.Y = e.Y
      n = TV.GetNodeAt(pt)
      If n Is Nothing Then
        n = TV.SelectedNode
      Else
        TV.SelectedNode = n
      End If
    End If
  End Sub

  ''' <summary>
  ''' Focus is taken for the edit menus. A right-click on an item that is already selected keeps the
  ''' multi-selection; otherwise only that item is selected.
  ''' </summary>
  Private Sub LV1_TastoDestro(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvVariabili.MouseDown
    Me.ActiveControl = lvVariabili
    If lvVariabili.Items.Count = 0 Then Exit Sub
    If e.Button = Windows.Forms.MouseButtons.Right Then
      Dim it As ListViewItem = lvVariabili.GetItemAt(e.X, e.Y)
      If it IsNot Nothing Then
        If Not lvVariabili.SelectedItems.Contains(it) Then
          lvVariabili.SelectedItems.Clear()
          it.Selected = True
        End If
      End If
    End If
  End Sub

  Private Sub lvVariabili_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvVariabili.DoubleClick
    If lvVariabili.SelectedItems.Count > 0 Then msEditProprietà_Click(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Maps column indices to sort keys on the shared comparer. Other columns keep the previous key
  ''' and only re-sort the list.
  ''' </summary>
  Private Sub lvVariabili_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvVariabili.ColumnClick
    With Driver.ComparaVariabile.Default
      Select Case e.Column
        Case 0 : .OrdinaPer(Driver.ComparaVariabile.TipoComparazione.Nome)
        Case 4 : .OrdinaPer(Driver.ComparaVariabile.TipoComparazione.Tipo)
        Case 5 : .OrdinaPer(Driver.ComparaVariabile.TipoComparazione.Indirizzo)
        Case 6 : .OrdinaPer(Driver.ComparaVariabile.TipoComparazione.TipoDati)
        Case 7 : .OrdinaPer(Driver.ComparaVariabile.TipoComparazione.Attiva)
        Case 8 : .OrdinaPer(Driver.ComparaVariabile.TipoComparazione.Sottoscritta)
      End Select
    End With
    lvVariabili.ListViewItemSorter = Driver.ComparaVariabile.Default
    lvVariabili.Sort()
  End Sub

  Private Sub TabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl.SelectedIndexChanged
    If TabControl.SelectedIndex = 0 Then
      lblLV.Text = My.Resources.TestiCommon.Variabili
    Else
      lblLV.Text = "Log"
    End If
  End Sub

  Private Sub tv_BeforeCollapse(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles TV.BeforeCollapse
    If mClicks = 2 Then e.Cancel = True
  End Sub

  Private Sub tv_BeforeExpand(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles TV.BeforeExpand
    If mClicks = 2 Then e.Cancel = True
  End Sub
#End Region

#Region "DragDrop"

  ''' <summary>
  ''' Dragging works only while the driver is stopped. The drop handler does not read the dragged
  ''' data and acts on the current selection through copy or cut.
  ''' </summary>
  Private Sub LV1_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles lvVariabili.ItemDrag
    If Not DriverAvviato Then
      lvVariabili.DoDragDrop(lvVariabili.SelectedItems, DragDropEffects.Copy Or DragDropEffects.Move)
    End If
  End Sub

  Private Sub TV_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TV.DragOver
    If Not DriverAvviato Then
      Dim pt As Point
      Dim n As TreeNode
      pt.X = e.X
      pt.Y = e.Y
      ' e.X and e.Y are screen coordinates, so they are converted to tree-client coordinates
      ' before hit-testing.
      n = TV.GetNodeAt(TV.PointToClient(pt).X, TV.PointToClient(pt).Y)
      If n IsNot Nothing AndAlso n.GetType Is GetType(Dispositivo) Then
        ' Bit 8 of KeyState is the Ctrl key. Ctrl copies, otherwise the variables are moved. Only
        ' device nodes accept a drop. Mono's X11 drag and drop leaves KeyState at 0, so Ctrl is
        ' also read from ModifierKeys.
        If (e.KeyState And 8) = 8 OrElse (Control.ModifierKeys And Keys.Control) = Keys.Control Then
          e.Effect = DragDropEffects.Copy
        Else
          e.Effect = DragDropEffects.Move
        End If
      Else
        e.Effect = DragDropEffects.None
      End If
    End If
  End Sub

  ''' <summary>
  ''' Copy or cut runs before the target is selected, because selecting it fires AfterSelect, which
  ''' rebuilds the list and clears its selection. The clipboard is then pasted into the target
  ''' device.
  ''' </summary>
  Private Sub TV_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TV.DragDrop
    If Not DriverAvviato Then
      Dim pt As Point
      Dim n As TreeNode
      pt.X = e.X
      pt.Y = e.Y
      n = TV.GetNodeAt(TV.PointToClient(pt).X, TV.PointToClient(pt).Y)
      If n IsNot Nothing Then
        If n.GetType Is GetType(Dispositivo) Then
          If e.Effect = DragDropEffects.Copy Then
            msEditCopia_Click(Nothing, Nothing)
            TV.SelectedNode = n
            msEditIncolla_Click(Nothing, Nothing)
          Else
            msEditTaglia_Click(Nothing, Nothing)
            TV.SelectedNode = n
            msEditIncolla_Click(Nothing, Nothing)
          End If
        End If
      End If
    End If
  End Sub

#End Region

#Region "Resize e Timer"
  ''' <summary>
  ''' Runs once a second: it updates the clock and date panels and advances the FTP check counter.
  ''' </summary>
  Private Sub Timer1Secondo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1Secondo.Tick
    sbpOra.Text = Now.ToLongTimeString
    sbpData.Text = Now.ToShortDateString
    checkFTPServer()
  End Sub

  ''' <summary>
  ''' Starts hidden in the tray when the reduced option is checked.
  ''' </summary>
  Private Sub frm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
    If msStrumentiRidotto.Checked = True Then
      Me.Hide()
    End If
  End Sub

  ''' <summary>
  ''' Keeps both sides of the splitter within their minimum sizes. Minimizing hides the window to
  ''' the tray, and any other state is remembered for the tray double-click.
  ''' </summary>
  Private Sub frm_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
    If TabControl.Width < Splitter.MinExtra Then Splitter.SplitPosition = Me.Width - Splitter.MinExtra
    If TV.Width < Splitter.MinSize Then Splitter.SplitPosition = Splitter.MinSize
    If WindowState = FormWindowState.Minimized Then
      Me.Hide()
    Else
      mStatoFinestra = WindowState
    End If
  End Sub

#Region "NotifyIcon"

  Private Sub NI_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NI.DoubleClick
    ' Under Mono the window counts as minimised until the window manager answers, and frm_Resize
    ' would hide it again inside Show: it is left out until the window is restored.
    RemoveHandler MyBase.Resize, AddressOf frm_Resize
    MyBase.Show()
    ' Restores the state recorded by frm_Resize before the window was minimized.
    Me.WindowState = mStatoFinestra
    AddHandler MyBase.Resize, AddressOf frm_Resize
  End Sub

#End Region

#End Region


  Public Sub SetText()
    ' The title shows the application description and the current file name, or the untitled text.
    Text = "  " & Configurazione.App.Descrizione & " - " & mNomeFile
  End Sub

  ''' <summary>
  ''' Each context-menu item copies the text and image of its main-menu twin and is wired to the
  ''' same handler.
  ''' </summary>
  Private Sub loadMenuIcons()
    Dim it As ToolStripMenuItem

    TV.ImageList = MyImageList1.ImageList

    it = cmTaglia
    it.Text = msEditTaglia.Text
    it.Image = msEditTaglia.Image
    AddHandler it.Click, AddressOf msEditTaglia_Click

    it = cmCopia
    it.Text = msEditCopia.Text
    it.Image = msEditCopia.Image
    AddHandler it.Click, AddressOf msEditCopia_Click

    it = cmIncolla
    it.Text = msEditIncolla.Text
    it.Image = msEditIncolla.Image
    AddHandler it.Click, AddressOf msEditIncolla_Click

    it = cmElimina
    it.Text = msEditElimina.Text
    it.Image = msEditElimina.Image
    AddHandler it.Click, AddressOf msEditElimina_Click

    it = cmProprietà
    it.Text = msEditProprietà.Text
    it.Image = msEditProprietà.Image
    AddHandler it.Click, AddressOf msEditProprietà_Click

    it = cmConnessione
    it.Text = msAddConnessione.Text
    it.Image = msAddConnessione.Image
    AddHandler it.Click, AddressOf msAddConnessione_Click

    it = cmDispositivo
    it.Text = msAddDispositivo.Text
    it.Image = msAddDispositivo.Image
    AddHandler it.Click, AddressOf msAddDispositivo_Click

    it = cmVariabile
    it.Text = msAddVariabile.Text
    it.Image = msAddVariabile.Image
    AddHandler it.Click, AddressOf msAddVariabile_Click


  End Sub
  ''' <summary>
  ''' Restores the window layout and recent files first, ignoring any error, then applies the saved
  ''' flags and licence. Next it initialises the OPC layer with the configured rate. Finally it may
  ''' load the last project and start the driver.
  ''' </summary>
  Private Sub frm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    Me.Icon = AssemblyVersion.Icon
    NI.Icon = Me.Icon
    loadMenuIcons()
    SetText()
    NI.Text = Configurazione.App.Descrizione
    msAiutoAbout.Text = msAiutoAbout.Text & Configurazione.App.Descrizione & " ..."

    TabControl.Dock = DockStyle.Fill

    ' The import item and its separator are visible only when AssemblyVersion enables import.
    msFileImporta.Visible = AssemblyVersion.ImportEnabled
    msFileGeneraDBF.Visible = False
    msFileSep2.Visible = AssemblyVersion.ImportEnabled

    'recupera impostazioni visione
    Try
      If modMain.Setting.SettingsFinestra IsNot Nothing Then
        Me.Impostazioni = modMain.Setting.SettingsFinestra
      End If
      Me.FileRecenti = modMain.Setting.FileRecenti
    Catch ex As Exception

    End Try

    With modMain.Setting
      msStrumentiAvvio.Checked = .Avviato
      msStrumentiMonitor.Checked = .MonitorMode
      .MonitorMode = msStrumentiMonitor.Checked
      msStrumentiExitWithNoClient.Checked = .ExitWithNoClient
      If .SoftwareLicence Then
        modMain.lSW.InstallationCode = .InstallationCode
        modMain.lSW.Register(.RegistrationCode)
      End If
      If .CaricaUltimaConf Then
        If .FileRecenti.Count > 0 Then
          ' The first recent entry is the most recently used project.
          mNomeFile = .FileRecenti(0).ToString
        Else
          ' With no recent file there is nothing to load, so both the last-project option and the
          ' reduced start are turned off. The window then does not start hidden and empty.
          .CaricaUltimaConf = False
          .AvviaRidotto = False
        End If
      End If
      msStrumentiUltimoProgetto.Checked = .CaricaUltimaConf
      msStrumentiRidotto.Checked = .AvviaRidotto
    End With


    'OPC avviato
    If modMain.LicenzaOK Then
      Dim ris As Integer
      Dim D As String = "YOUR-OPC-LICENSE-KEY"
      ris = OPC.Deactivate30MinTimer(D)
    End If
    OPC.OPC_Init(modMain.Setting.OPCServerRate)

    ' If the last project fails to load, a new empty project is created instead.
    If msStrumentiUltimoProgetto.Checked Then
      If Not leggiFileConfigurazione(mNomeFile, TV) Then
        msFileNuovo_Click(Nothing, Nothing)
      End If
    End If
    ' Autostart happens only when the last project option is also checked.
    If msStrumentiAvvio.Checked And msStrumentiUltimoProgetto.Checked Then
      msStart_Click(Nothing, Nothing)
    End If

  End Sub

  ''' <summary>
  ''' After the save prompt, the preferences are written. The app exits at once only when no OPC
  ''' client is connected and the driver is stopped. Otherwise the close is cancelled, the driver is
  ''' stopped, clients are asked to disconnect, and TimerChiusura_Tick finishes the exit.
  ''' </summary>
  Private Sub frm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    ' Raised again by esci()'s Application.Exit (Mono): the exit was decided here already.
    If mInUscita Then Exit Sub
    If modMain.IsModificato Then
      Select Case MsgBox(My.Resources.TestiCommon.strModifiche, _
                         MsgBoxStyle.Information Or MsgBoxStyle.YesNoCancel, _
                         My.Resources.TestiCommon.strModifiche2)
        ' Cancel keeps the form open, and no preferences are saved.
        Case MsgBoxResult.Cancel : e.Cancel = True : Exit Sub
        Case MsgBoxResult.Yes : msFileSalva_Click(Nothing, Nothing)
      End Select
    End If

    'salva preferenze
    With modMain.Setting
      .SettingsLog = Landador.modMain.Logger.Impostazioni
      .SettingsFinestra = Me.Impostazioni
      .FileRecenti = Me.FileRecenti
      .Avviato = msStrumentiAvvio.Checked
      .CaricaUltimaConf = msStrumentiUltimoProgetto.Checked
      .AvviaRidotto = msStrumentiRidotto.Checked
      .MonitorMode = msStrumentiMonitor.Checked
      If .SoftwareLicence Then
        .InstallationCode = modMain.lSW.InstallationCode
        .RegistrationCode = modMain.lSW.RegistrationCode
      End If
      .Save(modMain.FileImpostazioni)
    End With


    If (OPC.NumbrClientConnections = 0) AndAlso Not DriverAvviato Then
      esci()
    Else
      e.Cancel = True
      mTimerChiusura = New Timer
      If DriverAvviato Then
        msStop_Click(Nothing, Nothing)
        mTimerChiusura.Interval = 500
      End If
      If OPC.NumbrClientConnections > 0 Then
        modMain.Chiusura = True
        OPC.RequestDisconnect()
        ' When both conditions hold, this 5000 ms interval replaces the 500 ms set above, because
        ' it is assigned later.
        mTimerChiusura.Interval = IntervalTimerChiusura
      End If
      mTimerChiusura.Start()
    End If
  End Sub
  Private mInUscita As Boolean

  ' Mono's Application.Exit raises Closing on this form again, whose handler calls it again: unlike
  ' .NET, it has no guard of its own against that re-entry. The re-entered handler leaves at once, so it
  ' neither asks to save a second time nor, with OPC clients still connected, cancels an exit the user
  ' has confirmed.
  Private Sub esci()
    If mInUscita Then Return
    mInUscita = True
    ' Mono's NotifyIcon does not join the form's components, so the form does not dispose it: left to
    ' the finalizer, it leaves a system tray off the UI thread and the process hangs at its end.
    NI.Dispose()
    Application.Exit()
    mInUscita = False
  End Sub

  ''' <summary>
  ''' The timer is stopped first, so it fires only once. If clients were asked to disconnect, the
  ''' user decides: No leaves the application running with Chiusura cleared. If only the driver had
  ''' to stop, the app exits without asking.
  ''' </summary>
  Private Sub TimerChiusura_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimerChiusura.Tick
    mTimerChiusura.Stop()

    If modMain.Chiusura Then
      If MsgBox(My.Resources.TestiCommon.strOPC1, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, My.Resources.TestiCommon.strOPCServer3) = vbYes Then
        esci()
      End If
      modMain.Chiusura = False

    Else
      esci()
    End If

  End Sub


#Region "Gestione file INI"


  ''' <summary>
  ''' Returns True on success. Returns False when the file is unreadable or invalid, after logging
  ''' the error and showing a message. Also returns False, silently, when the user declines to open
  ''' a file from a newer version.
  ''' </summary>
  Private Function leggiFileConfigurazione(ByVal file As String, ByVal tvw As TreeView) As Boolean
    Dim i As Integer
    Dim ii As Integer
    Dim iii As Integer
    Dim conn As Connessione
    Dim dev As Dispositivo
    Dim var As Variabile
    Dim ini As New Configurazione.INI

    Try
      With ini
        .File = file
        .LoadFile()
        'lettura sezione  GENERAL

        .Sezione = sezGeneral
        Dim nome As String = ini.LeggiChiave(chNomeApp, String.Empty)
        Dim versione As String = ini.LeggiChiave(chVersione, String.Empty)
        ' A file without the application name or version in the General section is rejected as
        ' unreadable.
        If nome = String.Empty OrElse versione = String.Empty Then
          Throw New Exception(My.Resources.TestiCommon.ErrorReadFile)
        End If


        Dim majorNew As Integer
        Dim minorNew As Integer
        Dim ss() As String
        Try
          ss = Split(versione, ".")
          ' The version must have the form "major.minor". "3" fails on ss(1), and a non-numeric
          ' part fails CInt; both end in a read error.
          majorNew = CInt(ss(0))
          minorNew = CInt(ss(1))
        Catch ex As Exception
          Throw New Exception(My.Resources.TestiCommon.ErrorReadFile)
        End Try


        ' The file is accepted if its stored name equals either the application name or the
        ' assembly name.
        If nome = Configurazione.App.Nome OrElse nome = Configurazione.App.Assembly Then
          ' Versions are compared as 1000*major+minor. A file marked "2.5" gives 2005 and an
          ' application at 2.3 gives 2003, so the user is asked, with No as the default button.
          Dim newVersion As Integer = 1000 * majorNew + minorNew
          Dim ourVersion As Integer = 1000 * Configurazione.App.VersioneMaggiore + Configurazione.App.VersioneMinore
          If newVersion > ourVersion Then
            If MessageBox.Show(My.Resources.TestiCommon.ConfNuovaFormat(file, nome), AssemblyVersion.Name, MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
              Return False
            End If
          End If
        Else
          Throw New Exception(My.Resources.TestiCommon.ErrorReadFile)
        End If

        ' The project options are read before the connections and replace the current ones.
        Driver.modConnessioni.OpzioniProgetto = ProjectOptions.ReadFromIni(ini)

        'lettura numDriver
        For i = 0 To .LeggiChiave(chNumConn, 0) - 1
          ' BeginUpdate and EndUpdate pair up once per connection. An exception between them goes
          ' to the Catch below, which ends the update.
          tvw.BeginUpdate()
          'lettura strutture connessioni
          conn = Connessione.ReadFromIni(ini, i)
          ' Each connection is added as it is read, so its device and variable counts are read
          ' from the section that Connessione.ReadFromIni left current. A VB For bound is
          ' evaluated once, right after that read.
          modConnessioni.AggiungiConnessione(conn)

          'lettura strutture dispositivi
          For ii = 0 To .LeggiChiave(chNumDisp, 0) - 1
            ' The variable count below is read after this device's ReadFromIni, from the section
            ' it left current.
            dev = Dispositivo.ReadFromIni(ini, i, ii)
            conn.AggiungiDispositivo(dev)

            'lettura strutture variabili
            For iii = 0 To .LeggiChiave(chNumVar, 0) - 1
              var = Variabile.ReadFromIni(ini, i, ii, iii)
              dev.AggiungiVariabile(var)
            Next
          Next
          tvw.EndUpdate()
        Next
      End With

      ' Selecting the first connection fires AfterSelect, which refreshes the variable list.
      If modConnessioni.Connessioni.Count > 0 Then
        tvw.ExpandAll()
        tvw.SelectedNode = modConnessioni.Connessioni(0)
      Else
        tvw.Nodes.Clear()
      End If

      ' The file name, the cleared modified flag and the recent-files entry are set only after a
      ' complete read.
      mNomeFile = file

      ResetModificato()

      aggiornaFileRecenti(file)
      Return True
    Catch ex As Exception
      tvw.EndUpdate()
      Logger.WriteError(ex.Message)
      MessageBox.Show(My.Resources.TestiCommon.ErrorReadFile, AssemblyVersion.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Clears the INI contents, writes the General section (version and application name), then the
  ''' project options, the connection count and each connection under its index. On success the
  ''' modified flag is cleared and the file moves to the top of the recent list. On failure the
  ''' error is logged and shown, and the flag stays set.
  ''' </summary>
  Private Sub scriviFileConfigurazione(ByVal file As String)
    Dim i As Integer
    Dim ini As New Configurazione.INI

    Try
      With ini
        .File = file
        .CancellaTutto()
        .Sezione = sezGeneral
        .ScriviChiave(chVersione, Configurazione.App.Versione)
        .ScriviChiave(chNomeApp, Configurazione.App.Nome)

        Driver.modConnessioni.OpzioniProgetto.WriteToIni(ini)

        'scrittura strutture connessioni
        .ScriviChiave(chNumConn, Driver.modConnessioni.Connessioni.Count)
        For i = 0 To Driver.modConnessioni.Connessioni.Count - 1
          DirectCast(Driver.modConnessioni.Connessioni(i), Driver.Connessione).WriteToIni(ini, i)
        Next
        .SaveFile()
      End With

      ResetModificato()

      aggiornaFileRecenti(file)

    Catch ex As Exception
      Logger.WriteException(ex.ToString)
      MessageBox.Show(My.Resources.TestiCommon.ErrorWriteFile, AssemblyVersion.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

#End Region


#Region "gestisce pulsanti e menu"


  ''' <summary>
  ''' While the driver runs, every command that changes the project structure or opens another
  ''' project is disabled. The edit menus are then recalculated.
  ''' </summary>
  Private Sub aggiornaMenu()
    msStart.Visible = Not DriverAvviato
    msStop.Visible = DriverAvviato
    tsStart.Enabled = Not DriverAvviato
    tsStop.Enabled = DriverAvviato
    msFileNuovo.Enabled = Not DriverAvviato
    msFileApri.Enabled = Not DriverAvviato
    msFileImporta.Enabled = Not DriverAvviato
    tsNuovo.Enabled = Not DriverAvviato
    tsApri.Enabled = Not DriverAvviato
    tsConnessione.Enabled = Not DriverAvviato
    tsDispositivo.Enabled = Not DriverAvviato
    cmConnessione.Enabled = Not DriverAvviato
    cmDispositivo.Enabled = Not DriverAvviato
    tsVariabile.Enabled = Not DriverAvviato
    cmVariabile.Enabled = Not DriverAvviato
    msAddConnessione.Enabled = Not DriverAvviato
    msAddDispositivo.Enabled = Not DriverAvviato
    msAddVariabile.Enabled = Not DriverAvviato
    aggiornaMenuEdit()
  End Sub

  ''' <summary>
  ''' Cut, Copy, Delete and Properties depend on the focused control: a selected tree node, or at
  ''' least one selected variable. While the driver runs, only Properties follows that rule. Paste
  ''' needs a Variabile in the clipboard, focus on the tree or list, and a selected device node.
  ''' Errors are swallowed.
  ''' </summary>
  Private Sub aggiornaMenuEdit()
    Try
      Dim enabled As Boolean
      If Me.ActiveControl Is TV Then
        enabled = TV.SelectedNode IsNot Nothing
      ElseIf Me.ActiveControl Is lvVariabili Then
        enabled = lvVariabili.SelectedItems.Count > 0
      Else
        enabled = False
      End If
      If DriverAvviato Then
        msEditTaglia.Enabled = False
        msEditCopia.Enabled = False
        msEditIncolla.Enabled = False
        msEditElimina.Enabled = False
        tsTaglia.Enabled = False
        tsCopia.Enabled = False
        tsIncolla.Enabled = False
        tsElimina.Enabled = False
        cmTaglia.Enabled = False
        cmCopia.Enabled = False
        cmIncolla.Enabled = False
        cmElimina.Enabled = False
      Else
        msEditTaglia.Enabled = enabled
        tsTaglia.Enabled = enabled
        cmTaglia.Enabled = enabled
        msEditCopia.Enabled = enabled
        tsCopia.Enabled = enabled
        cmCopia.Enabled = enabled
        Dim bIncolla As Boolean = False
        If Appunti.Count > 0 Then
          If Appunti(0).GetType Is GetType(Variabile) Then
            If Me.ActiveControl Is TV OrElse Me.ActiveControl Is lvVariabili Then
              bIncolla = (TV.SelectedNode IsNot Nothing) AndAlso (TV.SelectedNode.GetType Is GetType(Dispositivo))
            End If
          End If
        End If
        msEditIncolla.Enabled = bIncolla
        tsIncolla.Enabled = bIncolla
        cmIncolla.Enabled = bIncolla
        msEditElimina.Enabled = enabled
        tsElimina.Enabled = enabled
        cmElimina.Enabled = enabled
      End If
      msEditProprietà.Enabled = enabled
      tsProperty.Enabled = enabled
      cmProprietà.Enabled = enabled
    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' Recalculates the edit menus whenever focus or the list selection changes.
  ''' </summary>
  Private Sub eventiRicalcolaMenuEdit(ByVal sender As Object, ByVal e As EventArgs) Handles lvVariabili.Leave, _
    lvVariabili.Enter, lvVariabili.SelectedIndexChanged, TV.Enter, TV.Leave
    aggiornaMenuEdit()
  End Sub
#End Region

#Region "FTP"
  ''' <summary>
  ''' Created on first use and reused for later checks. Its events report the outcome of each check.
  ''' </summary>
  Private WithEvents AsyncGPRS As AsyncOp

  ''' <summary>
  ''' Cancels only a check that is running and waits for it. The counter is reset, so the next start
  ''' counts from 0.
  ''' </summary>
  Private Sub stopGPRSTask()
    If AsyncGPRS IsNot Nothing Then
      If AsyncGPRS.IsRunning Then
        mSecondsGPRS = 0
        AsyncGPRS.CancelAndWait()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Runs only when the project options ask for connection IP addresses, and starts a check
  ''' immediately when the driver starts.
  ''' </summary>
  Private Sub startGPRSTask()
    Dim opt As ProjectOptions = modConnessioni.OpzioniProgetto
    If opt.GetConnectionIPAddress Then
      mSecondsGPRS = 0
      If AsyncGPRS Is Nothing Then
        AsyncGPRS = New AsyncOp(Me)
      End If
      AsyncGPRS.BeginCheckServerFTP(opt.FTPServer, opt.FTPUser, opt.FTPPassword)
    End If
  End Sub

  Private mSecondsGPRS As Integer = 0
  Private Const ConstGPRS As String = "FTP Server Check: "
  ''' <summary>
  ''' Called once a second while the driver runs. The counter advances only while no check is
  ''' running, and a new check starts once it exceeds the interval. With an interval of 60, the
  ''' check starts on the 61st idle second.
  ''' </summary>
  Private Sub checkFTPServer()
    Dim opt As ProjectOptions = modConnessioni.OpzioniProgetto
    If modMain.DriverAvviato Then
      If opt.GetConnectionIPAddress Then
        If AsyncGPRS Is Nothing Then
          AsyncGPRS = New AsyncOp(Me)
        End If
        If Not AsyncGPRS.IsRunning Then
          mSecondsGPRS += 1
        End If
        If mSecondsGPRS > opt.CheckFTPServerInterval Then
          mSecondsGPRS = 0
          If Not AsyncGPRS.IsRunning Then
            AsyncGPRS.BeginCheckServerFTP(opt.FTPServer, opt.FTPUser, opt.FTPPassword)
          End If
        End If
      End If
    End If
  End Sub
  ''' <summary>
  ''' Applies each address the check found to the connection with the same name, and ignores names
  ''' with no matching connection. A saved project is then rewritten so that the new addresses
  ''' persist, which also clears the modified flag.
  ''' </summary>
  Private Sub refreshConnections()
    Dim conn As Driver.Connessione
    For Each connIP As ConnectionIPAddress In AsyncGPRS.ConnectionIPAddresses
      conn = modConnessioni.ConnessioneDalNome(connIP.Name)
      If conn IsNot Nothing Then
        conn.Refresh(connIP.Address)
      End If
    Next
    If mNomeFile <> My.Resources.TestiCommon.SenzaNome Then
      scriviFileConfigurazione(mNomeFile)
    End If
  End Sub
  Private Sub AsyncGPRS_Cancelled(ByVal sender As Object, ByVal e As EventArgs) Handles AsyncGPRS.Cancelled
    Logger.WriteInfo(ConstGPRS & "cancelled.")
  End Sub
  Private Sub AsyncGPRS_Completed(ByVal sender As Object, ByVal e As EventArgs) Handles AsyncGPRS.Completed
    Logger.WriteInfo(ConstGPRS & "OK")
    ' Only a completed check updates the connections. The other events only write to the log.
    refreshConnections()
  End Sub
  Private Sub AsyncGPRS_Error(ByVal sender As Object, ByVal e As Landador.Background.MsgEventArgs) Handles AsyncGPRS.Error
    Logger.WriteError(ConstGPRS & e.Message)
  End Sub
  Private Sub AsyncGPRS_Failed(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs) Handles AsyncGPRS.Failed
    Logger.WriteError(ConstGPRS & e.Exception.Message)
  End Sub
  Private Sub AsyncGPRS_Log(sender As Object, ByVal e As Landador.Background.MsgEventArgs) Handles AsyncGPRS.Log
    Logger.WriteInfo(ConstGPRS & e.Message)
  End Sub
#End Region

  ''' <summary>
  ''' Merges imported data into the current project. Connections and devices are matched by name and
  ''' created when missing. Connection parameters, device address and MaxByteData are overwritten,
  ''' and SwapWord is always set. Connections and devices absent from the import are left alone. The
  ''' project is marked modified.
  ''' </summary>
  Private Sub importaDatiDratefen(ByVal opcData As OPCServerData)
    TV.BeginUpdate()
    Dim oConn As Connessione
    Dim oDev As Dispositivo
    Dim oVar As Variabile
    For Each c As ConnData In opcData.ConnectionData
      If modConnessioni.IsPresent(c.Name) Then
        oConn = modConnessioni.ConnessioneDalNome(c.Name)
      Else
        oConn = New Connessione
        oConn.Nome = c.Name
        modConnessioni.AggiungiConnessione(oConn)
      End If
      oConn.TipoConnessione = c.ConnType
      If oConn.TipoConnessione = TipiConnessione.ConnCOM Then
        oConn.BaudRate = c.BaudRate
        oConn.PortaCOM = c.Port
      Else
        oConn.HostRemoto = c.RemoteHost
        oConn.PortaRemota = c.RemotePort
      End If
      For Each d As DevData In c.Devices
        If oConn.IsPresent(d.Name) Then
          oDev = oConn.DispositivoDalNome(d.Name)
        Else
          oDev = New Dispositivo
          oDev.Nome = d.Name
          oConn.AggiungiDispositivo(oDev)
        End If
        oDev.Indirizzo = d.Address
        oDev.MaxByteData = d.MaxByteData
        oDev.SwapWord = True

        Dim tempVar As Variabile
        'prima verifica se ci sono variabili nelle quali va modificato qualcosa (indirizzo, nome, ecc.)
        For Each vData As VarData In d.Variables
          If oDev.IsPresent(vData.Name) Then
            tempVar = oDev.VariabileDalNome(vData.Name)
            ' An existing variable is replaced by a new one built from the imported data, keeping
            ' the old RefreshTime and active state. The old one is removed from the device and the
            ' OPC items.
            oVar = New Variabile(vData.Name, vData.Type, vData.Address, vData.DataType, tempVar.RefreshTime, tempVar.Attivo, vData.Description, String.Empty)
            oDev.Variabili.Remove(tempVar.Key)
            OPC.RemoveOPCItem(tempVar)
          Else
            ' A new variable gets a refresh time of 1000 and is active.
            oVar = New Variabile(vData.Name, vData.Type, vData.Address, vData.DataType, 1000, True, vData.Description, String.Empty)
          End If
          oDev.AggiungiVariabile(oVar)
        Next
        'elimino le variabili in eccesso
        Dim presente As Boolean
        Dim tmpVar As Variabile
        ' Variables missing from the imported device are removed from the OPC items and from the
        ' device. The walk goes backwards because RemoveAt shifts later indices.
        For i As Integer = oDev.Variabili.Count - 1 To 0 Step -1
          tmpVar = DirectCast(oDev.Variabili.GetByIndex(i), Variabile)
          presente = False
          For Each vData As VarData In d.Variables
            If vData.Name = tmpVar.Nome Then
              presente = True
              Exit For
            End If
          Next
          If Not presente Then
            OPC.RemoveOPCItem(tmpVar)
            oDev.Variabili.RemoveAt(i)
          End If
        Next
      Next
    Next
    SetModificato()
    If modConnessioni.Connessioni.Count > 0 Then
      TV.ExpandAll()
    End If
    FormMain.AggiornaLV_Variabili()
    TV.EndUpdate()
  End Sub

  ''' <summary>
  ''' Fires every 30 minutes while the driver runs, and stops the driver when the licence check
  ''' fails.
  ''' </summary>
  Private Sub mTimerLicenza_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTimerLicenza.Tick
    If Not LicenzaOK() Then
      msStop_Click(Nothing, Nothing)
    End If
  End Sub
End Class
End Namespace
