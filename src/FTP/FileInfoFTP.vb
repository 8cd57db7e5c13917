Namespace FTP

	''' <summary>
	''' One entry of a remote listing.
	''' </summary>
	Public Class FileInfoFTP

		Private mName As String
		Private mIsDirectory As Boolean
		Private mLastWriteTime As DateTime

		Public Sub New(ByVal name As String, ByVal isDirectory As Boolean, ByVal lastWriteTime As DateTime)
			mName = name
			mIsDirectory = isDirectory
			mLastWriteTime = lastWriteTime
		End Sub

		Public ReadOnly Property Name() As String
			Get
				Return mName
			End Get
		End Property

		Public ReadOnly Property IsDirectory() As Boolean
			Get
				Return mIsDirectory
			End Get
		End Property

		''' <summary>
		''' Local time; DateTime.MinValue when the server does not tell it.
		''' </summary>
		Public ReadOnly Property LastWriteTime() As DateTime
			Get
				Return mLastWriteTime
			End Get
		End Property

	End Class

End Namespace
