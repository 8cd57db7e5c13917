''' <summary>
''' Sets the current thread's UI culture from the "Lingua" application setting ("English" selects
''' "en", any other value selects "it-IT"), then loads three typed DataSets by parsing XML from
''' embedded resource strings, and exposes their tables as read-only properties. The shared ComboBox
''' and lookup helpers assume column 0 of a table holds the numeric ID and column 1 the display
''' name; a lookup with no match returns an empty string or -1. GetErrorCode joins the main-code
''' text with the sub-code text when both rows exist, returns the main text alone when only that
''' exists, and returns "Undefined error" when the main code is unknown.
''' </summary>
Public Class Configuration
    Private mDSCostanti As ConstDS
    Private mDSLingue As LingueDS
    Private mLingua As Lingue
    Private mDefinition As DefinitionDS

    Public Sub New()
        'Recupero la lingua dalla configurazione
        'Il linguaaggio di default è Italiano
        getLanguage()

        'Carica il file delle costanti associato a main
        mDSCostanti = New ConstDS
        Dim sr As New System.IO.StringReader(My.Resources.Res.Constant)
        mDSCostanti.ReadXml(sr)
        sr.Close()

        'carica file definition (codici errore, ...)
        mDefinition = New DefinitionDS()
		sr = New System.IO.StringReader(My.Resources.Res.Definition)
		mDefinition.ReadXml(sr)
		sr.Close()
		'carica file delle localizzazioni
		mDSLingue = New LingueDS()
		sr = New System.IO.StringReader(My.Resources.Res.Constant2)
		mDSLingue.ReadXml(sr)
		sr.Close()
	End Sub

	Private Function getResourceStream(ByVal nome As String) As IO.Stream
		Dim myAssembly As Reflection.Assembly = Reflection.Assembly.GetEntryAssembly()
		Return myAssembly.GetManifestResourceStream(Me.GetType().Namespace + "." + nome)
	End Function

	Private Sub getLanguage()
		'Recupero la lingua dalla configurazione
		If System.Configuration.ConfigurationManager.AppSettings("Lingua") = "English" Then
			Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("en")
			mLingua = Lingue.Inglese
		Else
			Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("it-IT")
			mLingua = Lingue.Italiano
		End If
	End Sub

	Public ReadOnly Property Definition() As DefinitionDS
		Get
			Return mDefinition
		End Get
	End Property

	Public ReadOnly Property Parity() As LingueDS.ParityDataTable
		Get
			Return mDSLingue.Parity
		End Get
	End Property
	Public ReadOnly Property Views() As LingueDS.ViewsDataTable
		Get
			Return mDSLingue.Views
		End Get
	End Property
	Public ReadOnly Property Baudrate() As ConstDS.BaudrateDataTable
		Get
			Return mDSCostanti.Baudrate
		End Get
	End Property
	Public ReadOnly Property TipoConnessione() As LingueDS.TipoConnessioneDataTable
		Get
			Return mDSLingue.TipoConnessione
		End Get
	End Property

	Public ReadOnly Property Lingua() As Lingue
		Get
			Return mLingua
		End Get
	End Property

	Public Shared Sub CaricaCombo(ByVal cmb As ComboBox, ByVal dt As DataTable)
		Dim i As Integer

		For i = 0 To dt.Rows.Count - 1
			cmb.Items.Add(dt.Rows(i).Item(1))
		Next
	End Sub

	Public Shared Sub CaricaCombo(ByVal cmb As ComboBox, ByVal s() As Integer)
		Dim i As Integer

		For i = 0 To s.Length - 1
			cmb.Items.Add(s(i).ToString)
		Next
	End Sub

	Public Shared Sub CaricaCombo(ByVal cmb As ComboBox, ByVal s() As String)
		Dim i As Integer

		For i = 0 To s.Length - 1
			cmb.Items.Add(s(i))
		Next
	End Sub

	Public Shared Sub SetDataSourceCombo(ByVal cb As ComboBox, ByVal dt As DataTable)
		cb.DataSource = dt
		cb.ValueMember = dt.Columns(0).ToString
		cb.DisplayMember = dt.Columns(1).ToString
	End Sub

	Public Shared Function GetNomeFromID(ByVal dt As DataTable, ByVal ID As Integer) As String
		Dim rows As DataRow()

		rows = dt.Select(dt.Columns(0).ColumnName & "=" & ID)
		If rows.Length = 0 Then
			Return String.Empty
		Else
			Return rows(0).Item(1).ToString
		End If
	End Function

	Public Shared Function GetIDFromNome(ByVal dt As DataTable, ByVal Nome As String) As Integer
		Dim rows As DataRow()

		rows = dt.Select(dt.Columns(1).ColumnName & "='" & Replace(Nome, "'", "''") & "'")
		If rows.Length = 0 Then
			Return -1
		Else
			Return CInt(rows(0).Item(0))
		End If
	End Function

	Public Function GetErrorCode(ByVal protocol As Integer, ByVal mainCode As Integer, ByVal subCode As Integer) As String
		Dim row As DefinitionDS.MainCodesRow
		Dim sub_row As DefinitionDS.SubCodesRow

		row = mDefinition.MainCodes.FindByMainCodeProtocol(mainCode, protocol)
		If row Is Nothing Then
			'Ritorna l'eccezione sconosciuta
			Return "Undefined error"
		End If

		sub_row = mDefinition.SubCodes.FindByProtocolMainCodeSubCode(protocol, mainCode, subCode)
		If sub_row Is Nothing Then
			Return row.Errors
		End If

		Return row.Errors + " - " + sub_row.Errors
	End Function

	Public Function TipoDatiFindByIDTipoPLC(ByVal tipoPLC As Integer) As DefinitionDS.TipoDatiRow()
		Return DirectCast(mDefinition.TipoDati.Select("IDTipoPLC=" + tipoPLC.ToString), DefinitionDS.TipoDatiRow())
	End Function

	Public Function TipoDatiFindByIDTipoPLCIDTipoArea(ByVal tipoPLC As Integer, ByVal area As Integer) As DefinitionDS.TipoDatiRow()
		Return DirectCast(mDefinition.TipoDati.Select("IDTipoPLC=" + tipoPLC.ToString + " AND IDArea=" + area.ToString), DefinitionDS.TipoDatiRow())
	End Function

	Public Enum Lingue As Integer
		Italiano = 0
		Inglese = 1
	End Enum

End Class
