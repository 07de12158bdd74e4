' A category picker form: SetData must be called before the form is used, because it stores the
' connection and server objects, disables the buttons and clears the server's SelectFlag. Clicking
' a tree node enables OK and Delete only when the node's image is not "root". OK copies the
' selected node's key, with slashes changed to colons, into the connection's SelectCategory and
' sets SelectFlag true. OK and Cancel both hide the form and clear the tree.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility.VB6

Friend Class CategoryDlgA
	Inherits System.Windows.Forms.Form
	Dim strWorkspace As String
	Dim oObj As ComctlLib.Node 
	Dim User As String
	Dim ConnectObject As ConnectTahoe 
	Dim ServerClass As ServerClass1 
	Dim Nodx As ComctlLib.Node 
	Public OKFlag As Boolean
	Public CategoryText As String
	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		Me.Hide()
		TreeView1.Nodes.Clear()
	End Sub

	Private Sub CreateButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CreateButton.Click
	End Sub

	Private Sub DeleteButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DeleteButton.Click
	End Sub

	Private Sub CategoryDlgA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The title and button captions are read from string resources at load time.
        CategoryDlgA.DefInstance.Text = LoadResString(132)

        CreateButton.Text = LoadResString(122)
        OKButton.Text = LoadResString(108)
        CancelButton_Renamed.Text = LoadResString(107)
        DeleteButton.Text = LoadResString(123)

	End Sub
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		oObj = TreeView1.SelectedItem
		ServerClass.SelectFlag = True
		' SelectFlag is set before the category is written, so a caller can tell OK from Cancel.
		' For example, a key of "a/b" is stored as "a:b".
		ConnectObject.SelectCategory = ChangeValue(oObj.Key)
		Me.Hide()
		TreeView1.Nodes.Clear()

	End Sub
	''' <summary>
	''' OKButton_Click uses ServerClass and ConnectObject, so both must be set here before OK is
	''' clicked.
	''' </summary>
	Public Sub SetData(ByVal Connect As ConnectTahoe, ByVal Server As ServerClass1, ByVal Workspace As String, ByRef Treenodx As ComctlLib.Node )
        OKButton.Enabled = False
        CreateButton.Enabled = False
        DeleteButton.Enabled = False
		strWorkspace = Workspace
		ConnectObject = Connect
		ServerClass = Server
		ServerClass.SelectFlag = False
		Nodx = Treenodx
	End Sub
	Private Function ChangeValue( ByVal Path As String ) As String
		Dim d As Short
		Dim i As Short
		d = 0
		' Each search starts at the last replaced position, which now holds a colon. This finds
		' every slash once. For example, "x/y/z" becomes "x:y:z".
		i = InStr(Path, "/")
		Do While i <> 0
			Mid(Path, i, 1) = ":"
			i = InStr(i, Path, "/")
		Loop
		ChangeValue = Path
	End Function


	Private Sub TreeView1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TreeView1.ClickEvent
		oObj = TreeView1.SelectedItem
		' Create stays enabled for any clicked node, including the root.
		If oObj.Image <> "root" Then
            OKButton.Enabled = True
            DeleteButton.Enabled = True
        Else
            OKButton.Enabled = False
            DeleteButton.Enabled = False
		End If
        CreateButton.Enabled = True
	End Sub
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try 
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As CategoryDlgA
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As CategoryDlgA
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' The flag makes the constructor take this new object as the shared default
				' instance.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New CategoryDlgA()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As CategoryDlgA)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
End Class
