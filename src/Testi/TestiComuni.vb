Namespace Testi
	'''<summary>
	'''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
	'''</summary>
	<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
	Friend Class TestiComuni

		''' <summary>
		''' The base name is looked up in this class's own assembly; every property below reads
		''' through this one shared manager, which is built once when the class is first used.
		''' </summary>
		Private Shared ReadOnly ResourceManager As New Global.System.Resources.ResourceManager("Landador.Testi.TestiComuni", GetType(TestiComuni).Assembly)

		''' <summary>
		''' Each property returns the string for its key in the current UI culture, falling back to
		''' the neutral resources; a key that is not found gives Nothing.
		''' </summary>
		Friend Shared ReadOnly Property Data() As String
			Get
				Return ResourceManager.GetString("Data")
			End Get
		End Property

		Friend Shared ReadOnly Property Ora() As String
			Get
				Return ResourceManager.GetString("Ora")
			End Get
		End Property

		Friend Shared ReadOnly Property Progetto() As String
			Get
				Return ResourceManager.GetString("Progetto")
			End Get
		End Property

		Friend Shared ReadOnly Property ProgettoModificato() As String
			Get
				Return ResourceManager.GetString("ProgettoModificato")
			End Get
		End Property

	End Class
End Namespace
