Partial Class CatFolderDlgA
#Region "Windows フォーム デザイナで生成されたコード "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CatFolderDlgA))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.CategoryName = New System.Windows.Forms.TextBox
		Me.CancelButton_Renamed = New System.Windows.Forms.Button
		Me.OKButton = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'CategoryName
		'
		Me.CategoryName.AcceptsReturn = True
		Me.CategoryName.AutoSize = False
		Me.CategoryName.BackColor = System.Drawing.SystemColors.Window
		Me.CategoryName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.CategoryName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CategoryName.Location = New System.Drawing.Point(8, 22)
		Me.CategoryName.MaxLength = 0
		Me.CategoryName.Name = "CategoryName"
		Me.CategoryName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CategoryName.Size = New System.Drawing.Size(177, 17)
		Me.CategoryName.TabIndex = 0
		Me.CategoryName.Text = ""
		'
		'CancelButton_Renamed
		'
		Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
		Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CancelButton_Renamed.Location = New System.Drawing.Point(192, 44)
		Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
		Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CancelButton_Renamed.Size = New System.Drawing.Size(65, 16)
		Me.CancelButton_Renamed.TabIndex = 2
		Me.CancelButton_Renamed.Text = "ｷｬﾝｾﾙA"
		'
		'OKButton
		'
		Me.OKButton.BackColor = System.Drawing.SystemColors.Control
		Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OKButton.Location = New System.Drawing.Point(192, 22)
		Me.OKButton.Name = "OKButton"
		Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OKButton.Size = New System.Drawing.Size(65, 16)
		Me.OKButton.TabIndex = 1
		Me.OKButton.Text = "作成A"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 7)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(153, 16)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "新規"
		'
		'CatFolderDlgA
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(261, 63)
		Me.Controls.Add(Me.CategoryName)
		Me.Controls.Add(Me.CancelButton_Renamed)
		Me.Controls.Add(Me.OKButton)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(184, 250)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "CatFolderDlgA"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents CategoryName As System.Windows.Forms.TextBox
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
#End Region 
End Class
