Namespace Res
	''' <summary>
	''' Informazioni sulle applicazioni: una riga Application per AppID, con le sue opzioni di licenza.
	''' Si carica con ReadXml dal testo di CommonRes.Info.
	''' </summary>
	<Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class InfoDS
		Inherits Global.System.Data.DataSet

		Private mTableApplication As ApplicationDataTable
		Private mTableOptions As OptionsDataTable

		''' <summary>
		''' BeginInit and EndInit bracket the setup so the tables and relation are added as one
		''' initialisation.
		''' </summary>
		Public Sub New()
			MyBase.New()
			Me.BeginInit()
			Me.InitClass()
			Me.EndInit()
		End Sub

		Public ReadOnly Property Application() As ApplicationDataTable
			Get
				Return mTableApplication
			End Get
		End Property

		''' <summary>
		''' Both tables are added before the relation, which needs its parent and child columns
		''' already in this DataSet.
		''' </summary>
		Private Sub InitClass()
			Me.DataSetName = "InfoDS"
			Me.Namespace = "http://tempuri.org/InfoDS.xsd"
			mTableApplication = New ApplicationDataTable()
			MyBase.Tables.Add(mTableApplication)
			mTableOptions = New OptionsDataTable()
			MyBase.Tables.Add(mTableOptions)
			' The final False creates no constraints: an Options row whose AppID has no
			' Application row loads without error. GetOptionsRows finds this relation by its name,
			' so the two strings must stay equal.
			Me.Relations.Add(New Global.System.Data.DataRelation("ApplicationOptions", _
				New Global.System.Data.DataColumn() {mTableApplication.AppIDColumn}, _
				New Global.System.Data.DataColumn() {mTableOptions.AppIDColumn}, False))
		End Sub

#Region "Application"
		Public Class ApplicationDataTable
			Inherits Global.System.Data.TypedTableBase(Of ApplicationRow)

			Private mColumnAppID As Global.System.Data.DataColumn
			Private mColumnExtension As Global.System.Data.DataColumn
			Private mColumnApplicationID As Global.System.Data.DataColumn
			Private mColumnFileName As Global.System.Data.DataColumn
			Private mColumnName As Global.System.Data.DataColumn
			Private mColumnImportaFileEnabled As Global.System.Data.DataColumn
			Private mColumnFileImportExt As Global.System.Data.DataColumn

			Public Sub New()
				MyBase.New()
				Me.TableName = "Application"
				Me.BeginInit()
				' Column names must equal the element names read by ReadXml, or those cells stay
				' DBNull.
				mColumnAppID = New Global.System.Data.DataColumn("AppID", GetType(Integer))
				Me.Columns.Add(mColumnAppID)
				mColumnExtension = New Global.System.Data.DataColumn("Extension", GetType(String))
				Me.Columns.Add(mColumnExtension)
				mColumnApplicationID = New Global.System.Data.DataColumn("ApplicationID", GetType(String))
				Me.Columns.Add(mColumnApplicationID)
				mColumnFileName = New Global.System.Data.DataColumn("FileName", GetType(String))
				Me.Columns.Add(mColumnFileName)
				mColumnName = New Global.System.Data.DataColumn("Name", GetType(String))
				Me.Columns.Add(mColumnName)
				mColumnImportaFileEnabled = New Global.System.Data.DataColumn("ImportaFileEnabled", GetType(Boolean))
				Me.Columns.Add(mColumnImportaFileEnabled)
				mColumnFileImportExt = New Global.System.Data.DataColumn("FileImportExt", GetType(String))
				Me.Columns.Add(mColumnFileImportExt)
				' The True makes AppID the primary key, which Rows.Find needs; a duplicate AppID
				' in the loaded XML throws ConstraintException.
				Me.Constraints.Add(New Global.System.Data.UniqueConstraint("InfoDSKey1", New Global.System.Data.DataColumn() {mColumnAppID}, True))
				Me.EndInit()
			End Sub

			Friend ReadOnly Property AppIDColumn() As Global.System.Data.DataColumn
				Get
					Return mColumnAppID
				End Get
			End Property

			Friend ReadOnly Property ExtensionColumn() As Global.System.Data.DataColumn
				Get
					Return mColumnExtension
				End Get
			End Property

			Friend ReadOnly Property ApplicationIDColumn() As Global.System.Data.DataColumn
				Get
					Return mColumnApplicationID
				End Get
			End Property

			Friend ReadOnly Property FileNameColumn() As Global.System.Data.DataColumn
				Get
					Return mColumnFileName
				End Get
			End Property

			Friend ReadOnly Property NameColumn() As Global.System.Data.DataColumn
				Get
					Return mColumnName
				End Get
			End Property

			Friend ReadOnly Property ImportaFileEnabledColumn() As Global.System.Data.DataColumn
				Get
					Return mColumnImportaFileEnabled
				End Get
			End Property

			Friend ReadOnly Property FileImportExtColumn() As Global.System.Data.DataColumn
				Get
					Return mColumnFileImportExt
				End Get
			End Property

			''' <summary>
			''' Nothing when no row has that AppID.
			''' </summary>
			Public Function FindByAppID(ByVal AppID As Integer) As ApplicationRow
				' Find takes the key values in primary-key order; it returns Nothing when no row
				' matches, and CType passes Nothing through.
				Return CType(Me.Rows.Find(New Object() {AppID}), ApplicationRow)
			End Function

			''' <summary>
			''' These two overrides make the table build ApplicationRow objects and row arrays of
			''' that type, so the cast in FindByAppID holds.
			''' </summary>
			Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
				Return New ApplicationRow(builder)
			End Function

			Protected Overrides Function GetRowType() As Global.System.Type
				Return GetType(ApplicationRow)
			End Function
		End Class

		Public Class ApplicationRow
			Inherits Global.System.Data.DataRow

			Private mTableApplication As ApplicationDataTable

			''' <summary>
			''' Only the table's row builder creates rows; the table is cast once here and reused by
			''' every getter.
			''' </summary>
			Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
				MyBase.New(rb)
				mTableApplication = CType(Me.Table, ApplicationDataTable)
			End Sub

			''' <summary>
			''' Estensione dei file di progetto, punto compreso.
			''' </summary>
			Public ReadOnly Property Extension() As String
				Get
					' A DBNull cell, from an element absent in the XML, makes this CType throw
					' InvalidCastException; the same holds for every getter here.
					Return CType(Me(mTableApplication.ExtensionColumn), String)
				End Get
			End Property

			Public ReadOnly Property ApplicationID() As String
				Get
					Return CType(Me(mTableApplication.ApplicationIDColumn), String)
				End Get
			End Property

			Public ReadOnly Property FileName() As String
				Get
					Return CType(Me(mTableApplication.FileNameColumn), String)
				End Get
			End Property

			Public ReadOnly Property Name() As String
				Get
					Return CType(Me(mTableApplication.NameColumn), String)
				End Get
			End Property

			Public ReadOnly Property ImportaFileEnabled() As Boolean
				Get
					' ReadXml converts the element text to Boolean when loading, so this getter
					' only unboxes the stored value.
					Return CType(Me(mTableApplication.ImportaFileEnabledColumn), Boolean)
				End Get
			End Property

			Public ReadOnly Property FileImportExt() As String
				Get
					Return CType(Me(mTableApplication.FileImportExtColumn), String)
				End Get
			End Property

			''' <summary>
			''' Le opzioni dell'applicazione, nell'ordine delle righe.
			''' </summary>
			Public Function GetOptionsRows() As OptionsRow()
				' GetChildRows gives every Options row whose AppID equals this row's, in table
				' order, and an empty array when none match; the array is typed by
				' OptionsDataTable.GetRowType, so the cast succeeds.
				Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("ApplicationOptions")), OptionsRow())
			End Function
		End Class
#End Region

#Region "Options"
		''' <summary>
		''' No key or unique constraint: several options per AppID and duplicate names are allowed.
		''' </summary>
		Public Class OptionsDataTable
			Inherits Global.System.Data.TypedTableBase(Of OptionsRow)

			Private mColumnName As Global.System.Data.DataColumn
			Private mColumnAppID As Global.System.Data.DataColumn

			Public Sub New()
				MyBase.New()
				Me.TableName = "Options"
				Me.BeginInit()
				mColumnName = New Global.System.Data.DataColumn("Name", GetType(String))
				Me.Columns.Add(mColumnName)
				' Child column of ApplicationOptions; its type matches Application.AppID so rows
				' pair up by value.
				mColumnAppID = New Global.System.Data.DataColumn("AppID", GetType(Integer))
				Me.Columns.Add(mColumnAppID)
				Me.EndInit()
			End Sub

			Friend ReadOnly Property NameColumn() As Global.System.Data.DataColumn
				Get
					Return mColumnName
				End Get
			End Property

			Friend ReadOnly Property AppIDColumn() As Global.System.Data.DataColumn
				Get
					Return mColumnAppID
				End Get
			End Property

			Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
				Return New OptionsRow(builder)
			End Function

			''' <summary>
			''' Tells the DataTable the row type to use when it makes row arrays, such as the one
			''' GetOptionsRows casts.
			''' </summary>
			Protected Overrides Function GetRowType() As Global.System.Type
				Return GetType(OptionsRow)
			End Function
		End Class

		Public Class OptionsRow
			Inherits Global.System.Data.DataRow

			Private mTableOptions As OptionsDataTable

			Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
				MyBase.New(rb)
				mTableOptions = CType(Me.Table, OptionsDataTable)
			End Sub

			''' <summary>
			''' A DBNull cell throws InvalidCastException here, as in ApplicationRow.
			''' </summary>
			Public ReadOnly Property Name() As String
				Get
					Return CType(Me(mTableOptions.NameColumn), String)
				End Get
			End Property
		End Class
#End Region

	End Class
End Namespace
