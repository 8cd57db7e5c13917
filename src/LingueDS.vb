''' <summary>
''' Localized lists, filled by Configuration from the Constant2 resource (Res.Constant2). In every
''' table column 0 is the ID and column 1 the name shown; the row order is the order of the values
''' they stand for (ParityEnum, TipiConnessione).
''' </summary>
Public Class LingueDS
	Inherits DataSet

	Private mParity As ParityDataTable
	Private mTipoConnessione As TipoConnessioneDataTable
	Private mViews As ViewsDataTable

	Public Sub New()
		MyBase.New()
		Me.DataSetName = "LingueDS"
		Me.Namespace = "http://tempuri.org/LingueDS.xsd"
		mParity = New ParityDataTable()
		Me.Tables.Add(mParity)
		mTipoConnessione = New TipoConnessioneDataTable()
		Me.Tables.Add(mTipoConnessione)
		mViews = New ViewsDataTable()
		Me.Tables.Add(mViews)
	End Sub

	Public ReadOnly Property Parity() As ParityDataTable
		Get
			Return mParity
		End Get
	End Property

	Public ReadOnly Property TipoConnessione() As TipoConnessioneDataTable
		Get
			Return mTipoConnessione
		End Get
	End Property

	Public ReadOnly Property Views() As ViewsDataTable
		Get
			Return mViews
		End Get
	End Property

	Public Class ParityDataTable
		Inherits DataTable

		Public Sub New()
			MyBase.New("Parity")
			Dim colID As DataColumn = Me.Columns.Add("ID", GetType(Integer))
			Me.Columns.Add("Nome", GetType(String))
			Me.PrimaryKey = New DataColumn() {colID}
		End Sub
	End Class

	Public Class TipoConnessioneDataTable
		Inherits DataTable

		Public Sub New()
			MyBase.New("TipoConnessione")
			Dim colID As DataColumn = Me.Columns.Add("ID", GetType(Integer))
			Me.Columns.Add("Nome", GetType(String))
			Me.PrimaryKey = New DataColumn() {colID}
		End Sub
	End Class

	Public Class ViewsDataTable
		Inherits DataTable

		Public Sub New()
			MyBase.New("Views")
			Dim colID As DataColumn = Me.Columns.Add("ID", GetType(Integer))
			Me.Columns.Add("Nome", GetType(String))
			Me.PrimaryKey = New DataColumn() {colID}
		End Sub
	End Class

End Class
