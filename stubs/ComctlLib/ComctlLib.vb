' Stand-in for the Common Controls type library (ComctlLib), whose ActiveX controls are not to be
' had here: the node and list item types and the members TorriVio calls, shown through the
' WinForms TreeView and ListView that the AxComctlLib stand-ins build on.
Imports System.Collections.Generic
Imports System.Windows.Forms

Namespace Global.ComctlLib
	Public Enum TreeRelationshipConstants
		tvwChild = 4
	End Enum

	''' <summary>A tree node: the WinForms node that shows it, its key, text and image key.</summary>
	Public Class Node
		Friend ReadOnly Shown As TreeNode
		Public Image As String

		Friend Sub New(ByVal Shown As TreeNode, ByVal Image As String)
			Me.Shown = Shown
			Me.Image = Image
			Shown.Tag = Me
		End Sub

		Public Property Key() As String
			Get
				Key = Shown.Name
			End Get
			Set(ByVal Value As String)
				Shown.Name = Value
			End Set
		End Property

		Public Property Text() As String
			Get
				Text = Shown.Text
			End Get
			Set(ByVal Value As String)
				Shown.Text = Value
			End Set
		End Property

		Public Property Selected() As Boolean
			Get
				Selected = Shown.TreeView IsNot Nothing AndAlso Shown.TreeView.SelectedNode Is Shown
			End Get
			Set(ByVal Value As Boolean)
				If Value Then Shown.TreeView.SelectedNode = Shown
			End Set
		End Property
	End Class

	''' <summary>A tree's nodes, numbered from 1 in the order they were added.</summary>
	Public Class Nodes
		Private ReadOnly Shown As TreeNodeCollection
		Private ReadOnly Added As New List(Of Node)

		Friend Sub New(ByVal Shown As TreeNodeCollection)
			Me.Shown = Shown
		End Sub

		''' <summary>
		''' Adds a node at the top, or as a child of the node whose key is Relative. A key that is
		''' already in the tree raises error 35602, an unknown Relative error 35601.
		''' </summary>
		Public Function Add(Optional ByVal Relative As Object = Nothing, Optional ByVal Relationship As Object = Nothing, Optional ByVal Key As Object = Nothing, Optional ByVal Text As Object = Nothing, Optional ByVal Image As Object = Nothing) As Node
			Dim Into As TreeNodeCollection = Shown
			If CStr(Key) <> "" AndAlso Shown.Find(CStr(Key), True).Length > 0 Then
				Err.Raise(35602, , "Key is not unique in collection")
			End If
			If CStr(Relative) <> "" Then
				Dim Found() As TreeNode = Shown.Find(CStr(Relative), True)
				If Found.Length = 0 Then Err.Raise(35601, , "Element not found")
				Into = Found(0).Nodes
			End If
			Add = New Node(Into.Add(CStr(Key), CStr(Text)), CStr(Image))
			Added.Add(Add)
		End Function

		Default Public ReadOnly Property Item(ByVal Index As Integer) As Node
			Get
				Item = Added(Index - 1)
			End Get
		End Property

		Public Sub Clear()
			Shown.Clear()
			Added.Clear()
		End Sub
	End Class

	''' <summary>A list view row: the WinForms item that shows it.</summary>
	Public Class ListItem
		Friend ReadOnly Shown As ListViewItem

		Friend Sub New(ByVal Shown As ListViewItem)
			Me.Shown = Shown
			Shown.Tag = Me
		End Sub

		Public Property Key() As String
			Get
				Key = Shown.Name
			End Get
			Set(ByVal Value As String)
				Shown.Name = Value
			End Set
		End Property

		Public Property Text() As String
			Get
				Text = Shown.Text
			End Get
			Set(ByVal Value As String)
				Shown.Text = Value
			End Set
		End Property

		''' <summary>The item's default property, its text.</summary>
		Public ReadOnly Property [Default]() As String
			Get
				[Default] = Shown.Text
			End Get
		End Property

		''' <summary>Column Index's text; column 0 is the item's own text.</summary>
		Public Property SubItems(ByVal Index As Short) As String
			Get
				If Index >= Shown.SubItems.Count Then Return ""
				SubItems = Shown.SubItems(Index).Text
			End Get
			Set(ByVal Value As String)
				Do While Shown.SubItems.Count <= Index
					Shown.SubItems.Add("")
				Loop
				Shown.SubItems(Index).Text = Value
			End Set
		End Property

		Public Property Selected() As Boolean
			Get
				Selected = Shown.Selected
			End Get
			Set(ByVal Value As Boolean)
				Shown.Selected = Value
			End Set
		End Property
	End Class

	''' <summary>A list view's rows, numbered from 1.</summary>
	Public Class ListItems
		Private ReadOnly Shown As ListView.ListViewItemCollection

		Friend Sub New(ByVal Shown As ListView.ListViewItemCollection)
			Me.Shown = Shown
		End Sub

		''' <summary>Adds a row at position Index (from 1), or at the end.</summary>
		Public Function Add(Optional ByVal Index As Object = Nothing, Optional ByVal Key As Object = Nothing, Optional ByVal Text As Object = Nothing) As ListItem
			Dim Row As New ListViewItem(CStr(Text))
			Row.Name = CStr(Key)
			If Index Is Nothing Then
				Shown.Add(Row)
			Else
				Shown.Insert(CInt(Index) - 1, Row)
			End If
			Add = New ListItem(Row)
		End Function

		Default Public ReadOnly Property Item(ByVal Index As Integer) As ListItem
			Get
				Item = Shown(Index - 1).Tag
			End Get
		End Property

		Public ReadOnly Property Count() As Integer
			Get
				Count = Shown.Count
			End Get
		End Property

		Public Sub Clear()
			Shown.Clear()
		End Sub
	End Class
End Namespace
