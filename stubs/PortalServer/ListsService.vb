' Part of the portal server stand-in: a personal site's Lists web service
' (/personal/<user>/_vti_bin/lists.asmx), with the two methods TorriVio calls.
Imports System.Security

Module ListsService
	''' <summary>The Result element's content for Call_ on User's site, or Nothing for an unknown method.</summary>
	Function Answer(ByVal Call_ As XmlElement, ByVal User As String) As String
		Dim Site As String = Path.Combine(Root, User)
		Dim Out As New System.Text.StringBuilder()
		Select Case Call_.LocalName
			Case "GetListCollection"
				' Each folder directly under the user's folder is a document library.
				Out.Append("<Lists>")
				For Each Library As String In Directory.GetDirectories(Site)
					Dim Name As String = SecurityElement.Escape(Path.GetFileName(Library))
					Out.Append("<List Title=""" & Name & """ BaseType=""1"" Hidden=""False"" DefaultViewUrl=""/personal/" & SecurityElement.Escape(User) & "/" & Name & "/Forms/AllItems.aspx""/>")
				Next
				Return Out.Append("</Lists>").ToString()
			Case "GetListItems"
				' The entries of the folder that queryOptions names, else of the library itself.
				Dim Folder As XmlNodeList = Call_.GetElementsByTagName("Folder")
				Dim Local As String
				If Folder.Count > 0 AndAlso Folder(0).InnerText <> "" Then
					Local = LocalPath(Folder(0).InnerText)
				Else
					Local = Path.Combine(Site, Call_.Item("listName", Call_.NamespaceURI).InnerText)
				End If
				Out.Append("<listitems xmlns:s=""uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882"" xmlns:dt=""uuid:C2F41010-65B3-11d1-A29F-00AA00C14882"" xmlns:rs=""urn:schemas-microsoft-com:rowset"" xmlns:z=""#RowsetSchema""><rs:data>")
				If Local IsNot Nothing AndAlso Directory.Exists(Local) Then
					Dim Id As Integer = 0
					For Each Entry As String In Directory.GetFileSystemEntries(Local)
						Id += 1
						Dim Reference As String = "personal/" & Entry.Substring(Root.Length + 1).Replace(Path.DirectorySeparatorChar, "/"c)
						Out.Append("<z:row ows_FSObjType=""" & Id & ";#" & If(Directory.Exists(Entry), "1", "0") & """ ows_FileLeafRef=""" & Id & ";#" & SecurityElement.Escape(Path.GetFileName(Entry)) & """ ows_FileRef=""" & Id & ";#" & SecurityElement.Escape(Reference) & """/>")
					Next
				End If
				Return Out.Append("</rs:data></listitems>").ToString()
		End Select
		Return Nothing
	End Function
End Module
