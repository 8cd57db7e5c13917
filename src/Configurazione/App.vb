Imports System.Reflection
Imports System.Runtime.InteropServices

Namespace Configurazione

	''' <summary>
	''' Identity of the application, read from the attributes of the assembly that contains it
	''' (My/AssemblyInfo.vb).
	''' </summary>
	Public NotInheritable Class App

		Private Shared ReadOnly mAssembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
		Private Shared ReadOnly mVersione As Version = mAssembly.GetName().Version

		Private Sub New()
		End Sub

		Private Shared Function leggiAttributo(Of T As Attribute)() As T
			Return DirectCast(Attribute.GetCustomAttribute(mAssembly, GetType(T)), T)
		End Function

#Region "Identità"
		''' <summary>Short name of the application (AssemblyTitle).</summary>
		Public Shared ReadOnly Property Nome() As String
			Get
				Return leggiAttributo(Of AssemblyTitleAttribute)().Title
			End Get
		End Property

		Public Shared ReadOnly Property Descrizione() As String
			Get
				Return leggiAttributo(Of AssemblyDescriptionAttribute)().Description
			End Get
		End Property

		Public Shared ReadOnly Property Azienda() As String
			Get
				Return leggiAttributo(Of AssemblyCompanyAttribute)().Company
			End Get
		End Property

		Public Shared ReadOnly Property Copyright() As String
			Get
				Return leggiAttributo(Of AssemblyCopyrightAttribute)().Copyright
			End Get
		End Property

		Public Shared ReadOnly Property GUID() As Guid
			Get
				Return New Guid(leggiAttributo(Of GuidAttribute)().Value)
			End Get
		End Property

		''' <summary>File name of the assembly, e.g. "Landador.exe".</summary>
		Public Shared ReadOnly Property Assembly() As String
			Get
				Return IO.Path.GetFileName(mAssembly.Location)
			End Get
		End Property

		''' <summary>Full path of the assembly file.</summary>
		Public Shared ReadOnly Property Path() As String
			Get
				Return mAssembly.Location
			End Get
		End Property

		''' <summary>
		''' The file beside the application with the same name and the given extension, e.g.
		''' Landador.chm.
		''' </summary>
		Public Shared Function GetFileApp(ByVal estensione As Estensioni) As String
			Return IO.Path.ChangeExtension(Path, estensione.ToString.ToLowerInvariant)
		End Function
#End Region

#Region "Versione"
		''' <summary>Assembly version as text, e.g. "2.8.0.0".</summary>
		Public Shared ReadOnly Property Versione() As String
			Get
				Return mVersione.ToString
			End Get
		End Property

		Public Shared ReadOnly Property VersioneMaggiore() As Integer
			Get
				Return mVersione.Major
			End Get
		End Property

		Public Shared ReadOnly Property VersioneMinore() As Integer
			Get
				Return mVersione.Minor
			End Get
		End Property

		''' <summary>Beta number; 0 for a release.</summary>
		Public Shared ReadOnly Property Build() As Integer
			Get
				Return mVersione.Build
			End Get
		End Property

		''' <summary>Major and two-digit minor, e.g. "2.08".</summary>
		Public Shared ReadOnly Property VersioneFormattata() As String
			Get
				Return VersioneMaggiore.ToString & "." & VersioneMinore.ToString("00")
			End Get
		End Property

		''' <summary>Formatted version followed by build and revision, e.g. "2.08.0.0".</summary>
		Public Shared ReadOnly Property VersioneConRevisione() As String
			Get
				Return VersioneFormattata & "." & mVersione.Build.ToString & "." & mVersione.Revision.ToString
			End Get
		End Property
#End Region

	End Class

	Public Enum Estensioni
		Chm
	End Enum

End Namespace
