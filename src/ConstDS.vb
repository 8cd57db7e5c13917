''' <summary>
''' Constant lists, filled by Configuration from the Constant resource (Res.Constant).
''' </summary>
Public Class ConstDS
	Inherits DataSet

	Private mBaudrate As BaudrateDataTable

	Public Sub New()
		MyBase.New()
		Me.DataSetName = "ConstDS"
		Me.Namespace = "http://tempuri.org/ConstDS.xsd"
		mBaudrate = New BaudrateDataTable()
		Me.Tables.Add(mBaudrate)
	End Sub

	Public ReadOnly Property Baudrate() As BaudrateDataTable
		Get
			Return mBaudrate
		End Get
	End Property

	''' <summary>
	''' Column 0 is the ID, column 1 the baud rate as the text shown in the list ("19200").
	''' </summary>
	Public Class BaudrateDataTable
		Inherits DataTable

		Public Sub New()
			MyBase.New("Baudrate")
			Dim colID As DataColumn = Me.Columns.Add("ID", GetType(Integer))
			Me.Columns.Add("Valore", GetType(String))
			Me.PrimaryKey = New DataColumn() {colID}
		End Sub
	End Class

End Class
