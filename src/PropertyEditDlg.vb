Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Edits one text property; the result goes back to the ProfileDlg through its OKFlag and
''' EditData.
''' </summary>
Friend Class PropertyEditDlg
	Inherits System.Windows.Forms.Form
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As PropertyEditDlg
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As PropertyEditDlg
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New PropertyEditDlg()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As PropertyEditDlg)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
	Private ParentClass As ProfileDlg

	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		ParentClass.OKFlag = False
		Me.Hide()
	End Sub

	Private Sub PropertyEditDlg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		OKButton.Text = VB6.LoadResString(108)
		CancelButton_Renamed.Text = VB6.LoadResString(107)
	End Sub

	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		ParentClass.OKFlag = True
		ParentClass.EditData = Text1.Text
		Me.Hide()
	End Sub

	''' <summary>
	''' Must run before the dialog is shown: the caption is the property's name, the label its
	''' description, and the text box starts with its value.
	''' </summary>
	Sub SetData(ByVal Parent_Renamed As ProfileDlg, ByVal PropertyName As String, ByVal Value As String, ByVal Description As String)
		ParentClass = Parent_Renamed
		DefInstance.Text = PropertyName
		Label1.Text = Description
		Text1.Text = Value
	End Sub
End Class
