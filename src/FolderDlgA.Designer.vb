Option Strict Off
Option Explicit On

Imports System.ComponentModel


Partial Class FolderDlgA
#Region "Windows フォーム デザイナ サポート コード "
#Region "Windows フォーム デザイナ サポート コード "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	'表示/編集には、Windows フォーム デザイナ を必要とします。
	'Windows フォーム デザイナ を使用して変更してください。
	'コード エディタを使って変更しないでください。
	Public WithEvents TreeView1 As AxComctlLib.AxTreeView
	Public WithEvents DeleteButton As System.Windows.Forms.Button
	Public WithEvents CreateButton As System.Windows.Forms.Button
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents ImageList1 As AxComctlLib.AxImageList
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'変更するには、Windows フォーム デザイナを使用します。
	'コード エディタは使用しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FolderDlgA))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.TreeView1 = New AxComctlLib.AxTreeView
Me.DeleteButton = New System.Windows.Forms.Button
Me.CreateButton = New System.Windows.Forms.Button
Me.CancelButton_Renamed = New System.Windows.Forms.Button
Me.OKButton = New System.Windows.Forms.Button
Me.ImageList1 = New AxComctlLib.AxImageList
CType(Me.TreeView1, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.ImageList1, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'TreeView1
'
Me.TreeView1.Location = New System.Drawing.Point(8, 8)
Me.TreeView1.Name = "TreeView1"
Me.TreeView1.OcxState = CType(resources.GetObject("TreeView1.OcxState"), System.Windows.Forms.AxHost.State)
Me.TreeView1.Size = New System.Drawing.Size(425, 257)
Me.TreeView1.TabIndex = 4
'
'DeleteButton
'
Me.DeleteButton.BackColor = System.Drawing.SystemColors.Control
Me.DeleteButton.Cursor = System.Windows.Forms.Cursors.Default
Me.DeleteButton.ForeColor = System.Drawing.SystemColors.ControlText
Me.DeleteButton.Location = New System.Drawing.Point(440, 72)
Me.DeleteButton.Name = "DeleteButton"
Me.DeleteButton.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.DeleteButton.Size = New System.Drawing.Size(65, 25)
Me.DeleteButton.TabIndex = 2
Me.DeleteButton.Text = "削除A"
'
'CreateButton
'
Me.CreateButton.BackColor = System.Drawing.SystemColors.Control
Me.CreateButton.Cursor = System.Windows.Forms.Cursors.Default
Me.CreateButton.ForeColor = System.Drawing.SystemColors.ControlText
Me.CreateButton.Location = New System.Drawing.Point(440, 40)
Me.CreateButton.Name = "CreateButton"
Me.CreateButton.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.CreateButton.Size = New System.Drawing.Size(65, 25)
Me.CreateButton.TabIndex = 1
Me.CreateButton.Text = "作成A"
'
'CancelButton_Renamed
'
Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
Me.CancelButton_Renamed.Location = New System.Drawing.Point(440, 104)
Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.CancelButton_Renamed.Size = New System.Drawing.Size(65, 25)
Me.CancelButton_Renamed.TabIndex = 3
Me.CancelButton_Renamed.Text = "ｷｬﾝｾﾙA"
'
'OKButton
'
Me.OKButton.BackColor = System.Drawing.SystemColors.Control
Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
Me.OKButton.Location = New System.Drawing.Point(440, 8)
Me.OKButton.Name = "OKButton"
Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.OKButton.Size = New System.Drawing.Size(65, 25)
Me.OKButton.TabIndex = 0
Me.OKButton.Text = "選択A"
'
'ImageList1
'
Me.ImageList1.Enabled = True
Me.ImageList1.Location = New System.Drawing.Point(456, 192)
Me.ImageList1.Name = "ImageList1"
Me.ImageList1.OcxState = CType(resources.GetObject("ImageList1.OcxState"), System.Windows.Forms.AxHost.State)
Me.ImageList1.Size = New System.Drawing.Size(38, 38)
Me.ImageList1.TabIndex = 5
'
'FolderDlgA
'
Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(518, 275)
Me.Controls.Add(Me.TreeView1)
Me.Controls.Add(Me.DeleteButton)
Me.Controls.Add(Me.CreateButton)
Me.Controls.Add(Me.CancelButton_Renamed)
Me.Controls.Add(Me.OKButton)
Me.Controls.Add(Me.ImageList1)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Location = New System.Drawing.Point(184, 250)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "FolderDlgA"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
CType(Me.TreeView1, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.ImageList1, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)

End Sub
#End Region 
#End Region 
End Class
