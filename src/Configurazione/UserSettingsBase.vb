Imports System.Xml.Serialization

Namespace Configurazione

	''' <summary>
	''' Base of the classes kept in a file: the public properties and fields of the subclass are
	''' written and read as XML (XmlSerializer). A file that is not such a document makes Restore
	''' throw.
	''' </summary>
	Public MustInherit Class UserSettingsBase

		' File read by Restore(Of T)(); when Nothing, a file named after the type in the folder
		' chosen by mPerUtente.
		Private mFile As String
		Private mPerUtente As Boolean

#Region "Costruttori"
		Protected Sub New()
			Me.New(True)
		End Sub

		''' <param name="perUtente">True: the default file lives in the user's application data
		''' folder; False: beside the application.</param>
		Protected Sub New(ByVal perUtente As Boolean)
			Me.New(Nothing, perUtente)
		End Sub

		Protected Sub New(ByVal file As String)
			Me.New(file, True)
		End Sub

		Protected Sub New(ByVal file As String, ByVal perUtente As Boolean)
			mFile = file
			mPerUtente = perUtente
		End Sub
#End Region

#Region "Salvataggio"
		Public Sub Save(ByVal file As String)
			Dim serializer As New XmlSerializer(Me.GetType)
			Using fs As New IO.FileStream(file, IO.FileMode.Create, IO.FileAccess.Write)
				serializer.Serialize(fs, Me)
			End Using
		End Sub

		Public Shared Function Restore(Of T As {UserSettingsBase, New})(ByVal file As String) As T
			Using fs As New IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read)
				Return Restore(Of T)(fs)
			End Using
		End Function

		Public Shared Function Restore(Of T As {UserSettingsBase, New})(ByVal stream As IO.Stream) As T
			Dim serializer As New XmlSerializer(GetType(T))
			Return DirectCast(serializer.Deserialize(stream), T)
		End Function

		''' <summary>Reads the default file of T (see the constructors).</summary>
		Public Shared Function Restore(Of T As {UserSettingsBase, New})() As T
			Dim predefinito As UserSettingsBase = New T
			Return Restore(Of T)(predefinito.getFilePredefinito())
		End Function
#End Region

		Private Function getFilePredefinito() As String
			If Not String.IsNullOrEmpty(mFile) Then
				Return mFile
			End If
			Dim cartella As String
			If mPerUtente Then
				cartella = IO.Path.Combine(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), App.Azienda), App.Nome)
			Else
				cartella = IO.Path.GetDirectoryName(App.Path)
			End If
			Return IO.Path.Combine(cartella, Me.GetType.Name & ".xml")
		End Function

	End Class

End Namespace
