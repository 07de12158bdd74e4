Imports TorriVio

<Collection("Portal")>
Public Class PortalTests
	Private ReadOnly Portal As PortalFixture

	''' <summary>
	''' xUnit passes in the shared PortalFixture, whose server and site persist across every test in
	''' the collection.
	''' </summary>
	Public Sub New(ByVal Portal As PortalFixture)
		Me.Portal = Portal
	End Sub

	<Fact>
	Public Sub ConnectOpenChecksThePassword()
		Dim Connect As New ConnectTahoe()
		Connect.ShowDialog = False
		Assert.True(Connect.ConnectOpen("localhost", "alice", "", "secret"))
		Assert.Equal(CInt(TahoeErrorCode.NoError), Connect.GetLastError())
		' After ConnectClose the last error reads 1007, which the test compares as a bare number,
		' not as a TahoeErrorCode member.
		Connect.ConnectClose()
		Assert.Equal(1007, Connect.GetLastError())
		Assert.False(Connect.ConnectOpen("localhost", "alice", "", "wrong"))
		Assert.Equal(CInt(TahoeErrorCode.NoWebService), Connect.GetLastError())
	End Sub

	<Fact>
	Public Sub SetWorkspaceTakesOnlyTheUsersOwnName()
		Dim Connect As ConnectTahoe = Portal.Connected()
		' bob's folder exists on the site, yet SetWorkspace accepts only the signed-in user's own
		' name.
		Assert.False(Connect.SetWorkspace("bob"))
		Assert.Equal(CInt(TahoeErrorCode.WorkspaceNameIsIllegal), Connect.GetLastError())
	End Sub

	<Fact>
	Public Sub IsVersionFolderFindsLibrariesAndFolders()
		Dim Connect As ConnectTahoe = Portal.Connected()
		' Paths are relative to the workspace: a library and a folder nested two levels deep both
		' count, and a missing path gives False.
		Assert.True(Connect.IsVersionFolder("Docs"))
		Assert.True(Connect.IsVersionFolder("Docs/Sub/Deeper"))
		Assert.False(Connect.IsVersionFolder("Missing"))
	End Sub

	<Fact>
	Public Sub IsFileStatusTellsTheFourStates()
		Dim Connect As ConnectTahoe = Portal.Connected()
		Assert.Equal(CShort(FileStatus.NotExit), Connect.IsFileStatus("Docs", "absent.txt"))
		Assert.Equal(CShort(FileStatus.Normal), Connect.IsFileStatus("Docs", "note.txt"))
		' A fresh save leaves the file checked out to the saver, which shows as LockByMe.
		Assert.True(Connect.SaveFile("Docs", Portal.LocalFolder, Portal.LocalFile("mine.txt", "m")))
		Assert.Equal(CShort(FileStatus.LockByMe), Connect.IsFileStatus("Docs", "mine.txt"))
		Portal.LocalFile("theirs.txt", "t")
		Assert.True(Connect.SaveFile("Docs", Portal.LocalFolder, "theirs.txt"))
		' CheckIn releases the file so that bob can take the lock.
		Assert.True(Connect.CheckIn("Docs", "theirs.txt"))
		' Bob calls the web service directly with his own credentials; webCheckOut takes the
		' absolute URL under personal/alice.
		Dim Bob As New TorriVio.ConnectService.Service1()
		Bob.Url = "http://localhost/_vti_bin/ConnectService.asmx"
		Bob.Credentials = New Net.NetworkCredential("bob", "pw2")
		Assert.Equal(0, Bob.webCheckOut("http://localhost/personal/alice/Docs/theirs.txt"))
		Assert.Equal(CShort(FileStatus.LockByOther), Connect.IsFileStatus("Docs", "theirs.txt"))
		' A file another user holds cannot be saved over, and it gets the same
		' FileCannotbeOverWrite code as a checked-in file.
		Assert.False(Connect.SaveFile("Docs", Portal.LocalFolder, "theirs.txt"))
		Assert.Equal(CInt(TahoeErrorCode.FileCannotbeOverWrite), Connect.GetLastError())
	End Sub

	<Fact>
	Public Sub SaveFileUploadsAndHonoursOverWrite()
		Dim Connect As ConnectTahoe = Portal.Connected()
		Dim Name As String = Portal.LocalFile("save.txt", "first")
		' The folder may be a nested path, so the upload lands at alice/Docs/Sub/save.txt on the
		' site.
		Assert.True(Connect.SaveFile("Docs/Sub", Portal.LocalFolder, Name))
		Assert.Equal("first", Portal.OnServer("alice/Docs/Sub/save.txt"))
		Portal.LocalFile(Name, "second")
		' With OverWrite set to the bare value 2, saving over the file fails with
		' SaveServerFailed; with TahoeOverWrite.None the same save replaces the content.
		Connect.OverWrite = 2
		Assert.False(Connect.SaveFile("Docs/Sub", Portal.LocalFolder, Name))
		Assert.Equal(CInt(TahoeErrorCode.SaveServerFailed), Connect.GetLastError())
		Connect.OverWrite = TahoeOverWrite.None
		Assert.True(Connect.SaveFile("Docs/Sub", Portal.LocalFolder, Name))
		Assert.Equal("second", Portal.OnServer("alice/Docs/Sub/save.txt"))
		Assert.True(Connect.CheckIn("Docs/Sub", Name))
		' Once the file is checked in, alice no longer holds it, so the save is refused.
		Assert.False(Connect.SaveFile("Docs/Sub", Portal.LocalFolder, Name))
		Assert.Equal(CInt(TahoeErrorCode.FileCannotbeOverWrite), Connect.GetLastError())
		Assert.False(Connect.SaveFile("Docs", Portal.LocalFolder, "no-such-local.txt"))
		Assert.Equal(CInt(TahoeErrorCode.LocalFileNotExit), Connect.GetLastError())
		Dim Held As String = Portal.LocalFile("held.txt", "h")
		' FileShare.None keeps an exclusive handle, so SaveFile returns False; after the stream is
		' disposed, the same save succeeds, so the failure leaves nothing that blocks a retry.
		Using Open As New IO.FileStream(IO.Path.Combine(Portal.LocalFolder, Held), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
			Assert.False(Connect.SaveFile("Docs", Portal.LocalFolder, Held))
		End Using
		Assert.True(Connect.SaveFile("Docs", Portal.LocalFolder, Held))
		Assert.Equal("h", Portal.OnServer("alice/Docs/held.txt"))
	End Sub

	<Fact>
	Public Sub CheckInKeepsVersionsAndProperties()
		Dim Connect As ConnectTahoe = Portal.Connected()
		Dim Name As String = Portal.LocalFile("versions.txt", "v")
		Assert.True(Connect.SaveFile("Docs", Portal.LocalFolder, Name))
		Assert.True(Connect.CheckIn("Docs", Name))
		' The first check-in makes version 1, and with no properties set GetFieldList returns 0.
		Assert.Equal(1, Connect.GetVersionID("Docs", Name))
		Assert.Equal(0, Connect.GetFieldList("Docs", Name))
		Assert.True(Connect.CheckOut("Docs", Name))
		' After the comment and three properties are set, the next check-in gives version 2 and
		' GetFieldList reports 4.
		Connect.CheckInComment = "second pass"
		Connect.Title = "Title"
		Connect.Keywords = "k1 k2"
		Connect.Description = "About it"
		Assert.True(Connect.CheckIn("Docs", Name))
		Assert.Equal(2, Connect.GetVersionID("Docs", Name))
		Assert.Equal(4, Connect.GetFieldList("Docs", Name))
		Assert.True(Connect.DeleteVersions("Docs", Name, 1, 2))
		' Deleting the same version range a second time fails.
		Assert.False(Connect.DeleteVersions("Docs", Name, 1, 2))
		' Publish works here on a checked-in file, whereas it fails below on a checked-out one.
		Assert.True(Connect.Publish("Docs", Name))
	End Sub

	<Fact>
	Public Sub CheckInAndCheckOutReportTheServersRefusals()
		Dim Connect As ConnectTahoe = Portal.Connected()
		' A name never saved to the server gives FileDeletedOnServer.
		Assert.False(Connect.CheckIn("Docs", "absent.txt"))
		Assert.Equal(CInt(TahoeErrorCode.FileDeletedOnServer), Connect.GetLastError())
		' note.txt starts checked in, so CheckIn without a CheckOut reports CheckOutBeforeSave,
		' and a second CheckOut reports the same code.
		Assert.False(Connect.CheckIn("Docs", "note.txt"))
		Assert.Equal(CInt(TahoeErrorCode.CheckOutBeforeSave), Connect.GetLastError())
		Assert.True(Connect.CheckOut("Docs", "note.txt"))
		Assert.False(Connect.CheckOut("Docs", "note.txt"))
		Assert.Equal(CInt(TahoeErrorCode.CheckOutBeforeSave), Connect.GetLastError())
		Assert.False(Connect.Publish("Docs", "note.txt"))
		' Checking note.txt back in restores the state that DialogTests expects when its save of
		' note.txt is refused.
		Assert.True(Connect.CheckIn("Docs", "note.txt"))
		' A session that connects but never calls SetWorkspace gets WorkspaceNotSet.
		Dim Unset As New ConnectTahoe()
		Unset.ShowDialog = False
		Assert.True(Unset.ConnectOpen("localhost", "alice", "", "secret"))
		Assert.False(Unset.CheckOut("Docs", "note.txt"))
		Assert.Equal(CInt(TahoeErrorCode.WorkspaceNotSet), Unset.GetLastError())
	End Sub

	<Fact>
	Public Sub TheExSessionWorksOnHandleZero()
		Dim Connect As New ConnectTahoe()
		Connect.ShowDialog = False
		' A failed open returns -1, but GetLastErrorEx(0) still reports NoWebService, and closing
		' handle 0 fails since no session opened.
		Assert.Equal(-1, Connect.ConnectOpenEx("localhost", "alice", "", "wrong"))
		Assert.Equal(CInt(TahoeErrorCode.NoWebService), Connect.GetLastErrorEx(0))
		Assert.False(Connect.ConnectCloseEx(0))
		' The next successful open still gets handle 0, so the failed open did not use it up.
		Assert.Equal(0, Connect.ConnectOpenEx("localhost", "alice", "", "secret"))
		Assert.True(Connect.SetWorkspaceEx(0, "alice"))
		Assert.True(Connect.IsVersionFolderEx(0, "Docs"))
		Dim Name As String = Portal.LocalFile("ex.txt", "ex")
		Assert.True(Connect.SaveFileEx(0, "Docs", Portal.LocalFolder, Name))
		Assert.Equal(CShort(FileStatus.LockByMe), Connect.IsFileStatusEx(0, "Docs", Name))
		Assert.True(Connect.CheckInEx(0, "Docs", Name))
		Assert.True(Connect.PublishEx(0, "Docs", Name))
		Assert.True(Connect.CheckOutEx(0, "Docs", Name))
		Assert.False(Connect.CheckOutEx(0, "Docs", Name))
		Assert.Equal(CInt(TahoeErrorCode.CheckOutBeforeSave), Connect.GetLastErrorEx(0))
		' An invalid handle makes CheckOutEx return False and IsFileStatusEx return -1 in place of
		' a FileStatus value.
		Assert.False(Connect.CheckOutEx(-1, "Docs", Name))
		Assert.Equal(CShort(-1), Connect.IsFileStatusEx(-1, "Docs", Name))
	End Sub

	<Fact>
	Public Sub GetWorkspaceListsTheUsersOwnWorkspace()
		Dim Connect As ConnectTahoe = Portal.Connected()
		Dim Workspace As String = "", Description As String = ""
		' Index 0 is the user's only workspace, so index 1 returns False.
		Assert.True(Connect.GetWorkspace(0, Workspace, Description))
		Assert.Equal("alice", Workspace)
		Assert.False(Connect.GetWorkspace(1, Workspace, Description))
		Assert.Equal(0, Connect.ConnectOpenEx("localhost", "alice", "", "secret"))
		Assert.True(Connect.GetWorkspaceEx(0, 0, Workspace, Description))
	End Sub

	<Fact>
	Public Sub SaveFileChecksInAndPublishesWhenAsked()
		Dim Connect As ConnectTahoe = Portal.Connected()
		' With both flags set, SaveFile also checks the file in, which leaves it Normal at version
		' 1.
		Connect.AddCheckIn = True
		Connect.AddPublish = True
		Assert.True(Connect.SaveFile("Docs", Portal.LocalFolder, Portal.LocalFile("added.txt", "a")))
		Assert.Equal(CShort(FileStatus.Normal), Connect.IsFileStatus("Docs", "added.txt"))
		Assert.Equal(1, Connect.GetVersionID("Docs", "added.txt"))
		Connect.AddCheckIn = False
		' With AddPublish still set but check-in off, the publish step meets a checked-out file,
		' and the whole save reports CheckOutBeforeSave.
		Assert.False(Connect.SaveFile("Docs", Portal.LocalFolder, Portal.LocalFile("unpublished.txt", "u")))
		Assert.Equal(CInt(TahoeErrorCode.CheckOutBeforeSave), Connect.GetLastError())
	End Sub

	<Fact>
	Public Sub TheExSessionTakesADomainAndCloses()
		Dim Connect As New ConnectTahoe()
		Connect.ShowDialog = False
		' The domain is passed separately to match the fixture's CORP\carol, while the workspace
		' name stays plain "carol".
		Assert.Equal(0, Connect.ConnectOpenEx("localhost", "carol", "CORP", "pw3"))
		Assert.True(Connect.SetWorkspaceEx(0, "carol"))
		Assert.True(Connect.SaveFileEx(0, "Docs", Portal.LocalFolder, Portal.LocalFile("carol.txt", "c")))
		Assert.Equal(CShort(FileStatus.LockByMe), Connect.IsFileStatusEx(0, "Docs", "carol.txt"))
		' Handle 1 was never opened, so closing it fails; handle 0 closes once, and a second close
		' fails.
		Assert.False(Connect.ConnectCloseEx(1))
		Assert.True(Connect.ConnectCloseEx(0))
		Assert.False(Connect.ConnectCloseEx(0))
	End Sub
End Class
