' Wraps a host connection, held in ServerClass1, as a COM-callable object through which callers
' log on, choose a workspace, query folders and files, save, check in, check out and publish them.
' It has two parallel APIs: the plain methods act on the ServerClass1 field that each ConnectOpen
' replaces, and the Ex methods act on slot 0 of arrServerClass, chosen by a Handle argument that
' must be 0. Most file operations first require a non-empty HostName on the server class, then
' call its ConnectWorkspace, and only then delegate. When ShowDialog is True, opening and saving
' go through the modal ConnectDialog: it receives the server class and an action name, its Timer1
' is enabled, and after it closes the outcome is read from the server class's TimerResult.
' Failures come back as False or -1, and GetLastError or GetLastErrorEx return the matching code.
Imports Microsoft.VisualBasic.Compatibility.VB6.Support
<ComClass(ConnectTahoe.ClassId, ConnectTahoe.InterfaceId, ConnectTahoe.EventsId)> _
Public Class ConnectTahoe
	''' <summary>
	''' ComClass uses these three GUIDs as the COM class, interface and events identifiers, so
	''' changing any of them changes the identity that registered COM clients bind to.
	''' </summary>
	Public Const ClassId As String = "50A20E03-BF43-457c-AAB6-13F6A502D347"
	Public Const InterfaceId As String = "B7FE506E-2352-4b3e-A433-FD92253A25D3"
	Public Const EventsId As String = "D0E29EE6-2567-4d90-B567-24BF41BF906D"

	''' <summary>
	''' Connection used by the plain methods. ConnectClose sets it to Nothing. GetLastError checks
	''' for that case, but the other plain methods dereference it directly, so ConnectOpen must run
	''' before they are used again.
	''' </summary>
	Private ServerClass1 As ServerClass1

	Private arrServerClass() As ServerClass1
	''' <summary>
	''' Copied into the WorkPub of every new server class. Nothing in this class sets it to anything
	''' but the empty string.
	''' </summary>
	Private strWorkPub As String

	''' <summary>
	''' Class-level code that GetLastError reports only while ServerClass1 has an empty HostName,
	''' and that GetLastErrorEx reports while slot 0 has one. A failed open stores the server's code
	''' here.
	''' </summary>
	Private ErrorCode As Integer

	Private strSelectFolder As String
	Public Property SelectWorkspace() As String
		Get
			SelectWorkspace = strSelectWorkspace
		End Get
		Set(ByVal Value As String)
			strSelectWorkspace = Value
		End Set
	End Property
	Private strSelectWorkspace As String
	Public Property SelectFolder() As String
		Get
			SelectFolder = strSelectFolder
		End Get
		Set(ByVal Value As String)
			strSelectFolder = Value
		End Set
	End Property
	Private strSelectCategory As String
	Public Property SelectCategory() As String
		Get
			SelectCategory = strSelectCategory
		End Get
		Set(ByVal Value As String)
			strSelectCategory = Value
		End Set
	End Property
	Private strAuthor As String
	Public Property Author() As String
		Get
			Author = strAuthor
		End Get
		Set(ByVal Value As String)
			strAuthor = Value
		End Set
	End Property
	Private strTitle As String
	Public Property Title() As String
		Get
			Title = strTitle
		End Get
		Set(ByVal Value As String)
			strTitle = Value
		End Set
	End Property
	Private strDescription As String
	Public Property Description() As String
		Get
			Description = strDescription
		End Get
		Set(ByVal Value As String)
			strDescription = Value
		End Set
	End Property
	Private strKeywords As String
	Public Property Keywords() As String
		Get
			Keywords = strKeywords
		End Get
		Set(ByVal Value As String)
			strKeywords = Value
		End Set
	End Property
	Private nOverWrite As Short
	Public Property OverWrite() As Short
		Get
			OverWrite = nOverWrite
		End Get
		Set(ByVal Value As Short)
			nOverWrite = Value
		End Set
	End Property
	Private bShowDialog As Boolean
	''' <summary>
	''' Selects the modal ConnectDialog path over the direct call in ConnectOpen, ConnectOpenEx,
	''' SaveFile and SaveFileEx. It defaults to True.
	''' </summary>
	Public Property ShowDialog() As Boolean
		Get
			ShowDialog = bShowDialog
		End Get
		Set(ByVal Value As Boolean)
			bShowDialog = Value
		End Set
	End Property
	Private bShowProfileDialog As Boolean
	Public Property ShowProfileDialog() As Boolean
		Get
			ShowProfileDialog = bShowProfileDialog
		End Get
		Set(ByVal Value As Boolean)
			bShowProfileDialog = Value
		End Set
	End Property
	Private bAddCheckIn As Boolean
	Public Property AddCheckIn() As Boolean
		Get
			AddCheckIn = bAddCheckIn
		End Get
		Set(ByVal Value As Boolean)
			bAddCheckIn = Value
		End Set
	End Property
	Private bAddPublish As Boolean
	Public Property AddPublish() As Boolean
		Get
			AddPublish = bAddPublish
		End Get
		Set(ByVal Value As Boolean)
			bAddPublish = Value
		End Set
	End Property
	Private strCheckInComment As String
	Public Property CheckInComment() As String
		Get
			CheckInComment = strCheckInComment
		End Get
		Set(ByVal Value As String)
			strCheckInComment = Value
		End Set
	End Property


	Private Declare Function lstrcmpi Lib "kernel32" Alias "lstrcmpiA" (ByVal lpString1 As String, ByVal lpString2 As String) As Integer
	Private Declare Function CopyFile Lib "kernel32" Alias "CopyFileA" (ByVal lpExistingFileName As String, ByVal lpNewFileName As String, ByVal bFailIfExists As Integer) As Integer
	Private Declare Sub Sleep Lib "kernel32" Alias "Sleep" (ByVal dwMilliseconds As Integer)

	''' <summary>
	''' Sets the defaults. New must create ServerClass1 before calling this, because the first step
	''' writes through that reference.
	''' </summary>
	Private Sub Class_Initialize_Renamed()
		ServerClass1.ErrorCode = 0
		strWorkPub = ""
		ShowDialog = True
		OverWrite = 1
		' Starts at 1, so a GetLastError call made while HostName is still empty reports 1 and
		' then clears it to 0.
		ErrorCode = 1
		AddCheckIn = False
		AddPublish = False
		ShowProfileDialog = False
		' A single slot, index 0. The Ex methods are built around that one handle, and it always
		' holds a server class: an unconnected one until ConnectOpenEx succeeds.
		ReDim arrServerClass(0)
		arrServerClass(0) = New ServerClass1()

		Author = ""
		Title = ""
		Description = ""
		Keywords = ""
	End Sub

	Public Sub New()
		MyBase.New()
		ServerClass1 = New ServerClass1()
		Class_Initialize_Renamed()
	End Sub
	''' <summary>
	''' Opens a plain-API connection and returns True on success. Call it before any other plain
	''' method.
	''' </summary>
	Public Function ConnectOpen(ByRef HostName As String, ByRef UserName As String, ByRef Domain As String, ByRef Password As String) As Boolean
		Dim nHandle As Integer
		' A fresh instance per call, so settings and error codes from an earlier connection are
		' not carried into this attempt.
		ServerClass1 = New ServerClass1()
		ServerClass1.Connect = Me
		ServerClass1.WorkPub = strWorkPub
		ServerClass1.HostName = HostName
		ServerClass1.Password = Password
		' A domain is prefixed with a backslash: Domain "LAB" and UserName "op" give LoginUser
		' "LAB\op". An empty Domain uses UserName alone.
		If Domain <> "" Then
			ServerClass1.LoginUser = Domain & "\" & UserName
		Else
			ServerClass1.LoginUser = UserName
		End If
		If ShowDialog Then
			ConnectDialog.DefInstance.Label1.Text = LoadResString(101)
			' Only when resource string 148 is something other than the literal text "NULL" is the
			' dialog enlarged to 282x64 and the label to 257x41, so the appended second line fits
			' below the text of resource 101.
			If LoadResString(148) <> "NULL" Then
				ConnectDialog.DefInstance.Label1.Location = New System.Drawing.Point(13, 12)
				ConnectDialog.DefInstance.Label1.Size = New System.Drawing.Size(257, 41)
				ConnectDialog.DefInstance.ClientSize = New System.Drawing.Size(282, 64)
				ConnectDialog.DefInstance.Label1.Text = _
				ConnectDialog.DefInstance.Label1.Text & vbCrLf & LoadResString(148)
			End If
			' Hands the dialog the server class and the "open" action. The dialog's work is
			' reported back through this same instance's TimerResult and ErrorCode.
			ConnectDialog.DefInstance.SetData(ServerClass1, "open")
			ConnectDialog.DefInstance.Timer1.Enabled = True
			nHandle = ConnectDialog.DefInstance.Handle.ToInt32
			' Passes the dialog's window handle to SetTopWindow before it is shown.
			SetTopWindow(nHandle)
			ConnectDialog.DefInstance.Enabled = True
			ConnectDialog.DefInstance.Visible = False

			' ShowDialog blocks until the dialog closes, so TimerResult is read only after the
			' dialog's work has ended.
			ConnectDialog.DefInstance.ShowDialog()
			If ServerClass1.TimerResult Then
				ConnectOpen = True
			Else
				ConnectOpen = False
				ErrorCode = ServerClass1.ErrorCode
				' Any failure code other than 2 closes the server class. With code 2, ConnectClose
				' is not called.
				If ErrorCode <> 2 Then
					ServerClass1.ConnectClose()
				End If
			End If
			ConnectDialog.DefInstance.Close()
		Else
			' Without the dialog the open runs synchronously. Failure handling matches the dialog
			' path.
			If ServerClass1.ConnectOpen Then
				ConnectOpen = True
			Else
				ConnectOpen = False
				ErrorCode = ServerClass1.ErrorCode
				If ErrorCode <> 2 Then
					ServerClass1.ConnectClose()
				End If
			End If
		End If
	End Function
	''' <summary>
	''' Same open sequence as ConnectOpen, but on a local server class. It returns the handle 0 on
	''' success and -1 on failure.
	''' </summary>
	Public Function ConnectOpenEx(ByRef HostName As String, ByRef UserName As String, ByRef Domain As String, ByRef Password As String) As Integer
		Dim nHandle As Integer
		Dim bOpen As Boolean

		Dim TahoeServerClass As New ServerClass1()
		TahoeServerClass.Connect = Me
		TahoeServerClass.WorkPub = strWorkPub
		TahoeServerClass.HostName = HostName
		TahoeServerClass.Password = Password

		If Domain <> "" Then
			TahoeServerClass.LoginUser = Domain & "\" & UserName
		Else
			TahoeServerClass.LoginUser = UserName
		End If
		If ShowDialog Then
			ConnectDialog.DefInstance.Label1.Text = LoadResString(101)
			If LoadResString(148) <> "NULL" Then
				ConnectDialog.DefInstance.Label1.Location = New System.Drawing.Point(13, 12)
				ConnectDialog.DefInstance.Label1.Size = New System.Drawing.Size(257, 41)
				ConnectDialog.DefInstance.ClientSize = New System.Drawing.Size(282, 64)
				ConnectDialog.DefInstance.Label1.Text = _
				ConnectDialog.DefInstance.Label1.Text & vbCrLf & LoadResString(148)
			End If
			ConnectDialog.DefInstance.SetData(TahoeServerClass, "open")
			ConnectDialog.DefInstance.Timer1.Enabled = True
			nHandle = ConnectDialog.DefInstance.Handle.ToInt32
			SetTopWindow(nHandle)
			ConnectDialog.DefInstance.Enabled = True

			ConnectDialog.DefInstance.ShowDialog()
			If TahoeServerClass.TimerResult Then
				bOpen = True

			Else
				bOpen = False
				ErrorCode = TahoeServerClass.ErrorCode
				If ErrorCode <> 2 Then
					TahoeServerClass.ConnectClose()
				End If
			End If
			ConnectDialog.DefInstance.Close()
		Else
			If TahoeServerClass.ConnectOpen Then
				bOpen = True
			Else
				bOpen = False
				ErrorCode = TahoeServerClass.ErrorCode
				If ErrorCode <> 2 Then
					TahoeServerClass.ConnectClose()
				End If
			End If
		End If
		' Only a successful open is stored, and it overwrites slot 0. After a failed attempt, slot
		' 0 keeps whatever it held before.
		If bOpen Then
			ReDim Preserve arrServerClass(0)
			arrServerClass(0) = TahoeServerClass
			ConnectOpenEx = 0
		Else
			ConnectOpenEx = -1
		End If
		' Clears only the local variable. Slot 0 still references the same server class.
		TahoeServerClass = Nothing
	End Function
	''' <summary>
	''' Closes the plain-API connection and leaves ServerClass1 as Nothing, which GetLastError then
	''' reports as 1007.
	''' </summary>
	Public Sub ConnectClose()
		ServerClass1.ConnectClose()
		ServerClass1 = Nothing
	End Sub
	''' <summary>
	''' Returns False for any handle other than 0, or when slot 0 has an empty HostName. Otherwise
	''' it closes slot 0 and returns True.
	''' </summary>
	Public Function ConnectCloseEx(ByVal Handle As Short) As Boolean
		' OrElse short-circuits, so a non-zero handle is rejected before arrServerClass is indexed
		' with it. Without that, a handle of 1 would index past the one-element array.
		If Handle <> 0 OrElse arrServerClass(Handle).HostName = "" Then
			ConnectCloseEx = False
		Else
			arrServerClass(0).ConnectClose()
			' Puts back an unconnected server class, so the Ex methods still find an object in
			' slot 0 after a close.
			arrServerClass(0) = New ServerClass1()
			ConnectCloseEx = True
		End If
	End Function
	''' <summary>
	''' Returns 1007 when ServerClass1 is Nothing. With an empty HostName it returns the class-level
	''' code, then resets it to 0, or returns 1 if it was already 0. Otherwise it returns the server
	''' class's own code.
	''' </summary>
	Public Function GetLastError() As Integer
		If ServerClass1 Is Nothing Then
			ErrorCode = 1007
			GetLastError = ErrorCode
		Else
			If ServerClass1.HostName = "" Then
				' The stored code is reported once: after a failed open saves code 5 here, the
				' first call returns 5 and a second call returns 1.
				If ErrorCode <> 0 Then
					GetLastError = ErrorCode
					ErrorCode = 0
				Else
					GetLastError = 1
				End If
			Else
				GetLastError = ServerClass1.ErrorCode
			End If
		End If
	End Function
	''' <summary>
	''' Returns 1 for any handle other than 0. Unlike GetLastError, it never resets the class-level
	''' code, so repeated calls return the same value.
	''' </summary>
	Public Function GetLastErrorEx(ByVal Handle As Short) As Integer
		If Handle <> 0 Then
			GetLastErrorEx = 1
		ElseIf arrServerClass(Handle).HostName = "" Then
			GetLastErrorEx = ErrorCode
		Else
			GetLastErrorEx = arrServerClass(Handle).ErrorCode
		End If

	End Function
	''' <summary>
	''' Sets the class-level ErrorCode to 1 rather than the server's, which is the code GetLastError
	''' reports while HostName is empty. It does not call ConnectWorkspace.
	''' </summary>
	Public Function SetWorkspace(ByVal Workspace As String) As Boolean
		If ServerClass1.HostName <> "" Then
			SetWorkspace = ServerClass1.SetWorkspace(Workspace)
		Else
			SetWorkspace = False
			ErrorCode = 1
		End If
	End Function
	''' <summary>
	''' A non-empty name on handle 0 is delegated. An empty name returns False and, on handle 0,
	''' stores 1002 on slot 0. A non-empty name with a non-zero handle matches neither branch and
	''' returns the default False.
	''' </summary>
	Public Function SetWorkspaceEx(ByVal Handle As Short, ByVal Workspace As String) As Boolean
		If Handle = 0 And Workspace <> "" Then
			SetWorkspaceEx = arrServerClass(Handle).SetWorkspace(Workspace)
		ElseIf Workspace = "" Then
			SetWorkspaceEx = False
			If Handle = 0 Then arrServerClass(Handle).ErrorCode = 1002
		End If
	End Function
	''' <summary>
	''' Fills Workspace and Description through ByRef for the given Index. It does not call
	''' ConnectWorkspace, so it can run before a workspace is chosen.
	''' </summary>
	Public Function GetWorkspace(ByVal Index As Short, ByRef Workspace As String, ByRef Description As String) As Boolean
		If ServerClass1.HostName <> "" Then
			GetWorkspace = ServerClass1.GetWorkspace(Index, Workspace, Description)
		Else
			GetWorkspace = False
			ServerClass1.ErrorCode = 1
		End If
	End Function

	''' <summary>
	''' Checks the handle before indexing with AndAlso, so only slot 0 is ever read.
	''' </summary>
	Public Function GetWorkspaceEx(ByVal Handle As Short, ByVal Index As Short, ByRef Workspace As String, ByRef Description As String) As Boolean
		If Handle = 0 AndAlso arrServerClass(Handle).HostName <> "" Then
			GetWorkspaceEx = arrServerClass(Handle).GetWorkspace(Index, Workspace, Description)
		Else
			GetWorkspaceEx = False
			If Handle = 0 Then arrServerClass(Handle).ErrorCode = 1
		End If
	End Function

	''' <summary>
	''' The pattern shared by the plain file methods below: require a HostName, then
	''' ConnectWorkspace, then delegate. If ConnectWorkspace fails, the result is False and the code
	''' it set on the server class is left in place.
	''' </summary>
	Public Function IsVersionFolder(ByVal Folder As String) As Boolean
		If ServerClass1.HostName <> "" Then

			If ServerClass1.ConnectWorkspace Then
				IsVersionFolder = ServerClass1.IsVersionFolder(Folder)
			Else
				IsVersionFolder = False
			End If
		Else
			ServerClass1.ErrorCode = 1
			IsVersionFolder = False
		End If
	End Function
	''' <summary>
	''' Unlike most Ex methods, this one does not check HostName, so it relies on ConnectWorkspace
	''' alone to reject an unconnected slot 0.
	''' </summary>
	Public Function IsVersionFolderEx(ByVal Handle As Short, ByVal Folder As String) As Boolean
		If Handle = 0 Then

			If arrServerClass(Handle).ConnectWorkspace Then
				IsVersionFolderEx = arrServerClass(Handle).IsVersionFolder(Folder)
			Else
				IsVersionFolderEx = False
			End If
		Else
			If Handle = 0 Then arrServerClass(Handle).ErrorCode = 1
			IsVersionFolderEx = False
		End If
	End Function
	''' <summary>
	''' Returns -1 when there is no connection or ConnectWorkspace fails. Other values come from the
	''' server class.
	''' </summary>
	Public Function IsFileStatus(ByVal Folder As String, ByVal File As String) As Short
		If ServerClass1.HostName <> "" Then
			If ServerClass1.ConnectWorkspace Then
				IsFileStatus = ServerClass1.IsFileStatus(Folder, File)
			Else
				IsFileStatus = -1
			End If
		Else
			ServerClass1.ErrorCode = 1
			IsFileStatus = -1
		End If
	End Function
	Public Function IsFileStatusEx(ByVal Handle As Short, ByVal Folder As String, ByVal File As String) As Short
		If Handle = 0 Then

			If arrServerClass(Handle).ConnectWorkspace Then
				IsFileStatusEx = arrServerClass(Handle).IsFileStatus(Folder, File)
			Else
				IsFileStatusEx = -1
			End If
		Else
			If Handle = 0 Then arrServerClass(Handle).ErrorCode = 1
			IsFileStatusEx = -1
		End If
	End Function
	''' <summary>
	''' With ShowDialog it runs the "save" action through the dialog, passing the server folder,
	''' local folder and file name. Otherwise it calls SaveFile directly. Either way the result is
	''' the server class's outcome.
	''' </summary>
	Public Function SaveFile(ByVal Folder As String, ByVal LocalFolder As String, ByVal File As String) As Boolean
		If ServerClass1.HostName <> "" Then
			If ServerClass1.ConnectWorkspace Then
				If ShowDialog Then
					ConnectDialog.DefInstance.SetData2(ServerClass1, "save", Folder, LocalFolder, File)
					ConnectDialog.DefInstance.Timer1.Enabled = True
					Dim nHandle As Integer
					nHandle = ConnectDialog.DefInstance.Handle.ToInt32
					SetTopWindow(nHandle)
					ConnectDialog.DefInstance.Enabled = True
					ConnectDialog.DefInstance.Visible = False
					' Shrinks the label to one 15-pixel line and the window to 283x39. This undoes
					' the larger layout that ConnectOpen can leave on the shared default dialog
					' instance.
					ConnectDialog.DefInstance.Label1.Size = New System.Drawing.Size(257, 15)
					ConnectDialog.DefInstance.Label1.Location = New System.Drawing.Point(16, 15)
					ConnectDialog.DefInstance.ClientSize = New System.Drawing.Size(283, 39)
					ConnectDialog.DefInstance.ShowDialog()
					SaveFile = ServerClass1.TimerResult
					ConnectDialog.DefInstance.Close()

				Else
					SaveFile = ServerClass1.SaveFile(Folder, LocalFolder, File)
				End If

			Else
				SaveFile = False
			End If
		Else
			ServerClass1.ErrorCode = 1
			SaveFile = False
		End If

	End Function
	''' <summary>
	''' Same as SaveFile, but on slot 0. It is rejected with False for any other handle or when slot
	''' 0 has an empty HostName.
	''' </summary>
	Public Function SaveFileEx(ByVal Handle As Short, ByVal Folder As String, ByVal LocalFolder As String, ByVal File As String) As Boolean
		If Handle = 0 AndAlso arrServerClass(Handle).HostName <> "" Then

			If arrServerClass(Handle).ConnectWorkspace Then
				If ShowDialog Then
					ConnectDialog.DefInstance.SetData2(arrServerClass(Handle), "save", Folder, LocalFolder, File)
					ConnectDialog.DefInstance.Timer1.Enabled = True
					Dim nHandle As Integer
					nHandle = ConnectDialog.DefInstance.Handle.ToInt32
					SetTopWindow(nHandle)
					ConnectDialog.DefInstance.Enabled = True
					ConnectDialog.DefInstance.Label1.Size = New System.Drawing.Size(257, 15)
					ConnectDialog.DefInstance.Label1.Location = New System.Drawing.Point(16, 15)
					ConnectDialog.DefInstance.ClientSize = New System.Drawing.Size(283, 39)
					ConnectDialog.DefInstance.ShowDialog()
					SaveFileEx = arrServerClass(Handle).TimerResult
					ConnectDialog.DefInstance.Close()

				Else
					SaveFileEx = arrServerClass(Handle).SaveFile(Folder, LocalFolder, File)
				End If
			Else
				SaveFileEx = False
			End If
		Else
			If Handle = 0 Then arrServerClass(Handle).ErrorCode = 1
			SaveFileEx = False
		End If

	End Function
	''' <summary>
	''' Returns -1 when there is no connection or ConnectWorkspace fails. Any other result is the
	''' server class's return value.
	''' </summary>
	Public Function GetFieldList(ByVal Folder As String, ByVal File As String) As Integer
		If ServerClass1.HostName <> "" Then

			If ServerClass1.ConnectWorkspace Then
				GetFieldList = ServerClass1.GetFieldList(Folder, File)
			Else
				GetFieldList = -1
			End If
		Else
			ServerClass1.ErrorCode = 1
			GetFieldList = -1
		End If
	End Function
	Public Function CheckIn(ByVal Folder As String, ByVal File As String) As Boolean

		If ServerClass1.HostName <> "" Then

			If ServerClass1.ConnectWorkspace Then
				CheckIn = ServerClass1.CheckIn(Folder, File)
			Else
				CheckIn = False
			End If
		Else
			ServerClass1.ErrorCode = 1
			CheckIn = False
		End If
	End Function
	''' <summary>
	''' Uses -1 as the failure result, like GetFieldList.
	''' </summary>
	Public Function GetVersionID(ByVal Folder As String, ByVal File As String) As Integer
		If ServerClass1.HostName <> "" Then
			If ServerClass1.ConnectWorkspace Then
				GetVersionID = ServerClass1.GetVersionID(Folder, File)
			Else
				GetVersionID = -1
			End If
		Else
			ServerClass1.ErrorCode = 1
			GetVersionID = -1
		End If
	End Function
	''' <summary>
	''' Passes nVerStart and nVerEnd to the server class unchanged. This method applies no range or
	''' order check to them.
	''' </summary>
	Public Function DeleteVersions(ByVal Folder As String, ByVal File As String, ByVal nVerStart As Integer, ByVal nVerEnd As Integer) As Boolean
		If ServerClass1.HostName <> "" Then

			If ServerClass1.ConnectWorkspace Then
				DeleteVersions = ServerClass1.DeleteVersions(Folder, File, nVerStart, nVerEnd)
			Else
				DeleteVersions = False
			End If
		Else
			ServerClass1.ErrorCode = 1
			DeleteVersions = False
		End If
	End Function
	''' <summary>
	''' The Ex form of CheckIn. Its guards match SaveFileEx.
	''' </summary>
	Public Function CheckInEx(ByVal Handle As Short, ByVal Folder As String, ByVal File As String) As Boolean
		If Handle = 0 AndAlso arrServerClass(Handle).HostName <> "" Then

			If arrServerClass(Handle).ConnectWorkspace Then
				CheckInEx = arrServerClass(Handle).CheckIn(Folder, File)
			Else
				CheckInEx = False
			End If
		Else
			If Handle = 0 Then arrServerClass(Handle).ErrorCode = 1
			CheckInEx = False
		End If
	End Function

	Public Function CheckOut(ByVal Folder As String, ByVal File As String) As Boolean
		If ServerClass1.HostName <> "" Then

			If ServerClass1.ConnectWorkspace Then
				CheckOut = ServerClass1.CheckOut(Folder, File)
			Else
				CheckOut = False
			End If
		Else
			ServerClass1.ErrorCode = 1
			CheckOut = False
		End If
	End Function
	Public Function CheckOutEx(ByVal Handle As Short, ByVal Folder As String, ByVal File As String) As Boolean
		If Handle = 0 AndAlso arrServerClass(Handle).HostName <> "" Then

			If arrServerClass(Handle).ConnectWorkspace Then
				CheckOutEx = arrServerClass(Handle).CheckOut(Folder, File)
			Else
				CheckOutEx = False
			End If
		Else
			If Handle = 0 Then arrServerClass(Handle).ErrorCode = 1
			CheckOutEx = False
		End If
	End Function
	''' <summary>
	''' Delegates without calling ConnectWorkspace, needing only a HostName.
	''' </summary>
	Public Function WorkspaceDialogA() As Boolean
		If ServerClass1.HostName <> "" Then
			WorkspaceDialogA = ServerClass1.WorkspaceDialogA()
		Else
			ServerClass1.ErrorCode = 1
			WorkspaceDialogA = False
		End If
	End Function
	Public Function WorkspaceDialogExA(ByVal Handle As Short) As Boolean
		If Handle = 0 AndAlso arrServerClass(Handle).HostName <> "" Then
			WorkspaceDialogExA = arrServerClass(Handle).WorkspaceDialogA()
		Else
			If Handle = 0 Then arrServerClass(Handle).ErrorCode = 1
			WorkspaceDialogExA = False
		End If
	End Function
	Public Function FolderDialogB() As Boolean
		If ServerClass1.HostName <> "" Then
			FolderDialogB = ServerClass1.FolderDialogB()
		Else
			ServerClass1.ErrorCode = 1
			FolderDialogB = False
		End If
	End Function
	Public Function FolderDialogExB(ByVal Handle As Short) As Boolean
		If Handle = 0 AndAlso arrServerClass(Handle).HostName <> "" Then
			FolderDialogExB = arrServerClass(Handle).FolderDialogB()
		Else
			If Handle = 0 Then arrServerClass(Handle).ErrorCode = 1
			FolderDialogExB = False
		End If
	End Function
	Public Function Publish(ByVal Folder As String, ByVal File As String) As Boolean
		If ServerClass1.HostName <> "" Then

			If ServerClass1.ConnectWorkspace Then
				Publish = ServerClass1.Publish(Folder, File)
			Else
				Publish = False
			End If
		Else
			ServerClass1.ErrorCode = 1
			Publish = False
		End If
	End Function
	''' <summary>
	''' When ConnectWorkspace fails, no branch assigns the result, so it returns the Boolean default
	''' False.
	''' </summary>
	Public Function PublishEx(ByVal Handle As Short, ByVal Folder As String, ByVal File As String) As Boolean
		If Handle = 0 AndAlso arrServerClass(Handle).HostName <> "" Then
			If arrServerClass(Handle).ConnectWorkspace Then
				PublishEx = arrServerClass(Handle).Publish(Folder, File)
			End If
		Else
			If Handle = 0 Then arrServerClass(Handle).ErrorCode = 1
			PublishEx = False
		End If
	End Function
	''' <summary>
	''' Drops both connection references without calling ConnectClose on either.
	''' </summary>
	Private Sub Class_Terminate_Renamed()
		ServerClass1 = Nothing
		arrServerClass(0) = Nothing
	End Sub
	''' <summary>
	''' Delegates to Module1 and does not touch ServerClass1 or slot 0.
	''' </summary>
	Public Function CheckSPPS() As Boolean
		CheckSPPS = Module1.CheckSPPS()
	End Function

End Class
