' Lets the user pick a workspace or a folder inside one from a tree and writes the choice back to
' a ConnectTahoe object. SetData must run before the dialog is used: it stores the connection and
' server objects, disables OK and clears the server's SelectFlag. Clicking a node enables OK for
' any node except a "server" one. OK splits the node key into workspace and folder, sets
' SelectFlag, then hides the dialog. Both OK and Cancel empty the tree.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class FolderDlgB
	Inherits System.Windows.Forms.Form
	
	Public strSelectFolder As String
	Private strWorkspace As String
	Private oObj As ComctlLib.Node
	Private ConnectObject As ConnectTahoe
	Private ServerClass As ServerClass1
    Private Nodx As ComctlLib.Node



    ''' <summary>
    ''' Cancel leaves SelectFlag at the False that SetData set.
    ''' </summary>
    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        Me.Hide()
        TreeView1.Nodes.Clear()
    End Sub
	
	Private Sub FolderDlgB_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = LoadResString(105)
        OKButton.Text = LoadResString(106)
        CancelButton_Renamed.Text = LoadResString(107)

    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Dim intPos As Short
        Dim strF As String
        oObj = TreeView1.SelectedItem
        ServerClass.SelectFlag = True
        ' A folder key such as "srv/ws/docs" loses "srv/" to give "ws/docs", then splits at the
        ' next slash into workspace "ws" and folder "docs".
        If oObj.Image <> "work" Then
            intPos = InStr(1, oObj.Key, "/", CompareMethod.Text)
            strF = VB.Right(oObj.Key, oObj.Key.Length - intPos)
            intPos = InStr(1, strF, "/", CompareMethod.Text)
            ConnectObject.SelectWorkspace = VB.Left(strF, intPos - 1)
            ConnectObject.SelectFolder = VB.Right(strF, Len(strF) - intPos)
        Else
            ' A "work" node's key is the workspace name itself, and the folder is left empty.
            ConnectObject.SelectFolder = ""
            ConnectObject.SelectWorkspace = oObj.Key
        End If

        Me.Hide()
        TreeView1.Nodes.Clear()
    End Sub
	
	Private Sub TreeView1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TreeView1.ClickEvent
		Dim oObj As ComctlLib.Node
		oObj = TreeView1.SelectedItem
		' Server nodes cannot be chosen, so OK stays disabled while one is selected.
		If oObj.Image = "server" Then
			OKButton.Enabled = False
		Else
			OKButton.Enabled = True
		End If
    End Sub

    Public Sub SetData(ByVal Connect As ConnectTahoe, ByVal Server As ServerClass1, ByVal Workspace As String, ByRef Treenodx As ComctlLib.Node)
        ' If any assignment raises an error, control jumps to the end and the fields after it are
        ' left unset.
        On Error GoTo SetDataEnd
        strWorkspace = Workspace
        ConnectObject = Connect
        ServerClass = Server

        OKButton.Enabled = False
        ServerClass.SelectFlag = False
        Nodx = Treenodx
SetDataEnd:

    End Sub
End Class
