Partial Class CategoryDlgA
#Region "Windows フォーム デザイナによって生成されたコード "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CategoryDlgA))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.DeleteButton = New System.Windows.Forms.Button
		Me.TreeView1 = New AxComctlLib.AxTreeView
		Me.CreateButton = New System.Windows.Forms.Button
		Me.CancelButton_Renamed = New System.Windows.Forms.Button
		Me.OKButton = New System.Windows.Forms.Button
		CType(Me.TreeView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.DeleteButton.BackColor = System.Drawing.SystemColors.Control
		Me.DeleteButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.DeleteButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DeleteButton.Location = New System.Drawing.Point(440, 66)
		Me.DeleteButton.Name = "DeleteButton"
		Me.DeleteButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.DeleteButton.Size = New System.Drawing.Size(65, 24)
		Me.DeleteButton.TabIndex = 2
		Me.DeleteButton.Text = "削除A"
		Me.TreeView1.Location = New System.Drawing.Point(8, 7)
		Me.TreeView1.Name = "TreeView1"
		Me.TreeView1.OcxState = CType(resources.GetObject("TreeView1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.TreeView1.Size = New System.Drawing.Size(425, 238)
		Me.TreeView1.TabIndex = 4
		Me.CreateButton.BackColor = System.Drawing.SystemColors.Control
		Me.CreateButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.CreateButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CreateButton.Location = New System.Drawing.Point(440, 37)
		Me.CreateButton.Name = "CreateButton"
		Me.CreateButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CreateButton.Size = New System.Drawing.Size(65, 23)
		Me.CreateButton.TabIndex = 1
		Me.CreateButton.Text = "作成A"
		Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
		Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CancelButton_Renamed.Location = New System.Drawing.Point(440, 96)
		Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
		Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CancelButton_Renamed.Size = New System.Drawing.Size(65, 23)
		Me.CancelButton_Renamed.TabIndex = 3
		Me.CancelButton_Renamed.Text = "ｷｬﾝｾﾙA"
		Me.OKButton.BackColor = System.Drawing.SystemColors.Control
		Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OKButton.Location = New System.Drawing.Point(440, 7)
		Me.OKButton.Name = "OKButton"
		Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OKButton.Size = New System.Drawing.Size(65, 23)
		Me.OKButton.TabIndex = 0
		Me.OKButton.Text = "選択A"
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(516, 258)
		Me.Controls.Add(DeleteButton)
		Me.Controls.Add(TreeView1)
		Me.Controls.Add(CreateButton)
		Me.Controls.Add(CancelButton_Renamed)
		Me.Controls.Add(OKButton)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(184, 250)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "CategoryDlgA"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		CType(Me.TreeView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
	Public WithEvents DeleteButton As System.Windows.Forms.Button
	Public WithEvents TreeView1 As AxComctlLib.AxTreeView
	Public WithEvents CreateButton As System.Windows.Forms.Button
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
#End Region 
End Class
