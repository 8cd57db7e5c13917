' Builds the application's shared icon list by registering each icon resource under a text key, in
' a subclass of ImageListBase. Several keys point at the same image, such as Connect and Connect2,
' Disconnect and Disconnect2, or Find_01 and Find_02, so callers can use either name. The keys
' Disconnesso, Connesso, Errore, Indefinito and LastKnowValue match the StatoEnum member names
' exactly, and each pairs a state with a coloured square.
Imports System.Drawing

Public Class MyImageList
	Inherits Landador.Controlli.ImageListBase

	'Metodo per inizializzare l'imagelist
	Protected Overrides Sub Initialize()
		' The format is set before any icon is added, so every image is stored at 16x16 pixels
		' with 32-bit colour, which keeps the alpha channel.
		Me.ImageList.ImageSize = New Size(16, 16)
		Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
		Me.ImageList.TransparentColor = Color.Transparent
		Me.AddIcon("New", Icons.New_01)
		Me.AddIcon("Open", Icons.Open_04)
		Me.AddIcon("Save", Icons.Save_09)
		Me.AddIcon("SaveAll", Icons.Save_02)
		Me.AddIcon("SaveAs", Icons.Save_06)
		Me.AddIcon("Close", Icons.Close_01)
		Me.AddIcon("Cut", Icons.Cut_04)
		Me.AddIcon("Copy", Icons.Copy_05)
		Me.AddIcon("Paste", Icons.Paste_03)
		Me.AddIcon("Clipboard", Icons.Clipboard_01)
		Me.AddIcon("Property", Icons.Property_01)
		Me.AddIcon("HelpYellow", Icons.Help_06)
		Me.AddIcon("HelpBlue", Icons.Help_07)
		Me.AddIcon("Exit", Icons.Exit_01)
		Me.AddIcon("DeleteBlack", Icons.Delete_01)
		Me.AddIcon("DeleteRed", Icons.Delete_02)
		Me.AddIcon("Info", Icons.Info_01)
		Me.AddIcon("Back", Icons.Back_02)
		Me.AddIcon("Forward", Icons.Forward_02)
		Me.AddIcon("BackRed", Icons.Back_03)
		Me.AddIcon("ForwardRed", Icons.Forward_03)
		Me.AddIcon("Connect", Icons.Connect_01)
		Me.AddIcon("Disconnect", Icons.Connect_02)
		Me.AddIcon("Find_01", Icons.Search_01)
		Me.AddIcon("Find_02", Icons.Search_01)
		Me.AddIcon("Find_03", Icons.Binocolo_02)
		Me.AddIcon("Refresh", Icons.Refresh_01)
		Me.AddIcon("Options_01", Icons.Options_01)
		Me.AddIcon("Options_02", Icons.Options_02)
		Me.AddIcon("Settings_01", Icons.Settings_01)
		Me.AddIcon("Settings_02", Icons.Settings_02)
		Me.AddIcon("Redo", Icons.Redo_01)
		Me.AddIcon("Undo", Icons.Undo_01)
		Me.AddIcon("Network", Icons.Network_02)
		Me.AddIcon("Device", Icons.Device_09)
		Me.AddIcon("Memory", Icons.Memory_02)
		Me.AddIcon("Connect2", Icons.Connect_01)
		Me.AddIcon("Disconnect2", Icons.Connect_02)
		Me.AddIcon("Info", Icons.Info_01)
		Me.AddIcon("Disconnesso", Icons.Quadrato_Blu)
		Me.AddIcon("Connesso", Icons.Quadrato_Verde)
		Me.AddIcon("Errore", Icons.Quadrato_Rosso)
		Me.AddIcon("Indefinito", Icons.Quadrato_Giallo)
		' This is the only entry taken from AssemblyVersion rather than from the Icons resources.
		Me.AddIcon("IconaModnet", AssemblyVersion.Icon)
		' LastKnowValue shares the yellow square with Indefinito, so the two states look the same.
		Me.AddIcon("LastKnowValue", Icons.Quadrato_Giallo)
	End Sub

End Class
