' Part of the portal server stand-in: the ConnectService web service
' (/_vti_bin/ConnectService.asmx), with the methods TorriVio calls and the codes it reads.

''' <summary>What the server keeps in memory of a file.</summary>
Friend Class FileState
	Public Holder As String = ""
	Public Version As Integer
	''' <summary>Each version's check-in comment; version 0 is the upload before any check-in.</summary>
	Public ReadOnly Versions As New Dictionary(Of Integer, String) From {{0, ""}}
	Public Title As String = ""
	Public Keywords As String = ""
	Public Description As String = ""
End Class

Module ConnectService
	Private ReadOnly Files As New Dictionary(Of String, FileState)(StringComparer.OrdinalIgnoreCase)

	Private Function State(ByVal Local As String) As FileState
		If Not Files.ContainsKey(Local) Then Files(Local) = New FileState()
		Return Files(Local)
	End Function

	Private Function Text(ByVal Call_ As XmlElement, ByVal Name As String) As String
		Dim Node As XmlNode = Call_.Item(Name, Call_.NamespaceURI)
		If Node Is Nothing Then Return ""
		Return Node.InnerText
	End Function

	''' <summary>The Result element's content for Call_ made by User, or Nothing for an unknown method.</summary>
	Function Answer(ByVal Call_ As XmlElement, ByVal User As String) As String
		' Every method but webSendSignal takes the file or folder address first.
		Dim Local As String = Nothing
		If Call_.FirstChild IsNot Nothing Then Local = LocalPath(Call_.FirstChild.InnerText)
		Dim There As Boolean = Local IsNot Nothing AndAlso File.Exists(Local)
		Dim Current As FileState = If(There, State(Local), Nothing)
		Select Case Call_.LocalName
			Case "webSendSignal"
				Return "true"
			Case "webFolderExist"
				Return If(Local IsNot Nothing AndAlso Directory.Exists(Local), "1", "0")
			Case "webFileStatus"
				If Not There Then Return "-1"
				Return If(Current.Holder = "", "1", "2")
			Case "webGetFileCheckOutBy"
				Return If(There, Current.Holder, "")
			Case "webCheckOut"
				If Not There Then Return "-3"
				If Current.Holder <> "" Then Return "-2"
				Current.Holder = User
				Return "0"
			Case "webCheckIn"
				If Not There Then Return "-3"
				If Current.Holder = "" Then Return "-2"
				Current.Holder = ""
				Current.Version += 1
				Current.Versions(Current.Version) = Text(Call_, "strCheckInComment")
				Current.Title = Text(Call_, "strTitle")
				Current.Keywords = Text(Call_, "strKeywords")
				Current.Description = Text(Call_, "strDescription")
				Return "0"
			Case "webAddFile"
				' A new file is created checked out by the uploader; an existing one must be
				' checked out by the uploader.
				If Local Is Nothing OrElse Not Directory.Exists(Path.GetDirectoryName(Local)) Then Return "-1"
				If There AndAlso Current.Holder <> User Then Return "-2"
				File.WriteAllBytes(Local, Convert.FromBase64String(Text(Call_, "byteContext")))
				State(Local).Holder = User
				Return "0"
			Case "webGetVersionID"
				Return If(There, CStr(Current.Version), "-1")
			Case "webDeleteVersions"
				If Not There Then Return "false"
				Dim Removed As Boolean = False
				For Number As Integer = CInt(Text(Call_, "nVerStart")) To CInt(Text(Call_, "nVerEnd"))
					If Number <> Current.Version AndAlso Current.Versions.Remove(Number) Then Removed = True
				Next
				Return If(Removed, "true", "false")
			Case "webGetFieldList"
				If Not There Then Return "-1"
				Dim Count As Integer = 0
				For Each Value As String In New String() {Current.Versions(Current.Version), Current.Title, Current.Keywords, Current.Description}
					If Value <> "" Then Count += 1
				Next
				Return CStr(Count)
			Case "Publish"
				If Not There Then Return "-3"
				If Current.Holder <> "" Then Return "-2"
				Return "0"
		End Select
		Return Nothing
	End Function
End Module
