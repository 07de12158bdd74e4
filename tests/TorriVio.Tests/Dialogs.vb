Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Drives the project's own dialogs while the call under test waits in their modal loop: a
''' WinForms timer on the test's thread finds the shown form and acts on it as a user would.
''' </summary>
Friend Module Dialogs
	Sub WhenShown(ByVal Match As Func(Of Form, Boolean), ByVal Act As Action(Of Form))
		Dim Poll As New Timer() With {.Interval = 50}
		AddHandler Poll.Tick, Sub()
			Dim Shown As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(Open) Open.Visible AndAlso Match(Open))
			If Shown Is Nothing Then Return
			Poll.Stop()
			Act(Shown)
		End Sub
		Poll.Start()
	End Sub

	Sub WhenShown(Of T As Form)(ByVal Act As Action(Of T))
		WhenShown(Function(Open) TypeOf Open Is T, Sub(Open) Act(DirectCast(Open, T)))
	End Sub

	''' <summary>Answers the message box with the button of that text, handing its text to Seen.</summary>
	Sub Answer(ByVal Button As String, ByVal Seen As Action(Of String))
		WhenShown(Function(Open) Open.GetType().Name = "MessageBoxForm", Sub(Box)
			Seen(CStr(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box)))
			Box.Controls.OfType(Of Button)().First(Function(Each_) Each_.Text = Button).PerformClick()
		End Sub)
	End Sub

	''' <summary>Selects node Index (from 1) as a click on it does, and raises the click.</summary>
	Sub ClickNode(ByVal Tree As AxComctlLib.AxTreeView, ByVal Index As Integer)
		Tree.Nodes(Index).Selected = True
		GetType(TreeView).GetMethod("OnNodeMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Tree, {New TreeNodeMouseClickEventArgs(Tree.SelectedNode, MouseButtons.Left, 1, 0, 0)})
	End Sub

	''' <summary>The tree's nodes as "key=text" lines, in the order they were added.</summary>
	Function NodesOf(ByVal Tree As AxComctlLib.AxTreeView) As String
		Dim Lines As New List(Of String)
		Dim Index As Integer = 1
		Do While Index <= Tree.GetNodeCount(True)
			Lines.Add(Tree.Nodes(Index).Key & "=" & Tree.Nodes(Index).Text)
			Index += 1
		Loop
		Return String.Join(vbLf, Lines)
	End Function
End Module
