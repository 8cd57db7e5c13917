Imports System.ComponentModel

Namespace Controlli

	''' <summary>
	''' Options of the folder browser (the shell's BIF_ values).
	''' </summary>
	<Flags()> _
	Public Enum BrowseFlags
		' Only file system folders can be chosen.
		BIF_RETURNONLYFSDIRS = &H1
		' The resizable dialog with the button that makes a new folder.
		BIF_NEWDIALOGSTYLE = &H40
	End Enum

	''' <summary>
	''' Lets the user choose a folder. Initialized is raised as the dialog opens; a handler can
	''' then preselect a folder with SetSelection.
	''' </summary>
	<DefaultEvent("Initialized")> _
	Public Class ShellFolderBrowser
		Inherits Component

		Private mBrowseFlags As BrowseFlags
		Private mTitle As String
		Private mFolderPath As String = String.Empty
		' The open dialog, while ShowDialog runs.
		Private mDialog As FolderBrowserDialog

		Public Event Initialized As EventHandler

		Public Property BrowseFlags() As BrowseFlags
			Get
				Return mBrowseFlags
			End Get
			Set(ByVal value As BrowseFlags)
				mBrowseFlags = value
			End Set
		End Property

		''' <summary>
		''' The text shown above the folder tree.
		''' </summary>
		Public Property Title() As String
			Get
				Return mTitle
			End Get
			Set(ByVal value As String)
				mTitle = value
			End Set
		End Property

		''' <summary>
		''' The folder chosen by the last ShowDialog that returned True.
		''' </summary>
		<Browsable(False)> _
		Public ReadOnly Property FolderPath() As String
			Get
				Return mFolderPath
			End Get
		End Property

		''' <summary>
		''' True when the user chose a folder (OK), then in FolderPath.
		''' </summary>
		Public Function ShowDialog(ByVal owner As IWin32Window) As Boolean
			Using dlg As New FolderBrowserDialog
				dlg.Description = If(mTitle, String.Empty)
				dlg.ShowNewFolderButton = (mBrowseFlags And Controlli.BrowseFlags.BIF_NEWDIALOGSTYLE) <> 0
				mDialog = dlg
				Try
					RaiseEvent Initialized(Me, EventArgs.Empty)
					If dlg.ShowDialog(owner) = DialogResult.OK Then
						mFolderPath = dlg.SelectedPath
						Return True
					End If
					Return False
				Finally
					mDialog = Nothing
				End Try
			End Using
		End Function

		''' <summary>
		''' Selects a folder in the open dialog (from the Initialized handler).
		''' </summary>
		Public Sub SetSelection(ByVal path As String)
			If mDialog IsNot Nothing Then
				mDialog.SelectedPath = path
			End If
		End Sub

	End Class

End Namespace
