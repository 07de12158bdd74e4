' Wraps a document server's web services for one logged-in user: it connects, limits work to the
' user's personal site, builds item URLs, saves local files, checks them in and out, publishes
' them and fills folder-picker dialogs. ConnectOpen must succeed first, because it creates the
' service proxy that every later server call uses, and SetWorkspace must then set WorkspaceName,
' because CreateURL returns no URL without it. Failures are reported through the public ErrorCode
' field rather than by raising errors, and most handlers route Err.Number through SetErrorCode.
' Settings such as overwrite mode, dialog display and check-in metadata come from the Connect
' object.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6.Support
Friend Class ServerClass1
	''' <summary>
	''' Set only by SetWorkspace; CreateURL builds no URL while this is empty.
	''' </summary>
	Private WorkspaceName As String
	''' <summary>
	''' Replaced with a fresh dialog on each FolderDialogB call; AddFolder adds its nodes to this
	''' same instance, so AddFolder is only meaningful during FolderDialogB.
	''' </summary>
	Private FolderDlgB As New FolderDlgB

	Private Const AFFIX_PERSONAL As String = "personal"

	''' <summary>
	''' Supplies OverWrite, ShowDialog, AddCheckIn, AddPublish and the check-in metadata read by the
	''' save and check-in paths.
	''' </summary>
	Public Connect As ConnectTahoe
	Public WorkPub As String ' Sharepoint Library Name for Workspace Files
	Public SysFolder As String ' System Folder Name for System Files (Profile)
	Public RootCategory As String
	Public LoginUser As String
	Public Password As String
	Public HostName As String
	''' <summary>
	''' The last failure reason; methods return False, or a status value, and leave the detail here.
	''' </summary>
	Public ErrorCode As Integer

	Public TimerResult As Boolean
	''' <summary>
	''' Returned by the two dialog methods after the modal dialog closes; no code in this class sets
	''' it.
	''' </summary>
	Public SelectFlag As Boolean

	Private arrWorkspace() As WorkInfo
	''' <summary>
	''' Kept as a string and converted with CDbl in GetWorkspace; ConnectOpen sets it to "1".
	''' </summary>
	Private WorkspaceCount As String
	Private arrProfile() As ProfileInfo
	Private arrProperty() As PropertyInfo
	Private arrPropertyClass() As PropertyClass1

	''' <summary>
	''' Created by ConnectOpen and released by ConnectClose or by a failed connect; each server call
	''' dereferences it.
	''' </summary>
	Private m_serConnectService As ConnectService.Service1

	Public Function ConnectOpen() As Boolean
		ConnectOpen = False
		If NameCheck(HostName) = False Then
			ErrorCode = TahoeErrorCode.NameIsIllegal
			Exit Function
		End If

		On Error GoTo FunctionErrorTrap
		Dim strlogonUser As String
		Dim i As Integer
		strlogonUser = ""
		i = 0
		i = InStr(1, LoginUser, "\", CompareMethod.Text)
		strlogonUser = Right(LoginUser, Len(LoginUser) - i)
		m_serConnectService = New ConnectService.Service1
		m_serConnectService.Credentials = New System.Net.NetworkCredential(strlogonUser, Password)
		m_serConnectService.PreAuthenticate = True
		m_serConnectService.Url = "http://" + HostName + "/_vti_bin/ConnectService.asmx"

		' The signal call both tests reachability and returns the connect result; a False result
		' drops the proxy so later calls cannot use a half-open connection.
		ConnectOpen = m_serConnectService.webSendSignal
		If ConnectOpen = False Then
			m_serConnectService = Nothing
		Else
			' The one workspace SetWorkspace accepts: the user's own personal site.
			ReDim arrWorkspace(0)
			arrWorkspace(0).WorkName = strlogonUser
			arrWorkspace(0).URL = "http://" & HostName & "/" & AFFIX_PERSONAL & "/" & strlogonUser
			WorkspaceCount = "1"
		End If
		Exit Function

FunctionErrorTrap:
		m_serConnectService = Nothing
		Err.Description = "Web Service does not exit."
		ErrorCode = TahoeErrorCode.NoWebService
		ConnectOpen = False
	End Function

	Public Sub ConnectClose()
		m_serConnectService = Nothing
	End Sub

	Public Function SetWorkspace(ByVal Workspace As String) As Boolean
		If NameCheck(Workspace) = False Then
			ErrorCode = TahoeErrorCode.WorkspaceNameIsIllegal
			SetWorkspace = False
			Exit Function
		End If
		Dim strlogonUser As String
		Dim i As Integer
		strlogonUser = ""
		i = 0
		i = InStr(1, LoginUser, "\", CompareMethod.Text)
		If i > 0 Then
			strlogonUser = Right(LoginUser, Len(LoginUser) - i)
		Else
			strlogonUser = LoginUser
		End If

		If Workspace = strlogonUser Then
			WorkspaceName = Workspace
			SetWorkspace = True
		Else
			ErrorCode = TahoeErrorCode.WorkspaceNameIsIllegal
			SetWorkspace = False
		End If
	End Function

	Public Function GetWorkspace(ByVal Index As Short, ByRef Workspace As String, ByRef Description As String) As Boolean
		' Only index 0 is valid after a successful ConnectOpen; ConnectOpen sets no Description,
		' so that field comes back as whatever the array element holds.
		If (Index < 0) Or (Index >= CDbl(WorkspaceCount)) Then
			GetWorkspace = False
		Else
			Workspace = arrWorkspace(Index).WorkName
			Description = arrWorkspace(Index).Description
			GetWorkspace = True
		End If
	End Function

	''' <summary>
	''' Reports whether the named folder exists directly under the personal workspace; the folder
	''' name is passed as the file part, so the URL becomes
	''' personal/&lt;workspace&gt;/&lt;Folder&gt;, and only a service result of 1 counts as present.
	''' </summary>
	Public Function IsVersionFolder(ByVal Folder As String) As Boolean
		IsVersionFolder = False
		On Error GoTo FunctionErrorTrap
		Dim nReturn As Integer
		Dim strFolderPath As String
		If NameCheck(Folder) = False Then
			ErrorCode = TahoeErrorCode.FolderNotExit
			Exit Function
		End If
		strFolderPath = PreCreateURL(FolderType.Personal, "", Folder)
		nReturn = m_serConnectService.webFolderExist(strFolderPath)
		If nReturn = 1 Then
			IsVersionFolder = True
		Else
			IsVersionFolder = False
		End If
		Exit Function

FunctionErrorTrap:
		IsVersionFolder = False
		' Hands the service's code to SetErrorCode; a 0 leaves the number of the raised error in
		' place.
		If nReturn <> 0 Then Err.Number = nReturn
		Err.Description = "File does not exit."
		SetErrorCode()
	End Function

	''' <summary>
	''' Has no error handler, so a failing service call raises to the caller; Save calls this inside
	''' its own handler.
	''' </summary>
	Public Function IsFileStatus(ByVal Folder As String, ByVal File As String) As Short
		If File = "" Or NameCheck(File) = False Then
			IsFileStatus = FileStatus.NotExit
			ErrorCode = TahoeErrorCode.FileNotExit
			Exit Function
		End If
		Dim nReturn As Short
		Dim strFileUrl As String

		If Microsoft.VisualBasic.Left(Folder, Len("http://")) = "http://" Then
			strFileUrl = Folder + "/" + File
		Else
			strFileUrl = PreCreateURL(FolderType.Personal, Folder, File)
		End If

		nReturn = m_serConnectService.webFileStatus(strFileUrl)
		' Service results 2 and 3 both mean checked out and are split by who holds the file; any
		' other value leaves the Short result at 0.
		Select Case nReturn
			Case -1
				IsFileStatus = FileStatus.NotExit
			Case 1
				IsFileStatus = FileStatus.Normal
			Case 2, 3
				' User Compare
				Dim strCheckOutFrom As String
				strCheckOutFrom = m_serConnectService.webGetFileCheckOutBy(strFileUrl)
				If CompareUserName(strCheckOutFrom) = True Then
					'lock by login user
					IsFileStatus = FileStatus.LockByMe
				Else
					IsFileStatus = FileStatus.LockByOther
				End If
		End Select
	End Function

	Public Function CompareUserName(ByVal Name As String) As Boolean
		CompareUserName = False
		If Name = "" Then Exit Function
		Dim nPos As Integer = InStr(LoginUser, "\")
		If nPos = 0 Then
			nPos = InStr(Name, "\")
			If StrComp(LoginUser, Microsoft.VisualBasic.Right(Name, Len(Name) - nPos), CompareMethod.Text) = 0 Then
				CompareUserName = True
			Else
				CompareUserName = False
			End If
		Else
			If StrComp(LoginUser, Name, CompareMethod.Text) = 0 Then
				CompareUserName = True
			Else
				CompareUserName = False
			End If
		End If
	End Function

	Public Function SaveFile(ByVal Folder As String, ByVal LocalFolder As String, ByVal File As String) As Boolean
		ErrorCode = TahoeErrorCode.NoError
		Dim blnReturn As Boolean
		blnReturn = False
		' Any overwrite mode outside 1 to 3 is forced to 1 before Save reads it.
		If Connect.OverWrite < 1 Or Connect.OverWrite > 3 Then
			Connect.OverWrite = 1
		End If
		If File = "" Then
			ErrorCode = TahoeErrorCode.FileNotExit
		Else
			blnReturn = Save(Folder, LocalFolder, File)
			If blnReturn = False Then
				' Save reports a file held by another user through SetErrorCode; callers of
				' SaveFile see it as a refusal to overwrite.
				If ErrorCode = TahoeErrorCode.FileCheckedOutByOther Then
					ErrorCode = TahoeErrorCode.FileCannotbeOverWrite
				End If
			Else
				SaveFile = True
				' Then a check-in and a publish when the host asks for them; a failure there
				' fails the save with that call's code.
				If Connect.AddCheckIn Then SaveFile = CheckIn(Folder, File)
				If SaveFile And Connect.AddPublish Then SaveFile = Publish(Folder, File)
			End If
		End If
	End Function

	''' <summary>
	''' Uploads only a file that is new on the server or checked out by this user; a file that is
	''' checked in or held by someone else is refused before anything is read locally.
	''' </summary>
	Public Function Save(ByVal Folder As String, ByVal LocalFolder As String, ByVal FileName As String) As Boolean
		On Error GoTo FunctionErrorTrap
		ErrorCode = TahoeErrorCode.NoError
		Dim LocalFile As String

		LocalFile = LocalFolder + "\" + FileName

		Dim bContent() As Byte
		Dim fileRead As System.IO.FileStream
		Dim nReturn As Integer
		Dim nTimeout As Integer
		Dim strURL As String
		Dim strMessage As String
		' Saved before the first call that can fail, so the trap restores the real timeout.
		nTimeout = m_serConnectService.Timeout

		strURL = PreCreateURL(FolderType.Personal, Folder, FileName)
		nReturn = 0
		nReturn = IsFileStatus(Folder, FileName)
		If nReturn = FileStatus.Normal Or nReturn = FileStatus.LockByOther Then
			Save = False
			ErrorCode = TahoeErrorCode.FileCannotbeOverWrite
			Exit Function
		Else
			' For a file this user has checked out, an OverWrite value below None triggers the
			' prompt or a refusal; at None or above the upload goes ahead silently.
			If (nReturn <> FileStatus.NotExit) And (Connect.OverWrite < TahoeOverWrite.None) Then
				If Connect.OverWrite = TahoeOverWrite.OverWrite Then
					strMessage = Replace(LoadResString(146), "%", FileName)
					If MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, LoadResString(147)) <> MsgBoxResult.Yes Then
						' Declining the prompt counts as success without uploading, so SaveFile
						' still runs its check-in and publish steps.
						Save = True
						Exit Function
					End If
				Else
					Save = False
					ErrorCode = TahoeErrorCode.SaveServerFailed
					Exit Function
				End If
			End If
		End If

		If Connect.ShowDialog = True Then
			ConnectDialog.DefInstance.Label1.Text = LoadResString(102)
			ConnectDialog.DefInstance.Refresh()
		End If

		'Convert file to array of bytes.
		If Not System.IO.File.Exists(LocalFile) Then
			ErrorCode = TahoeErrorCode.LocalFileNotExit
			Return False
		End If
		fileRead = System.IO.File.OpenRead(LocalFile)
		' A zero-length file gives ReDim bContent(-1), an empty array, so an empty file is still
		' uploaded.
		ReDim bContent(CInt(fileRead.Length) - 1)
		fileRead.Read(bContent, 0, CInt(fileRead.Length))
		fileRead.Close()

		' Pre-authentication is switched off and the timeout set to -1, which means no limit, for
		' the upload only; every exit after this point restores both.
		m_serConnectService.PreAuthenticate = False
		m_serConnectService.Timeout = -1
		nReturn = m_serConnectService.webAddFile(strURL, bContent)
		If nReturn <> 0 Then
			m_serConnectService.PreAuthenticate = True
			m_serConnectService.Timeout = nTimeout
			ErrorCode = TahoeErrorCode.SaveServerFailed
			Save = False
			Exit Function
		End If
		m_serConnectService.PreAuthenticate = True
		m_serConnectService.Timeout = nTimeout
		Save = True
		Exit Function

FunctionErrorTrap:
		Save = False
		SetErrorCode()
		m_serConnectService.PreAuthenticate = True
		m_serConnectService.Timeout = nTimeout

	End Function

	Public Function GetFieldList(ByVal Folder As String, ByVal File As String) As Integer
		Dim strFileUrl As String
		strFileUrl = PreCreateURL(FolderType.Personal, Folder, File)
		GetFieldList = m_serConnectService.webGetFieldList(strFileUrl)
	End Function

	''' <summary>
	''' Any error, including an unconnected service, yields -1 instead of a version number.
	''' </summary>
	Public Function GetVersionID(ByVal Folder As String, ByVal File As String) As Integer
		' Get Version Info
		On Error GoTo FunctionErrorTrap
		Dim strFileUrl As String

		strFileUrl = PreCreateURL(FolderType.Personal, Folder, File)
		GetVersionID = m_serConnectService.webGetVersionID(strFileUrl)
		Exit Function

FunctionErrorTrap:
		GetVersionID = -1
	End Function

	Public Function DeleteVersions(ByVal Folder As String, ByVal File As String, ByVal nVerStart As Integer, ByVal nVerEnd As Integer) As Boolean
		' Delete Version
		On Error GoTo FunctionErrorTrap
		Dim strFolderPath As String
		strFolderPath = PreCreateURL(FolderType.Personal, Folder, File)
		DeleteVersions = m_serConnectService.webDeleteVersions(strFolderPath, nVerStart, nVerEnd)
		Exit Function

FunctionErrorTrap:
		DeleteVersions = False
	End Function

	Public Function CheckIn(ByVal Folder As String, ByVal File As String) As Boolean
		CheckIn = False
		On Error GoTo FunctionErrorTrap
		Dim ResultCheckIn As Integer
		Dim strFolderPath As String
		strFolderPath = PreCreateURL(FolderType.Personal, Folder, File)
		ResultCheckIn = 0
		' Sends the Connect object's comment, title, keywords and description with the check-in.
		ResultCheckIn = m_serConnectService.webCheckIn(strFolderPath, Connect.CheckInComment, Connect.Title, Connect.Keywords, Connect.Description)
		If ResultCheckIn = 0 Then
			CheckIn = True
			Exit Function
		End If

' Reached both on a raised error and by falling through on a nonzero result; the result, still 0
' after a raised error, decides which number SetErrorCode maps.
FunctionErrorTrap:
		CheckIn = False
		If ResultCheckIn <> 0 Then Err.Number = ResultCheckIn
		' A result of -2 or -3 maps in SetErrorCode to CheckOutBeforeSave or FileDeletedOnServer.
		If ResultCheckIn = -2 Then
			Err.Description = "File is not checked in or out."
		ElseIf ResultCheckIn = -3 Then
			Err.Description = "File does not exit."
		Else
			Err.Description = "File check in failed."
		End If
		SetErrorCode()
	End Function

	Public Function CheckOut(ByVal Folder As String, ByVal File As String) As Boolean
		CheckOut = False
		On Error GoTo FunctionErrorTrap
		Dim ResultCheckOut As Integer
		Dim strFolderPath As String
		strFolderPath = PreCreateURL(FolderType.Personal, Folder, File)
		ResultCheckOut = m_serConnectService.webCheckOut(strFolderPath)
		If ResultCheckOut = 0 Then
			CheckOut = True
			Exit Function
		End If

FunctionErrorTrap:
		CheckOut = False
		' ResultCheckOut starts at the Integer default 0, so a raised error keeps its own number.
		If ResultCheckOut <> 0 Then Err.Number = ResultCheckOut
		If ResultCheckOut = -2 Then
			Err.Description = "File is not checked in or out."
		ElseIf ResultCheckOut = -3 Then
			Err.Description = "File does not exit."
		Else
			Err.Description = "File check out failed."
		End If
		SetErrorCode()
	End Function

	Public Function Publish(ByVal Folder As String, ByVal File As String) As Boolean
		Dim LResult As Integer
		Publish = False
		On Error GoTo FunctionErrorTrap
		Dim strFolderPath As String
		strFolderPath = PreCreateURL(FolderType.Personal, Folder, File)
		LResult = m_serConnectService.Publish(strFolderPath, File)
		If LResult = 0 Then
			Publish = True
			Exit Function
		End If

' A nonzero publish result becomes Err.Number, so an unknown code falls to FolderNotExit in
' SetErrorCode.
FunctionErrorTrap:
		Publish = False
		If LResult <> 0 Then Err.Number = LResult
		Err.Description = "Publish failed"
		SetErrorCode()
	End Function

	''' <summary>
	''' Joins folder and file with "/": Folder "Docs" and File "a.doc" give CreateURL the path
	''' "Docs/a.doc"; an empty File yields "" and skips CreateURL.
	''' </summary>
	Public Function PreCreateURL(ByVal FolderType As Short, ByVal Folder As String, ByVal File As String) As String
		If File = "" Then
			PreCreateURL = ""
			Exit Function
		ElseIf Folder = "" Then
			PreCreateURL = CreateURL(FolderType, File)
		Else
			PreCreateURL = CreateURL(FolderType, Folder + "/" + File)
		End If
	End Function

	Public Function CreateURL(ByVal FolderType As Short, ByVal strFolderPath As String) As String
		Dim strURL As String
		' Exit Function leaves the return value unassigned, so the result is Nothing, not "", when
		' either value is missing.
		If HostName = "" Or WorkspaceName = "" Then
			strURL = ""
			Exit Function
		End If

		If FolderType = FolderTypeForUI.Personal Then
			'// personal
			If strFolderPath = "" Then
				strURL = "http://" & HostName & "/" + "personal" & "/" & WorkspaceName
			Else
				strURL = "http://" & HostName & "/" + "personal" & "/" & WorkspaceName & "/" & strFolderPath
			End If

		ElseIf FolderType = FolderTypeForUI.Workspace_Pub Then
			'// workspace pub
			If strFolderPath <> "" Then
				' WorkPub is appended straight after the host with no separator, so it must begin
				' with "/" to form a valid URL.
				strURL = "http://" + HostName & WorkPub & "/" & WorkspaceName & "/" & strFolderPath
			Else
				strURL = "http://" + HostName & WorkPub & "/" & WorkspaceName
			End If

		ElseIf FolderType = FolderTypeForUI.System Then
			'// system
			If strFolderPath <> "" Then
				' System paths are built from SysFolder alone, with no host.
				strURL = SysFolder & "/" & strFolderPath
			Else
				strURL = SysFolder
			End If

		ElseIf FolderType = FolderTypeForUI.RootCategory Then
			'// root category
			If strFolderPath <> "" Then
				strURL = "http://" & HostName & "/" & WorkspaceName & "/" & RootCategory & "/" & strFolderPath
			Else
				strURL = "http://" & HostName & "/" & WorkspaceName & "/" & RootCategory
			End If

		End If
		' A FolderType matching none of the four branches leaves strURL unassigned, so the result
		' is Nothing.
		CreateURL = strURL
	End Function

	''' <summary>
	''' Builds a three-level tree of server, user and the user's visible document libraries, selects
	''' the root, shows the dialog modally and returns SelectFlag as it stands when the dialog
	''' closes.
	''' </summary>
	Public Function WorkspaceDialogA() As Boolean
		ErrorCode = TahoeErrorCode.NoError
		Dim nPos As Integer
		Dim objList As ListService.Lists
		Dim xndListCollection As Xml.XmlNode
		Dim xndList As Xml.XmlNode
		Dim strUserName As String
		Dim strUrl As String
		Dim nodeParent As ComctlLib.Node
		Dim nTopHandle As Integer

		Dim dlgA As New WorkspaceDlgA
		' SetData is called before any node is added, so it receives nodeParent as Nothing.
		dlgA.SetData(Connect, Me, nodeParent)
		nodeParent = dlgA.TreeView1.Nodes.Add(, , HostName, HostName, "server")

		On Error GoTo FunctionErrorTrap
		nPos = 0
		nPos = InStr(1, LoginUser, "\", CompareMethod.Text)
		strUserName = Right(LoginUser, Len(LoginUser) - nPos)
		strUrl = "http://" & HostName & "/" & "personal" & "/" & strUserName
		nodeParent = dlgA.TreeView1.Nodes.Add(HostName, ComctlLib.TreeRelationshipConstants.tvwChild, strUserName, strUserName, "work")

		objList = New ListService.Lists
		objList.Url = strUrl + "/_vti_bin/lists.asmx"
		objList.Credentials = New System.Net.NetworkCredential(strUserName, Password)
		objList.PreAuthenticate = True
		xndListCollection = objList.GetListCollection()
		For Each xndList In xndListCollection
			' Keeps only lists whose BaseType is "1" and that are not hidden; each library's title
			' is also its node key.
			If xndList.Attributes("BaseType").Value = "1" And xndList.Attributes("Hidden").Value <> "True" Then
				nodeParent = dlgA.TreeView1.Nodes.Add(strUserName, ComctlLib.TreeRelationshipConstants.tvwChild, xndList.Attributes("Title").Value, xndList.Attributes("Title").Value, "folder")
			End If
		Next
		dlgA.TreeView1.Nodes(1).Selected = True

		' The window handle is brought to the top before ShowDialog so the modal dialog appears
		' over the host application.
		nTopHandle = dlgA.Handle.ToInt32
		SetTopWindow(nTopHandle)
		dlgA.ShowDialog()
		WorkspaceDialogA = SelectFlag

		dlgA.Close()
		objList = Nothing
		Exit Function

FunctionErrorTrap:
		SetErrorCode()
		WorkspaceDialogA = False
		objList = Nothing
		dlgA.Close()
	End Function

	Public Function FolderDialogB() As Boolean
		On Error GoTo FunctionErrorTrap
		Dim i As Integer
		Dim objList As ListService.Lists
		Dim xndListCollection As Xml.XmlNode
		Dim xndList As Xml.XmlNode
		Dim nodeParent As ComctlLib.Node
		Dim strDefaultFolderpath As String
		Dim strUserName As String
		Dim strUrl As String
		Dim nTopHandle As Integer

		FolderDlgB = New FolderDlgB
		FolderDialogB = False
		ErrorCode = TahoeErrorCode.NoError

		' The tree is hidden while it is filled, since AddFolder may add many nodes recursively.
		FolderDlgB.TreeView1.Nodes.Clear()
		i = InStr(1, LoginUser, "\", CompareMethod.Text)
		strUserName = Right(LoginUser, Len(LoginUser) - i)
		strUrl = "http://" & HostName & "/" & "personal" & "/" & strUserName
		FolderDlgB.TreeView1.Visible = False

		nodeParent = FolderDlgB.TreeView1.Nodes.Add(, , HostName, HostName, "server")

		nodeParent = FolderDlgB.TreeView1.Nodes.Add(HostName, ComctlLib.TreeRelationshipConstants.tvwChild, strUserName, strUserName, "work")

		objList = New ListService.Lists
		objList.Url = strUrl + "/_vti_bin/lists.asmx"
		objList.Credentials = New System.Net.NetworkCredential(strUserName, Password)
		objList.PreAuthenticate = True
		xndListCollection = objList.GetListCollection()

		For Each xndList In xndListCollection
			If xndList.Attributes("BaseType").Value = "1" And xndList.Attributes("Hidden").Value <> "True" Then
				strDefaultFolderpath = xndList.Attributes("DefaultViewUrl").Value
				' Cuts the default view URL at its third slash after the first character. For
				' "/personal/user1/Shared Documents/Forms/AllItems.aspx" the slashes fall at 10,
				' 16 and 33, leaving "/personal/user1/Shared Documents".
				i = InStr(2, strDefaultFolderpath, "/", CompareMethod.Text)
				i = InStr(i + 1, strDefaultFolderpath, "/", CompareMethod.Text)
				i = InStr(i + 1, strDefaultFolderpath, "/", CompareMethod.Text)
				strDefaultFolderpath = Microsoft.VisualBasic.Left(strDefaultFolderpath, i - 1)

				Dim strfoldername As Object
				' Dropping the leading slash gives the node key, such as "personal/user1/Shared
				' Documents", in the same form as the subfolder keys AddFolder builds from server
				' file references, so children find their parent by key.
				strfoldername = Microsoft.VisualBasic.Right(strDefaultFolderpath, strDefaultFolderpath.Length - 1)

				nodeParent = FolderDlgB.TreeView1.Nodes.Add(strUserName, ComctlLib.TreeRelationshipConstants.tvwChild, strfoldername, xndList.Attributes("Title").Value, "folder")

				If strDefaultFolderpath <> "" Then
					AddFolder(xndList, objList, nodeParent, "http://" & HostName & strDefaultFolderpath, strfoldername)
				End If
			End If
		Next

		' Only the last library node added is passed to the dialog.
		FolderDlgB.SetData(Connect, Me, WorkspaceName, nodeParent)

		FolderDlgB.TreeView1.Visible = True
		nTopHandle = FolderDlgB.Handle.ToInt32
		SetTopWindow(nTopHandle)
		FolderDlgB.ShowDialog()

		FolderDialogB = SelectFlag
		FolderDlgB.Close()
		objList = Nothing
		Exit Function

' Any failure while building or showing the tree is shown to the user and reported as
' FolderNotExit, and the function returns False.
FunctionErrorTrap:
		MsgBox(Err.Description)
		ErrorCode = TahoeErrorCode.FolderNotExit
		objList = Nothing
		FolderDlgB.Close()
	End Function

	''' <summary>
	''' Recursively adds subfolders of one folder in a library under the node keyed strParentName.
	''' The query is scoped to strFullFolderPath through the Folder query option, and each folder
	''' found is queried in turn.
	''' </summary>
	Private Function AddFolder(ByVal xmlnode As Xml.XmlNode, ByVal ListService As ListService.Lists, ByVal treeNode As ComctlLib.Node, ByVal strFullFolderPath As String, ByVal strParentName As String)
		On Error GoTo FunctionErrorTrap

		Dim i As Integer
		Dim xmlnodeTemp As Xml.XmlNode
		Dim nPos As Integer
		Dim shpName As String
		Dim shpUrl As String
		Dim strTemp As String
		Dim strShowLeafName As String
		Dim strShowName As String
		Dim nStoperPosition As Integer
		Dim nEndPos As Integer
		Dim strRowString As String
		strRowString = ""
		shpUrl = ""
		shpName = ""
		strShowLeafName = ""
		strShowName = ""
		strTemp = ""
		nStoperPosition = 0
		nPos = 0
		nEndPos = 0
		i = 0
		Dim xmlDocTemp As New Xml.XmlDocument
		Dim xmlNodeOption As Xml.XmlNode
		xmlNodeOption = xmlDocTemp.CreateNode(Xml.XmlNodeType.Element, "QueryOptions", "")
		' The folder path is escaped because it is placed inside XML markup.
		xmlNodeOption.InnerXml = "<IncludeMandatoryColumns>FALSE</IncludeMandatoryColumns><DateInUtc>TRUE</DateInUtc>" & "<Folder>" & System.Security.SecurityElement.Escape(strFullFolderPath) & "</Folder>"
		Dim xmlNodeReturn As Xml.XmlNode
		xmlNodeReturn = ListService.GetListItems(xmlnode.Attributes("Title").Value, Nothing, Nothing, Nothing, Nothing, xmlNodeOption)

		' Collects each "<z:row … />" element by text search: nPos moves 2 characters past each
		' match, and when IndexOf returns -1 that value is copied to nStoperPosition and ends the
		' loop.
		While nStoperPosition > -1
			If nPos > -1 Then
				nPos = xmlNodeReturn.InnerXml.IndexOf("<z" & ":" & "row", nPos)
			End If
			If nPos > -1 Then
				nEndPos = xmlNodeReturn.InnerXml.IndexOf("/>", nPos)
			End If
			If nPos > -1 And nEndPos > -1 Then
				strRowString = strRowString & xmlNodeReturn.InnerXml.Substring(nPos, nEndPos - nPos + 2)
			End If
			nStoperPosition = nPos
			nPos = nPos + 2
		End While

		' Replacing the response content with only the collected rows makes the following loop
		' visit row elements alone.
		xmlNodeReturn.InnerXml = strRowString
		For Each xmlnodeTemp In xmlNodeReturn
			' A type value ending in ";#1" marks a folder; files are skipped.
			If xmlnodeTemp.Attributes("ows_FSObjType").Value.EndsWith(";#1") Then
				shpName = xmlnodeTemp.Attributes("ows_FileLeafRef").Value
				' Removes the "id;#" prefix up to and including ";#": "12;#Sub" becomes "Sub". The
				' same is done to the file reference, which becomes the child's unique node key.
				shpName = shpName.Remove(0, shpName.IndexOf(";#") + 2)
				strShowLeafName = strFullFolderPath & "/" & shpName

				shpUrl = xmlnodeTemp.Attributes("ows_FileRef").Value
				shpUrl = shpUrl.Remove(0, shpUrl.IndexOf(";#") + 2)

				i = InStr(1, shpUrl, "/", CompareMethod.Text)
				i = InStr(i + 1, shpUrl, "/", CompareMethod.Text)
				strShowName = Right(shpUrl, shpUrl.Length - i)

				treeNode = FolderDlgB.TreeView1.Nodes.Add(strParentName, ComctlLib.TreeRelationshipConstants.tvwChild, shpUrl, shpName, "folder")

				' The child's display path becomes the next query's folder, and its key becomes
				' the next parent key.
				AddFolder(xmlnode, ListService, treeNode, strShowLeafName, shpUrl)
			End If
		Next
		xmlDocTemp = Nothing
		Exit Function

' A failure ends only this level of recursion; the caller carries on with its remaining folders,
' but ErrorCode stays FolderNotExit.
FunctionErrorTrap:
		ErrorCode = TahoeErrorCode.FolderNotExit
		xmlDocTemp = Nothing
	End Function

	''' <summary>
	''' Maps the current Err.Number to an ErrorCode; -2 and -3 come from the check-in and check-out
	''' results, and any unlisted number becomes FolderNotExit. Err is cleared so no stale number
	''' reaches a later handler.
	''' </summary>
	Private Sub SetErrorCode()
		If Err.Number = 3705 Then
			ErrorCode = TahoeErrorCode.WebNotInit
		ElseIf Err.Number = -2147217911 Then
			ErrorCode = TahoeErrorCode.FileCheckedOutByOther
		ElseIf Err.Number = -2147217895 Then
			ErrorCode = TahoeErrorCode.FileNotCheckedOutBeforeSaved
		ElseIf Err.Number = 3002 Then
			ErrorCode = TahoeErrorCode.WebFileFormatIllegal
		ElseIf Err.Number = -2147217768 Then
			ErrorCode = TahoeErrorCode.FileDoubleLocked
		ElseIf Err.Number = -2147024891 Then
			ErrorCode = TahoeErrorCode.FileCannotbeOverWrite
		ElseIf Err.Number = -2 Then
			' File is not checked in or out
			ErrorCode = TahoeErrorCode.CheckOutBeforeSave
		ElseIf Err.Number = -3 Then
			' File does not exist on the server
			ErrorCode = TahoeErrorCode.FileDeletedOnServer
		Else
			ErrorCode = TahoeErrorCode.FolderNotExit
		End If
		Err.Clear()
	End Sub

	''' <summary>
	''' Only reports whether SetWorkspace has already set a workspace; it makes no server call.
	''' </summary>
	Public Function ConnectWorkspace() As Boolean
		If WorkspaceName <> "" Then
			ConnectWorkspace = True
		Else
			ErrorCode = TahoeErrorCode.WorkspaceNotSet
			ConnectWorkspace = False
		End If
	End Function

	''' <summary>
	''' Starts RootCategory and SysFolder as empty strings, so System and RootCategory URLs have no
	''' prefix until the host assigns one.
	''' </summary>
	Private Sub Class_Initialize_Renamed()
		RootCategory = ""
		SysFolder = ""
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
