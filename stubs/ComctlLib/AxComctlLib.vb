' Stand-in for the ActiveX wrappers of the Common Controls (AxComctlLib), which are not to be had
' here: tree view, list view and image list built on the WinForms controls, with the members
' TorriVio's forms call. OcxState is kept but not read; the image list holds no images.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Global.AxComctlLib
	Public Class AxTreeView
		Inherits TreeView
		Implements ISupportInitialize

		''' <summary>Raised after a click on a node has selected it.</summary>
		Public Event ClickEvent As EventHandler
		Public Property OcxState() As AxHost.State
		Private ReadOnly NodeList As ComctlLib.Nodes

		Public Sub New()
			NodeList = New ComctlLib.Nodes(MyBase.Nodes)
		End Sub

		Public Shadows ReadOnly Property Nodes() As ComctlLib.Nodes
			Get
				Nodes = NodeList
			End Get
		End Property

		Public ReadOnly Property SelectedItem() As ComctlLib.Node
			Get
				SelectedItem = If(SelectedNode Is Nothing, Nothing, SelectedNode.Tag)
			End Get
		End Property

		Protected Overrides Sub OnNodeMouseClick(ByVal e As TreeNodeMouseClickEventArgs)
			MyBase.OnNodeMouseClick(e)
			SelectedNode = e.Node
			RaiseEvent ClickEvent(Me, EventArgs.Empty)
		End Sub

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub
	End Class

	Public Class AxListView
		Inherits ListView
		Implements ISupportInitialize

		Public Event ClickEvent As EventHandler
		Public Event DblClick As EventHandler
		Public Property OcxState() As AxHost.State
		Private ReadOnly ItemList As ComctlLib.ListItems

		Public Sub New()
			ItemList = New ComctlLib.ListItems(Items)
			View = System.Windows.Forms.View.Details
			FullRowSelect = True
		End Sub

		Public ReadOnly Property ListItems() As ComctlLib.ListItems
			Get
				ListItems = ItemList
			End Get
		End Property

		Public ReadOnly Property SelectedItem() As ComctlLib.ListItem
			Get
				SelectedItem = If(SelectedItems.Count = 0, Nothing, SelectedItems(0).Tag)
			End Get
		End Property

		''' <summary>Column Index (from 1); the columns up to it are made when missing.</summary>
		Public ReadOnly Property ColumnHeaders(ByVal Index As Integer) As ColumnHeader
			Get
				Do While Columns.Count < Index
					Columns.Add("", 120)
				Loop
				ColumnHeaders = Columns(Index - 1)
			End Get
		End Property

		Protected Overrides Sub OnClick(ByVal e As EventArgs)
			MyBase.OnClick(e)
			RaiseEvent ClickEvent(Me, e)
		End Sub

		Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
			MyBase.OnDoubleClick(e)
			RaiseEvent DblClick(Me, e)
		End Sub

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub
	End Class

	Public Class AxImageList
		Inherits Control
		Implements ISupportInitialize

		Public Property OcxState() As AxHost.State

		Public Sub New()
			Visible = False
		End Sub

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub
	End Class
End Namespace
