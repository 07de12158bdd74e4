' A dialog that edits one property's value in a combo box and reports the result to a ProfileDlg.
' SetData must run first, because the handlers use the parent and record it stores. OK and Cancel
' set the parent's OKFlag and only hide the form, so it can be reused.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class PropertyCmbDlg
	Inherits System.Windows.Forms.Form
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As PropertyCmbDlg
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Returns one shared form, and builds a new one when none exists or the last one was disposed.
	''' The flag is True only while that constructor runs.
	''' </summary>
	Public Shared Property DefInstance() As PropertyCmbDlg
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New PropertyCmbDlg()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As PropertyCmbDlg)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
    Private ParentClass As ProfileDlg
    Private PropertyClass As PropertyClass1

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        ParentClass.OKFlag = False
        Me.Hide()
    End Sub

    Private Sub ComboBox1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Enter submits as if OK was clicked. For any other key, when IsRestricted is False the
        ' key is zeroed and swallowed, so typing is blocked.
        If KeyAscii = 13 Then   'Enter key
            OKButton_Click(OKButton, New System.EventArgs())
        Else
            If PropertyClass.IsRestricted = False Then
                KeyAscii = 0
            End If
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub PropertyCmbDlg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        OKButton.Text = VB6.LoadResString(108)
        CancelButton_Renamed.Text = VB6.LoadResString(107)
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Dim Msg As String

        ' A required property with empty text keeps the dialog open and leaves OKFlag unchanged.
        ' The message is resource 115 with % replaced by the property name.
        If PropertyClass.IsRequired And ComboBox1.Text = "" Then
            Msg = Replace(VB6.LoadResString(115), "%", PropertyClass.PropertyName)
            MsgBox(Msg, MsgBoxStyle.Exclamation, PropertyClass.PropertyName)
        Else
            ParentClass.OKFlag = True
            ParentClass.EditData = ComboBox1.Text
            Me.Hide()
        End If
    End Sub
	
	
	Sub SetData(ByVal Parent_Renamed As ProfileDlg, ByVal Class_Renamed As PropertyClass1, ByVal Value As String)
		Dim i As Short
		
		ParentClass = Parent_Renamed
		ComboBox1.Text = Value
		PropertyClass = Class_Renamed
		ComboBox1.Items.Clear()
		' Sets the caption on the shared instance, which is this form only if the caller got it
		' through DefInstance.
		DefInstance.Text = Class_Renamed.PropertyName
		If PropertyClass.DictionaryCount > 0 Then
			' Adds entries at indices 0 to DictionaryCount-1. A count of zero leaves the list
			' empty and keeps the text as passed.
			For i = 0 To PropertyClass.DictionaryCount - 1
				ComboBox1.Items.Add(PropertyClass.DictionaryValues(i))
				If PropertyClass.DictionaryValues(i) = Value Then
					ComboBox1.Text = Value
				End If
			Next 
		End If
	End Sub
End Class
