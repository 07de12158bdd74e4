' Stand-in for the document portal server that TorriVio talks to, which is not to be had here:
' an HTTP server on localhost, port 80, with Basic authentication, serving the ConnectService web
' service and each personal site's Lists web service over a folder of files.
'   PortalServer ROOT USERS
' ROOT/<user>/<library>/<folders>/<files> is <user>'s personal site at
' http://localhost/personal/<user>/...; USERS holds one line a user, DOMAIN\user:password (the
' domain may be empty). File bytes live on disk; check-outs, versions and properties live in
' memory for the server's run.
Imports System.Net

Module Program
	Friend Root As String
	Private ReadOnly Users As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
	Private ReadOnly Passwords As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

	Function Main(ByVal Args() As String) As Integer
		If Args.Length <> 2 Then
			Console.Error.WriteLine("usage: PortalServer ROOT USERS")
			Return 2
		End If
		Root = Path.GetFullPath(Args(0))
		For Each Line As String In File.ReadAllLines(Args(1))
			Dim Colon As Integer = Line.IndexOf(":"c)
			If Colon < 0 Then Continue For
			Dim Account As String = Line.Substring(0, Colon).TrimStart("\"c)
			Dim Name As String = Account.Substring(Account.IndexOf("\"c) + 1)
			Users(Name) = Account
			Passwords(Name) = Line.Substring(Colon + 1)
		Next
		Dim Listener As New HttpListener()
		Listener.Prefixes.Add("http://localhost:80/")
		Listener.Start()
		Console.WriteLine("Portal server on http://localhost/ serving " & Root)
		Do
			Dim Context As HttpListenerContext = Listener.GetContext()
			Try
				Serve(Context)
			Catch Problem As Exception
				Console.Error.WriteLine(Problem.ToString())
				Reply(Context, 500, "text/plain", Problem.Message)
			End Try
		Loop
	End Function

	''' <summary>The account (DOMAIN\user, or user) whose Basic credentials came with the request.</summary>
	Private Function Account(ByVal Context As HttpListenerContext) As String
		Dim Header As String = Context.Request.Headers("Authorization")
		If Header Is Nothing OrElse Not Header.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase) Then Return Nothing
		Dim Pair As String = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(Header.Substring(6).Trim()))
		Dim Colon As Integer = Pair.IndexOf(":"c)
		If Colon < 0 Then Return Nothing
		Dim Login As String = Pair.Substring(0, Colon)
		Dim Name As String = Login.Substring(Login.IndexOf("\"c) + 1)
		Dim Known As String = Nothing
		If Passwords.TryGetValue(Name, Known) AndAlso Known = Pair.Substring(Colon + 1) Then Return Users(Name)
		Return Nothing
	End Function

	Private Sub Serve(ByVal Context As HttpListenerContext)
		Dim User As String = Account(Context)
		If User Is Nothing Then
			Context.Response.AddHeader("WWW-Authenticate", "Basic realm=""portal""")
			Reply(Context, 401, "text/plain", "Unauthorized")
			Return
		End If
		Dim Sent As String = Uri.UnescapeDataString(Context.Request.Url.AbsolutePath)
		Dim Address As String = Sent.ToLowerInvariant()
		Dim Request As New XmlDocument()
		Request.Load(Context.Request.InputStream)
		Dim Call_ As XmlElement = Request.GetElementsByTagName("Body", "http://schemas.xmlsoap.org/soap/envelope/")(0).FirstChild
		Dim Result As String
		If Address = "/_vti_bin/connectservice.asmx" Then
			Result = ConnectService.Answer(Call_, User)
		ElseIf Address.StartsWith("/personal/") AndAlso Address.EndsWith("/_vti_bin/lists.asmx") Then
			Result = ListsService.Answer(Call_, Sent.Split("/"c)(2))
		Else
			Reply(Context, 404, "text/plain", "Not found")
			Return
		End If
		If Result Is Nothing Then
			Reply(Context, 500, "text/xml; charset=utf-8", Envelope("<soap:Fault><faultcode>soap:Client</faultcode><faultstring>Unknown method " & Call_.LocalName & "</faultstring></soap:Fault>"))
		Else
			Reply(Context, 200, "text/xml; charset=utf-8", Envelope("<" & Call_.LocalName & "Response xmlns=""" & Call_.NamespaceURI & """><" & Call_.LocalName & "Result>" & Result & "</" & Call_.LocalName & "Result></" & Call_.LocalName & "Response>"))
		End If
	End Sub

	Private Function Envelope(ByVal Body As String) As String
		Return "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" & Body & "</soap:Body></soap:Envelope>"
	End Function

	Private Sub Reply(ByVal Context As HttpListenerContext, ByVal Status As Integer, ByVal ContentType As String, ByVal Text As String)
		Dim Bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(Text)
		Context.Response.StatusCode = Status
		Context.Response.ContentType = ContentType
		Context.Response.ContentLength64 = Bytes.Length
		Context.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
		Context.Response.Close()
	End Sub

	''' <summary>
	''' The folder or file on disk that a site address names: http://HOST/personal/USER/PATH is
	''' ROOT/USER/PATH. Nothing for any other address.
	''' </summary>
	Friend Function LocalPath(ByVal Address As String) As String
		Dim Parsed As Uri = Nothing
		If Not Uri.TryCreate(Address, UriKind.Absolute, Parsed) Then Return Nothing
		Dim Parts() As String = Uri.UnescapeDataString(Parsed.AbsolutePath).Trim("/"c).Split("/"c)
		If Parts.Length < 2 OrElse Parts(0) <> "personal" Then Return Nothing
		Return Path.Combine(Root, String.Join(Path.DirectorySeparatorChar, Parts, 1, Parts.Length - 1))
	End Function
End Module
