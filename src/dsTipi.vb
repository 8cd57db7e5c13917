''' <summary>
''' Lists bound to the area and data type combo boxes of frmVariabili, filled there from
''' DefinitionDS. The IDs are Int32 so that SelectedValue matches the Integer values the form sets.
''' </summary>
Public Class dsTipi
	Inherits DataSet

	Private mTipo As TipoDataTable
	Private mTipoDati As TipoDatiDataTable

	''' <summary>
	''' The two tables are created and added only here, so Tipo and TipoDati always return the same
	''' instances the data set holds.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Me.DataSetName = "dsTipi"
		mTipo = New TipoDataTable()
		Me.Tables.Add(mTipo)
		mTipoDati = New TipoDatiDataTable()
		Me.Tables.Add(mTipoDati)
	End Sub

	Public ReadOnly Property Tipo() As TipoDataTable
		Get
			Return mTipo
		End Get
	End Property

	Public ReadOnly Property TipoDati() As TipoDatiDataTable
		Get
			Return mTipoDati
		End Get
	End Property

	Public Class TipoDataTable
		Inherits DataTable

		Public Sub New()
			MyBase.New("Tipo")
			Dim colID As DataColumn = Me.Columns.Add("ID_Tipo", GetType(Integer))
			Me.Columns.Add("Tipo", GetType(String))
			' Making ID_Tipo the primary key lets Rows.Find work in FindByID_Tipo, and makes
			' Rows.Add reject a duplicate ID with an exception.
			Me.PrimaryKey = New DataColumn() {colID}
		End Sub

		Public Function FindByID_Tipo(ByVal ID_Tipo As Integer) As DataRow
			' Gives Nothing when no row has that ID.
			Return Me.Rows.Find(ID_Tipo)
		End Function

		Public Function AddTipoRow(ByVal ID_Tipo As Integer, ByVal Tipo As String) As DataRow
			' The values fill the columns in the order they were added: ID first, then the text.
			Return Me.Rows.Add(ID_Tipo, Tipo)
		End Function
	End Class

	Public Class TipoDatiDataTable
		Inherits DataTable

		Public Sub New()
			MyBase.New("TipoDati")
			Dim colID As DataColumn = Me.Columns.Add("ID_TipoDati", GetType(Integer))
			Me.Columns.Add("TipoDati", GetType(String))
			Me.PrimaryKey = New DataColumn() {colID}
		End Sub

		Public Function FindByID_TipoDati(ByVal ID_TipoDati As Integer) As DataRow
			Return Me.Rows.Find(ID_TipoDati)
		End Function

		Public Function AddTipoDatiRow(ByVal ID_TipoDati As Integer, ByVal TipoDati As String) As DataRow
			Return Me.Rows.Add(ID_TipoDati, TipoDati)
		End Function
	End Class

End Class
