' Lets the user pick a workspace from a tree and stores its key on a ConnectTahoe object. SetData
' must run first: it keeps the connection and server objects, clears SelectFlag and disables OK.
' Clicking a node other than a "server" node enables OK. OK sets SelectFlag and copies the node
' key. Both buttons hide the dialog and clear the tree.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class WorkspaceDlgA
	Inherits System.Windows.Forms.Form
	
	Private ConnectObject As ConnectTahoe
	Private ServerClass As ServerClass1
	Private oObj As ComctlLib.Node
	Private Nodx As ComctlLib.Node

	
	Public Sub SetData(ByVal Connect As ConnectTahoe, ByVal Server As ServerClass1, ByRef Treenodx As ComctlLib.Node)
		ConnectObject = Connect
		ServerClass = Server
        ServerClass.SelectFlag = False
        Nodx = Treenodx
        OKButton.Enabled = False
    End Sub
	
	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		Me.Hide()
		Me.TreeView1.Nodes.Clear()

	End Sub

	Private Sub WorkspaceDlgA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = LoadResString(111)

        OKButton.Text = LoadResString(108)
        CancelButton_Renamed.Text = LoadResString(107)


    End Sub
	
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		oObj = TreeView1.SelectedItem
        ServerClass.SelectFlag = True
		' Unlike the folder dialog, the node key is used whole as the workspace name, with no
		' splitting.
		ConnectObject.SelectWorkspace = oObj.Key
		Me.Hide()
        Me.TreeView1.Nodes.Clear()


	End Sub
	
	Private Sub TreeView1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TreeView1.ClickEvent
		oObj = TreeView1.SelectedItem
		' Any node whose image is not "server" can be chosen as a workspace.
		If oObj.Image <> "server" Then
			OKButton.Enabled = True
        Else
            OKButton.Enabled = False
        End If
    End Sub
End Class
