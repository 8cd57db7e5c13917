Imports System.ComponentModel

Namespace Controlli

	''' <summary>
	''' A component owning an ImageList that the subclass fills in Initialize (run by the
	''' constructor, so the list is full before the designer code uses it). As an extender it
	''' gives ListViews (SmallImageList), ToolStrips (ImageList) and ToolStripItems (ImageKeyTSI)
	''' the images of its list.
	''' </summary>
	<ProvideProperty("SmallImageList", GetType(ListView)), _
	 ProvideProperty("ImageList", GetType(ToolStrip)), _
	 ProvideProperty("ImageKeyTSI", GetType(ToolStripItem))> _
	Public MustInherit Class ImageListBase
		Inherits Component
		Implements IExtenderProvider

		Private mImageList As ImageList
		Private mSmallImageList As New Dictionary(Of ListView, Boolean)
		Private mImageListTS As New Dictionary(Of ToolStrip, Boolean)
		Private mImageKeyTSI As New Dictionary(Of ToolStripItem, String)

		Public Sub New()
			mImageList = New ImageList
			Initialize()
		End Sub

		''' <summary>
		''' Sets the list's size and depth and adds its images (AddIcon).
		''' </summary>
		Protected MustOverride Sub Initialize()

		Public ReadOnly Property ImageList() As ImageList
			Get
				Return mImageList
			End Get
		End Property

		Public Sub AddIcon(ByVal key As String, ByVal icon As Icon)
			mImageList.Images.Add(key, icon)
		End Sub

#Region "IExtenderProvider"
		Public Function CanExtend(ByVal extendee As Object) As Boolean Implements IExtenderProvider.CanExtend
			Return TypeOf extendee Is ListView OrElse TypeOf extendee Is ToolStrip OrElse TypeOf extendee Is ToolStripItem
		End Function

		<DefaultValue(False)> _
		Public Function GetSmallImageList(ByVal lv As ListView) As Boolean
			Dim v As Boolean
			mSmallImageList.TryGetValue(lv, v)
			Return v
		End Function

		''' <summary>
		''' True: the list view's SmallImageList is this list.
		''' </summary>
		Public Sub SetSmallImageList(ByVal lv As ListView, ByVal value As Boolean)
			mSmallImageList(lv) = value
			If value Then
				lv.SmallImageList = mImageList
			ElseIf lv.SmallImageList Is mImageList Then
				lv.SmallImageList = Nothing
			End If
		End Sub

		<DefaultValue(False)> _
		Public Function GetImageList(ByVal ts As ToolStrip) As Boolean
			Dim v As Boolean
			mImageListTS.TryGetValue(ts, v)
			Return v
		End Function

		''' <summary>
		''' True: the tool strip's ImageList is this list.
		''' </summary>
		Public Sub SetImageList(ByVal ts As ToolStrip, ByVal value As Boolean)
			mImageListTS(ts) = value
			If value Then
				ts.ImageList = mImageList
			ElseIf ts.ImageList Is mImageList Then
				ts.ImageList = Nothing
			End If
		End Sub

		<DefaultValue("")> _
		Public Function GetImageKeyTSI(ByVal item As ToolStripItem) As String
			Dim key As String = Nothing
			If mImageKeyTSI.TryGetValue(item, key) Then Return key
			Return String.Empty
		End Function

		''' <summary>
		''' Sets the item's Image to the list's image of that key (Nothing for a key not in the
		''' list), so the item needs no ImageList of its own. An empty key leaves the image alone.
		''' </summary>
		Public Sub SetImageKeyTSI(ByVal item As ToolStripItem, ByVal key As String)
			If String.IsNullOrEmpty(key) Then
				mImageKeyTSI.Remove(item)
				Exit Sub
			End If
			mImageKeyTSI(item) = key
			If mImageList.Images.ContainsKey(key) Then
				item.Image = mImageList.Images(key)
			Else
				item.Image = Nothing
			End If
		End Sub
#End Region

		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			If disposing Then
				mImageList.Dispose()
			End If
			MyBase.Dispose(disposing)
		End Sub

	End Class

End Namespace
