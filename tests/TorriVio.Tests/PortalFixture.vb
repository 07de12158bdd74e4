Imports System.Diagnostics
Imports System.IO
Imports TorriVio

''' <summary>
''' Starts the portal server stand-in once for the tests, on a site in a temporary folder:
''' alice (password secret) with the library Docs holding Sub/Deeper and note.txt, bob (pw2) with
''' Shared, and CORP\carol (pw3) with Docs.
''' </summary>
Public Class PortalFixture
	Implements IDisposable

	Public ReadOnly Site As String = Path.Combine(Path.GetTempPath(), "torrivio-site-" & Guid.NewGuid().ToString("N"))
	Public ReadOnly LocalFolder As String = Path.Combine(Site, "local")
	Private ReadOnly Server As Process

	Public Sub New()
		For Each Folder As String In {"alice/Docs/Sub/Deeper", "bob/Shared", "carol/Docs", "local"}
			Directory.CreateDirectory(Path.Combine(Site, Folder))
		Next
		File.WriteAllText(Path.Combine(Site, "alice/Docs/note.txt"), "note")
		Dim Users As String = Path.Combine(Site, "users.txt")
		File.WriteAllLines(Users, {"alice:secret", "bob:pw2", "CORP\carol:pw3"})
		If Listening() Then Throw New InvalidOperationException("Port 80 is in use: stop the server there first.")
		Server = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PortalServer.exe") & """ """ & Site & """ """ & Users & """") With {.UseShellExecute = False})
		For Try_ As Integer = 1 To 100
			If Listening() Then Exit For
			Threading.Thread.Sleep(100)
		Next
	End Sub

	Private Shared Function Listening() As Boolean
		Try
			Using Probe As New Net.Sockets.TcpClient("localhost", 80)
			End Using
			Return True
		Catch
			Return False
		End Try
	End Function

	''' <summary>A ConnectTahoe connected as alice, without dialogs, with her workspace set.</summary>
	Public Function Connected() As ConnectTahoe
		Dim Connect As New ConnectTahoe()
		Connect.ShowDialog = False
		Assert.True(Connect.ConnectOpen("localhost", "alice", "", "secret"))
		Assert.True(Connect.SetWorkspace("alice"))
		Return Connect
	End Function

	''' <summary>Writes a local file of that name and text, and returns its name.</summary>
	Public Function LocalFile(ByVal Name As String, ByVal Text As String) As String
		File.WriteAllText(Path.Combine(LocalFolder, Name), Text)
		Return Name
	End Function

	Public Function OnServer(ByVal Relative As String) As String
		Return File.ReadAllText(Path.Combine(Site, Relative))
	End Function

	Public Sub Dispose() Implements IDisposable.Dispose
		Server.Kill()
		Server.WaitForExit()
		Directory.Delete(Site, True)
	End Sub
End Class

<CollectionDefinition("Portal")>
Public Class PortalCollection
	Implements ICollectionFixture(Of PortalFixture)
End Class
