Namespace Res
	'''<summary>
	'''  Classe di risorse fortemente tipizzata per la ricerca di stringhe, immagini e icone.
	'''</summary>
	<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
	Friend Class CommonRes

		''' <summary>
		''' Created on first use of the class and shared by all properties; a base name matching no
		''' embedded resources makes the first lookup throw MissingManifestResourceException.
		''' </summary>
		Private Shared ReadOnly ResourceManager As New Global.System.Resources.ResourceManager("Landador.Res.CommonRes", GetType(CommonRes).Assembly)

		''' <summary>
		''' GetString follows the current UI culture with neutral fallback, and returns Nothing for
		''' a key that is not present.
		''' </summary>
		Friend Shared ReadOnly Property CompanyName() As String
			Get
				Return ResourceManager.GetString("CompanyName")
			End Get
		End Property

		Friend Shared ReadOnly Property OPCServerIOFileName() As String
			Get
				Return ResourceManager.GetString("OPCServerIOFileName")
			End Get
		End Property

		Friend Shared ReadOnly Property CompanyWEB() As String
			Get
				Return ResourceManager.GetString("CompanyWEB")
			End Get
		End Property

		Friend Shared ReadOnly Property CompanyEmail() As String
			Get
				Return ResourceManager.GetString("CompanyEmail")
			End Get
		End Property

		''' <summary>
		''' Info holds the XML text that InfoDS is loaded from, so its content has to fit the
		''' Application and Options tables.
		''' </summary>
		Friend Shared ReadOnly Property Info() As String
			Get
				Return ResourceManager.GetString("Info")
			End Get
		End Property

		''' <summary>
		''' Cast without conversion: a resource of another type under these keys throws
		''' InvalidCastException.
		''' </summary>
		Friend Shared ReadOnly Property LogoAboutModnet() As Global.System.Drawing.Bitmap
			Get
				Return CType(ResourceManager.GetObject("LogoAboutModnet"), Global.System.Drawing.Bitmap)
			End Get
		End Property

		Friend Shared ReadOnly Property IconModnet() As Global.System.Drawing.Icon
			Get
				Return CType(ResourceManager.GetObject("IconModnet"), Global.System.Drawing.Icon)
			End Get
		End Property

		Friend Shared ReadOnly Property IconZNET() As Global.System.Drawing.Icon
			Get
				Return CType(ResourceManager.GetObject("IconZNET"), Global.System.Drawing.Icon)
			End Get
		End Property

	End Class
End Namespace
