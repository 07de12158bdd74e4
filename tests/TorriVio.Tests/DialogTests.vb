Imports TorriVio

''' <summary>
''' Joins the "Portal" collection, so xUnit runs these tests one at a time with PortalTests against
''' the one fixture server, and each test sees server files the others changed.
''' </summary>
<Collection("Portal")>
Public Class DialogTests
	Private ReadOnly Portal As PortalFixture

	''' <summary>
	''' xUnit passes in the collection's single PortalFixture instead of creating one for each test.
	''' </summary>
	Public Sub New(ByVal Portal As PortalFixture)
		Me.Portal = Portal
	End Sub

	<Fact>
	Public Sub ConnectOpenRunsInTheProgressDialog()
		' ShowDialog is left at its default here, and the handler below still records the form, so
		' connecting shows the progress dialog unless it is turned off.
		Dim Connect As New ConnectTahoe()
		Dim Seen As String = ""
		Dim Dialog As ConnectDialog = ConnectDialog.DefInstance
		' Records the caption and label only when the form becomes visible; if no dialog appears,
		' Seen stays "" and the next assertion fails.
		AddHandler Dialog.VisibleChanged, Sub() If Dialog.Visible Then Seen = Dialog.Text & "|" & Dialog.Label1.Text
		Assert.True(Connect.ConnectOpen("localhost", "alice", "", "secret"))
		Assert.Equal("接続中|接続しています...", Seen)
		' The first Ex session gets handle 0, and the later Ex calls pass that handle.
		Assert.Equal(0, Connect.ConnectOpenEx("localhost", "alice", "", "secret"))
		' A wrong password reports NoWebService, not a separate sign-in code.
		Assert.False(Connect.ConnectOpen("localhost", "alice", "", "wrong"))
		Assert.Equal(CInt(TahoeErrorCode.NoWebService), Connect.GetLastError())
	End Sub

	<Fact>
	Public Sub SaveFileRunsInTheProgressDialog()
		' Connected() turns dialogs off, so they are switched back on to see the save caption.
		Dim Connect As ConnectTahoe = Portal.Connected()
		Connect.ShowDialog = True
		Dim Seen As String = ""
		Dim Dialog As ConnectDialog = ConnectDialog.DefInstance
		AddHandler Dialog.VisibleChanged, Sub() If Dialog.Visible Then Seen = Dialog.Text
		Assert.True(Connect.SaveFile("Docs", Portal.LocalFolder, Portal.LocalFile("shown.txt", "s")))
		Assert.Equal("保存中", Seen)
		Assert.Equal("s", Portal.OnServer("alice/Docs/shown.txt"))
		' The Ex session is opened and given a workspace of its own before SaveFileEx takes handle
		' 0.
		Assert.Equal(0, Connect.ConnectOpenEx("localhost", "alice", "", "secret"))
		Assert.True(Connect.SetWorkspaceEx(0, "alice"))
		Assert.True(Connect.SaveFileEx(0, "Docs", Portal.LocalFolder, Portal.LocalFile("shownex.txt", "x")))
		Assert.Equal("x", Portal.OnServer("alice/Docs/shownex.txt"))
		' The fixture leaves note.txt on the server but not checked out to alice, so the save is
		' refused without asking, unlike ask.txt below.
		Assert.False(Connect.SaveFile("Docs", Portal.LocalFolder, Portal.LocalFile("note.txt", "n")))
		Assert.Equal(CInt(TahoeErrorCode.FileCannotbeOverWrite), Connect.GetLastError())
	End Sub

	<Fact>
	Public Sub SaveFileAsksBeforeOverwriting()
		' ShowDialog is off, yet the overwrite question still appears, so that message box does
		' not follow ShowDialog.
		Dim Connect As ConnectTahoe = Portal.Connected()
		Dim Name As String = Portal.LocalFile("ask.txt", "old")
		Assert.True(Connect.SaveFile("Docs", Portal.LocalFolder, Name))
		Portal.LocalFile(Name, "new")
		Dim Question As String = ""
		' Answer arms its timer before the call, then clicks No while SaveFile waits in the modal
		' box; SaveFile still returns True, but the server keeps "old".
		Dialogs.Answer("No", Sub(Text) Question = Text)
		Assert.True(Connect.SaveFile("Docs", Portal.LocalFolder, Name))
		Assert.Equal("ask.txtは既に存在します。上書きしますか？", Question)
		Assert.Equal("old", Portal.OnServer("alice/Docs/ask.txt"))
		Dialogs.Answer("Yes", Sub(Text) Question = Text)
		Assert.True(Connect.SaveFile("Docs", Portal.LocalFolder, Name))
		Assert.Equal("new", Portal.OnServer("alice/Docs/ask.txt"))
	End Sub

	<Fact>
	Public Sub WorkspaceDialogAPicksALibraryOrTheUser()
		Dim Connect As ConnectTahoe = Portal.Connected()
		Dim Tree As String = ""
		Dim OKWithHost As Boolean = True
		' The handler must be armed before WorkspaceDialogA, which blocks in the dialog's modal
		' loop until the timer clicks OK.
		Dialogs.WhenShown(Of WorkspaceDlgA)(Sub(Dialog)
			Tree = Dialog.Text & vbLf & Dialogs.NodesOf(Dialog.TreeView1)
			OKWithHost = Dialog.OKButton.Enabled
			' The nodes are host, user and library (see the tree string below), so 3 is Docs; OK
			' stays disabled while the host node is selected.
			Dialogs.ClickNode(Dialog.TreeView1, 3)
			Dialog.OKButton.PerformClick()
		End Sub)
		Assert.True(Connect.WorkspaceDialogA())
		Assert.Equal("ワークスペースの選択" & vbLf & "localhost=localhost" & vbLf & "alice=alice" & vbLf & "Docs=Docs", Tree)
		Assert.False(OKWithHost)
		' Picking the library node sets SelectWorkspace to the library name "Docs", not to the
		' user.
		Assert.Equal("Docs", Connect.SelectWorkspace)
		Dialogs.WhenShown(Of WorkspaceDlgA)(Sub(Dialog) Dialog.CancelButton_Renamed.PerformClick())
		Assert.False(Connect.WorkspaceDialogA())
		Assert.Equal(0, Connect.ConnectOpenEx("localhost", "alice", "", "secret"))
		Dialogs.WhenShown(Of WorkspaceDlgA)(Sub(Dialog)
			' Node 2 is the user node, which yields "alice".
			Dialogs.ClickNode(Dialog.TreeView1, 2)
			Dialog.OKButton.PerformClick()
		End Sub)
		Assert.True(Connect.WorkspaceDialogExA(0))
		Assert.Equal("alice", Connect.SelectWorkspace)
	End Sub

	<Fact>
	Public Sub FolderDialogBPicksAFolderAtAnyDepth()
		Dim Connect As ConnectTahoe = Portal.Connected()
		Dim Tree As String = ""
		Dialogs.WhenShown(Of FolderDlgB)(Sub(Dialog)
			Tree = Dialog.Text & vbLf & Dialogs.NodesOf(Dialog.TreeView1)
			' Node 5 is Deeper, keyed "personal/alice/Docs/Sub/Deeper"; the dialog splits this key
			' into workspace "alice" and folder "Docs/Sub/Deeper".
			Dialogs.ClickNode(Dialog.TreeView1, 5)
			Dialog.OKButton.PerformClick()
		End Sub)
		Assert.True(Connect.FolderDialogB())
		Assert.Equal("フォルダの選択" & vbLf & "localhost=localhost" & vbLf & "alice=alice" & vbLf & "personal/alice/Docs=Docs" & vbLf & "personal/alice/Docs/Sub=Sub" & vbLf & "personal/alice/Docs/Sub/Deeper=Deeper", Tree)
		Assert.Equal("alice", Connect.SelectWorkspace)
		Assert.Equal("Docs/Sub/Deeper", Connect.SelectFolder)
		' The match is by form type, so the handler ignores everything until FolderDialogExB shows
		' FolderDlgB, even though it is armed before ConnectOpenEx.
		Dialogs.WhenShown(Of FolderDlgB)(Sub(Dialog)
			' Choosing the user node gives workspace "alice" and an empty SelectFolder.
			Dialogs.ClickNode(Dialog.TreeView1, 2)
			Dialog.OKButton.PerformClick()
		End Sub)
		Assert.Equal(0, Connect.ConnectOpenEx("localhost", "alice", "", "secret"))
		Assert.True(Connect.FolderDialogExB(0))
		Assert.Equal("alice", Connect.SelectWorkspace)
		Assert.Equal("", Connect.SelectFolder)
	End Sub
End Class
