'''<summary>
'''  Classe di risorse fortemente tipizzata per la ricerca delle icone.
'''</summary>
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Class Icons

	''' <summary>
	''' Created once, when the class is first touched, and shared by every property below. The base
	''' name must match the embedded resource name; if it matches none, the first lookup throws
	''' MissingManifestResourceException instead of returning Nothing.
	''' </summary>
	Private Shared ReadOnly ResourceManager As New Global.System.Resources.ResourceManager("Landador.Icons", GetType(Icons).Assembly)

	''' <summary>
	''' Each property fetches the object stored under the key spelled exactly like its own name;
	''' lookups use the current UI culture and fall back to the neutral resources. A key absent from
	''' the resources gives Nothing, which CType passes through, so a missing icon shows up later as
	''' a Nothing image, not here.
	''' </summary>
	Friend Shared ReadOnly Property New_01() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("New_01"), Global.System.Drawing.Icon)
		End Get
	End Property

	''' <summary>
	''' CType does no conversion between image kinds: if the resource under a key is a Bitmap rather
	''' than an Icon, the cast throws InvalidCastException.
	''' </summary>
	Friend Shared ReadOnly Property Open_04() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Open_04"), Global.System.Drawing.Icon)
		End Get
	End Property

	''' <summary>
	''' Keys are matched case-sensitively, since IgnoreCase is left at its default; renaming a
	''' resource means changing the string literal as well as the property name, or the lookup
	''' quietly yields Nothing.
	''' </summary>
	Friend Shared ReadOnly Property Save_09() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Save_09"), Global.System.Drawing.Icon)
		End Get
	End Property

	''' <summary>
	''' Save_09, Save_02 and Save_06 are separate keys with separate images; the numeric suffix is
	''' part of the key and is not an index.
	''' </summary>
	Friend Shared ReadOnly Property Save_02() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Save_02"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Save_06() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Save_06"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Close_01() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Close_01"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Cut_04() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Cut_04"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Copy_05() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Copy_05"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Paste_03() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Paste_03"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Clipboard_01() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Clipboard_01"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Property_01() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Property_01"), Global.System.Drawing.Icon)
		End Get
	End Property

	''' <summary>
	''' Help_06 and Help_07, like the other pairs that differ only in the suffix, are independent
	''' resources: replacing one leaves the other unchanged.
	''' </summary>
	Friend Shared ReadOnly Property Help_06() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Help_06"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Help_07() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Help_07"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Exit_01() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Exit_01"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Delete_01() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Delete_01"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Delete_02() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Delete_02"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Info_01() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Info_01"), Global.System.Drawing.Icon)
		End Get
	End Property

	''' <summary>
	''' Back_02, Forward_02, Back_03 and Forward_03 are four separate lookups; each call goes back
	''' to the ResourceManager, and nothing is cached in this class.
	''' </summary>
	Friend Shared ReadOnly Property Back_02() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Back_02"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Forward_02() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Forward_02"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Back_03() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Back_03"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Forward_03() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Forward_03"), Global.System.Drawing.Icon)
		End Get
	End Property

	''' <summary>
	''' Connect_01 and Connect_02 follow the same rule: Friend Shared, so only code in this assembly
	''' can reach them, without an instance.
	''' </summary>
	Friend Shared ReadOnly Property Connect_01() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Connect_01"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Connect_02() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Connect_02"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Search_01() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Search_01"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Binocolo_02() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Binocolo_02"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Refresh_01() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Refresh_01"), Global.System.Drawing.Icon)
		End Get
	End Property

	''' <summary>
	''' Options_01, Options_02, Settings_01 and Settings_02 are four distinct keys; none of these
	''' getters catches exceptions, so a failed lookup surfaces at the call site.
	''' </summary>
	Friend Shared ReadOnly Property Options_01() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Options_01"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Options_02() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Options_02"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Settings_01() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Settings_01"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Settings_02() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Settings_02"), Global.System.Drawing.Icon)
		End Get
	End Property

	''' <summary>
	''' Redo_01 and Undo_01 are looked up independently; neither depends on the other being present.
	''' </summary>
	Friend Shared ReadOnly Property Redo_01() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Redo_01"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Undo_01() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Undo_01"), Global.System.Drawing.Icon)
		End Get
	End Property

	''' <summary>
	''' Network_02, Device_09 and Memory_02, like every getter here, return the resource as found,
	''' with no default when it is missing.
	''' </summary>
	Friend Shared ReadOnly Property Network_02() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Network_02"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Device_09() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Device_09"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Memory_02() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Memory_02"), Global.System.Drawing.Icon)
		End Get
	End Property

	''' <summary>
	''' The four Quadrato_ keys use their full names, suffix included, exactly as stored in the
	''' resources.
	''' </summary>
	Friend Shared ReadOnly Property Quadrato_Blu() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Quadrato_Blu"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Quadrato_Verde() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Quadrato_Verde"), Global.System.Drawing.Icon)
		End Get
	End Property

	Friend Shared ReadOnly Property Quadrato_Rosso() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Quadrato_Rosso"), Global.System.Drawing.Icon)
		End Get
	End Property

	''' <summary>
	''' Last lookup of the class; adding an icon means adding its resource under a key and a
	''' property of the same name shaped like these.
	''' </summary>
	Friend Shared ReadOnly Property Quadrato_Giallo() As Global.System.Drawing.Icon
		Get
			Return CType(ResourceManager.GetObject("Quadrato_Giallo"), Global.System.Drawing.Icon)
		End Get
	End Property

End Class
