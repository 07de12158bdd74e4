' Folder-picking dialog built on a tree view, with a VB6-style shared default instance. A caller
' passes its connection and server objects through SetData, which clears the server's selection
' flag and disables OK, Create and Delete. Clicking a node enables the buttons that suit it. OK
' writes the chosen folder into the connection object and sets the flag before hiding; Cancel only
' hides, so the flag stays False and the caller can tell the two outcomes apart.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility

Friend Class FolderDlgA
	Inherits System.Windows.Forms.Form
	
	Private Shared m_vb6FormDefInstance As FolderDlgA
	''' <summary>
	''' True only while the DefInstance getter is constructing a form, so the constructor registers
	''' that new form as the default.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean
	
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				' A form built outside the getter becomes the default only if its type declares
				' the program entry point; the Catch swallows failures such as the assembly having
				' no entry point.
				Try
					'スタートアップ フォームの場合、最初のインスタンスを既定インスタンスにする
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		InitializeComponent()
	End Sub
	
	Public Shared Property DefInstance() As FolderDlgA
		Get
			' A disposed default is replaced. Closing the dialog therefore yields a fresh form on
			' the next access, while hiding it keeps the same one.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New FolderDlgA()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As FolderDlgA)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Dim strWorkspace As String
	Dim oObj As ComctlLib.Node
	Dim User As String
	''' <summary>
	''' OK writes its result into ConnectObject and ServerClass, so SetData must run before OK can
	''' be clicked.
	''' </summary>
	Dim ConnectObject As ConnectTahoe
	Dim ServerClass As ServerClass1
    Dim Nodx As ComctlLib.Node
	
	Public OKFlag As Boolean
	
	Public FolderText As String
	
	Private Sub Command1_Click()
		
		oObj = TreeView1.SelectedItem
		
	End Sub
	
	''' <summary>
	''' Hides without touching ServerClass.SelectFlag, which SetData left False, so the caller sees
	''' no selection.
	''' </summary>
	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		
		Me.Hide()
		
	End Sub
	
	Private Sub CreateButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CreateButton.Click
	End Sub
	
	Private Sub DeleteButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DeleteButton.Click
		
	End Sub
	
	Private Sub FolderDlgA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		oObj = TreeView1.SelectedItem
        Me.Text = VB6.LoadResString(105)
        OKButton.Text = VB6.LoadResString(108)
        CancelButton_Renamed.Text = VB6.LoadResString(107)
        CreateButton.Text = VB6.LoadResString(122)
        DeleteButton.Text = VB6.LoadResString(123)

    End Sub
	
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		
		Dim Prof As Short
		oObj = TreeView1.SelectedItem
		ServerClass.SelectFlag = True
		' Everything after the first slash in the node key becomes the selected folder. Example:
		' key "ws/docs/a" gives Prof 3 and Right(key, 9 - 3) = "docs/a"; a key with no slash gives
		' Prof 0 and the whole key.
		Prof = InStr(1, oObj.Key, "/", CompareMethod.Text)
		ConnectObject.SelectFolder = Microsoft.VisualBasic.Right(oObj.Key, Len(oObj.Key) - Prof)
		Me.Hide()
		
	End Sub
	
	Private Sub TreeView1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TreeView1.ClickEvent
		oObj = TreeView1.SelectedItem
		CreateButton.Enabled = True
		' Create is enabled for every clicked node. OK and Delete are enabled only when the node's
		' image key is not "work".
		If oObj.Image <> "work" Then
            OKButton.Enabled = True
            DeleteButton.Enabled = True
        Else
            OKButton.Enabled = False
            DeleteButton.Enabled = False
        End If
		
	End Sub
	
	
	Public Sub SetData(ByVal Connect As ConnectTahoe, ByVal Server As ServerClass1, ByVal Workspace As String, ByRef Treenodx As ComctlLib.Node)
		strWorkspace = Workspace
		ConnectObject = Connect
		ServerClass = Server
		ServerClass.SelectFlag = False
		Nodx = Treenodx
		' These states are set on DefInstance, so they reach this form only when it is the default
		' instance.
		DefInstance.OKButton.Enabled = False
		DefInstance.CreateButton.Enabled = False
		DefInstance.CancelButton_Renamed.Enabled = True
		DefInstance.DeleteButton.Enabled = False
	End Sub
End Class
