Namespace Configurazione

	''' <summary>
	''' Opens topics of the application's compiled help file (.chm).
	''' </summary>
	''' <remarks>
	''' It must stay in this namespace: a type named HTMLHelp in Landador would hide the modMain field
	''' of the same name that the forms call.
	''' </remarks>
	Public Class HTMLHelp

		Private mFileChm As String

		Public Sub New(ByVal fileChm As String)
			mFileChm = fileChm
		End Sub

		''' <summary>
		''' Shows the topic (a page name such as "Connessioni.htm"), or the default page when topic
		''' is empty.
		''' </summary>
		Public Sub VisualizzaTopic(ByVal topic As String, ByVal owner As Control)
			If String.IsNullOrEmpty(topic) Then
				Help.ShowHelp(owner, mFileChm)
			Else
				' The keyword form opens the topic as HelpNavigator.Topic does; Mono's
				' ShowHelp with a HelpNavigator is an empty stub.
				Help.ShowHelp(owner, mFileChm, topic)
			End If
		End Sub

	End Class

End Namespace
