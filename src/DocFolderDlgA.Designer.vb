Option Strict Off
Option Explicit On
Partial Class DocFolderDlgA
#Region "Windows フォーム デザイナによって生成されたコード "
	Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'スタートアップ フォームの場合、既定のインスタンスとして設定します。
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		InitializeComponent()
	End Sub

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
	Public WithEvents FolderName As System.Windows.Forms.TextBox
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents FolderLabel1 As System.Windows.Forms.Label
	
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DocFolderDlgA))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FolderName = New System.Windows.Forms.TextBox
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.OKButton = New System.Windows.Forms.Button
        Me.FolderLabel1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'FolderName
        '
        Me.FolderName.AcceptsReturn = True
        Me.FolderName.AutoSize = False
        Me.FolderName.BackColor = System.Drawing.SystemColors.Window
        Me.FolderName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FolderName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FolderName.Location = New System.Drawing.Point(8, 30)
        Me.FolderName.MaxLength = 0
        Me.FolderName.Name = "FolderName"
        Me.FolderName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FolderName.Size = New System.Drawing.Size(177, 16)
        Me.FolderName.TabIndex = 0
        Me.FolderName.Text = ""
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(192, 30)
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelButton_Renamed.Size = New System.Drawing.Size(65, 15)
        Me.CancelButton_Renamed.TabIndex = 2
        Me.CancelButton_Renamed.Text = "ｷｬﾝｾﾙA"
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(192, 7)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(65, 16)
        Me.OKButton.TabIndex = 1
        Me.OKButton.Text = "作成A"
        '
        'FolderLabel1
        '
        Me.FolderLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.FolderLabel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.FolderLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FolderLabel1.Location = New System.Drawing.Point(8, 15)
        Me.FolderLabel1.Name = "FolderLabel1"
        Me.FolderLabel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FolderLabel1.Size = New System.Drawing.Size(113, 15)
        Me.FolderLabel1.TabIndex = 3
        Me.FolderLabel1.Text = "新規"
        '
        'DocFolderDlgA
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(261, 48)
        Me.Controls.Add(Me.FolderName)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.FolderLabel1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DocFolderDlgA"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
