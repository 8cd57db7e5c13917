' STAND-IN for the Windows API (kernel32 GetDriveType and GetVolumeInformation), compiled into the
' program in place of the real calls. It answers from what Mono can see: the drive type from
' System.IO.DriveInfo, and as volume serial number a stable identity of this machine (taken from
' /etc/machine-id when present, else from the host name) combined with the drive's root.

Namespace Win32

	''' <summary>Drive types as kernel32 GetDriveType returns them (the two the program names).</summary>
	Public Enum DriveType As Integer
		DRIVE_NO_ROOT_DIR = 1
		DRIVE_FIXED = 3
	End Enum

	''' <summary>Volume information as kernel32 GetVolumeInformation returns it.</summary>
	Public Class VolumeInfo
		Public serialNumber As UInteger
	End Class

	Public NotInheritable Class Kernel32

		Private Sub New()
		End Sub

		''' <summary>
		''' Type of the drive holding root (e.g. "C:\", or the first characters of a path).
		''' </summary>
		Public Shared Function GetDriveType(ByVal root As String) As DriveType
			Dim d As IO.DriveInfo = trovaDrive(root)
			If d Is Nothing Then
				Return DriveType.DRIVE_NO_ROOT_DIR
			End If
			' System.IO.DriveType has the values of the Windows constants.
			Return CType(CInt(d.DriveType), DriveType)
		End Function

		Public Shared Function GetDriveVolumeInfo(ByVal root As String) As VolumeInfo
			' Asked only of a fixed drive, so the drive is found.
			Dim nome As String = trovaDrive(root).Name
			Dim info As New VolumeInfo
			' FNV-1a of the machine identity and the drive root.
			Dim h As UInteger = 2166136261UI
			For Each b As Byte In Text.Encoding.UTF8.GetBytes(identitàMacchina() & "|" & nome)
				h = CUInt((CULng(h Xor b) * 16777619UL) And &HFFFFFFFFUL)
			Next
			info.serialNumber = h
			Return info
		End Function

		' The mounted drive whose root is the longest start of root.
		Private Shared Function trovaDrive(ByVal root As String) As IO.DriveInfo
			Dim trovato As IO.DriveInfo = Nothing
			For Each d As IO.DriveInfo In IO.DriveInfo.GetDrives()
				If root.StartsWith(d.Name, StringComparison.OrdinalIgnoreCase) AndAlso _
				   (trovato Is Nothing OrElse d.Name.Length > trovato.Name.Length) Then
					trovato = d
				End If
			Next
			Return trovato
		End Function

		Private Shared Function identitàMacchina() As String
			Const fileId As String = "/etc/machine-id"
			If IO.File.Exists(fileId) Then
				Dim id As String = IO.File.ReadAllText(fileId).Trim
				If id.Length > 0 Then
					Return id
				End If
			End If
			Return Environment.MachineName
		End Function

	End Class

End Namespace
