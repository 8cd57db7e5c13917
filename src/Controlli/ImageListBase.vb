Imports System.ComponentModel

Namespace Controlli

	''' <summary>
	''' A component owning an ImageList that the subclass fills in Initialize (run by the
	''' constructor, so the list is full before the designer code uses it). It gives ListViews
	''' (SmallImageList), ToolStrips (ImageList) and ToolStripItems (ImageKeyTSI) the images of
	''' its list.
	''' </summary>
	Public MustInherit Class ImageListBase
		Inherits Component

		Private mImageList As ImageList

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

		''' <summary>
		''' True: the list view's SmallImageList is this list.
		''' </summary>
		Public Sub SetSmallImageList(ByVal lv As ListView, ByVal value As Boolean)
			If value Then lv.SmallImageList = mImageList
		End Sub

		''' <summary>
		''' True: the tool strip's ImageList is this list.
		''' </summary>
		Public Sub SetImageList(ByVal ts As ToolStrip, ByVal value As Boolean)
			If value Then ts.ImageList = mImageList
		End Sub

		''' <summary>
		''' Sets the item's Image to the list's image of that key, so the item needs no ImageList
		''' of its own.
		''' </summary>
		Public Sub SetImageKeyTSI(ByVal item As ToolStripItem, ByVal key As String)
			item.Image = mImageList.Images(key)
		End Sub

		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			If disposing Then
				mImageList.Dispose()
			End If
			MyBase.Dispose(disposing)
		End Sub

	End Class

End Namespace
