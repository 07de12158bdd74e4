' The host's part, as a macro would do it: saves a local file into the user's personal workspace
' on the portal and checks it in.
'   SaveToPortal HOST USER DOMAIN PASSWORD LOCALFILE [FOLDER]
' Without FOLDER, the folder is picked in the folder dialog.
Imports System.IO
Imports TorriVio

Module Program
	Function Main(ByVal Args() As String) As Integer
		If Args.Length < 5 Then
			Console.Error.WriteLine("usage: SaveToPortal HOST USER DOMAIN PASSWORD LOCALFILE [FOLDER]")
			Return 2
		End If
		Dim Connect As New ConnectTahoe()
		Dim LocalFile As String = Path.GetFullPath(Args(4))
		Dim File As String = Path.GetFileName(LocalFile)
		Dim Folder As String
		If Not Connect.ConnectOpen(Args(0), Args(1), Args(2), Args(3)) Then Return Failed(Connect, "ConnectOpen")
		If Not Connect.SetWorkspace(Args(1)) Then Return Failed(Connect, "SetWorkspace")
		If Args.Length > 5 Then
			Folder = Args(5)
		ElseIf Connect.FolderDialogB() Then
			Folder = Connect.SelectFolder
		Else
			Return Failed(Connect, "FolderDialogB")
		End If
		If Connect.IsFileStatus(Folder, File) = FileStatus.Normal AndAlso Not Connect.CheckOut(Folder, File) Then Return Failed(Connect, "CheckOut")
		Connect.OverWrite = TahoeOverWrite.None
		If Not Connect.SaveFile(Folder, Path.GetDirectoryName(LocalFile), File) Then Return Failed(Connect, "SaveFile")
		If Not Connect.CheckIn(Folder, File) Then Return Failed(Connect, "CheckIn")
		Console.WriteLine("Saved " & Folder & "/" & File & ": status " & CType(Connect.IsFileStatus(Folder, File), FileStatus).ToString() & ", version " & Connect.GetVersionID(Folder, File))
		Connect.ConnectClose()
		Return 0
	End Function

	Private Function Failed(ByVal Connect As ConnectTahoe, ByVal Step_ As String) As Integer
		Console.Error.WriteLine(Step_ & " failed: " & CType(Connect.GetLastError(), TahoeErrorCode).ToString())
		Return 1
	End Function
End Module
