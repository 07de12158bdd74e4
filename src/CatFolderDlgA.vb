' Dialog that collects a category name and hands the outcome back to CategoryDlgA's default
' instance. A caller passes the connection, server and starting name through SetData, then shows
' the form. OK stays enabled only while the box holds text, and Enter acts as OK. OK runs
' NameCheck and, if it passes, writes OKFlag True and the name into CategoryDlgA; Cancel writes
' False and an empty name. Both only hide the form, so the same instance and its fields carry over
' to the next showing.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Friend Class CatFolderDlgA
	Inherits System.Windows.Forms.Form
	
	Private Shared m_vb6FormDefInstance As CatFolderDlgA
	Private Shared m_InitializingDefInstance As Boolean
	
	Dim oObj As ConnectTahoe
	Dim ServerClass As ServerClass1 'サーバクラス

	Public Sub New()
		MyBase.New()
		' The shared default becomes either the instance DefInstance is building or one whose type
		' declares the program's entry point; any failure while reading the entry point is
		' ignored.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		InitializeComponent()
	End Sub

	Public Shared Property DefInstance() As CatFolderDlgA
		Get
			' A disposed default is replaced by a fresh form, so callers never get a closed window
			' back.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New CatFolderDlgA()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set
			m_vb6FormDefInstance = Value
		End Set
	End Property

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        ' Clearing both values lets CategoryDlgA tell a cancel apart from a confirmed name.
        CategoryDlgA.DefInstance.OKFlag = False

        CategoryDlgA.DefInstance.CategoryText = ""

        Me.Hide()

    End Sub

    Private Sub CategoryName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CategoryName.TextChanged
        If Len(CategoryName.Text) > 0 Then
            OKButton.Enabled = True
        Else
            OKButton.Enabled = False
        End If

    End Sub

    Private Sub CategoryName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CategoryName.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' 13 is the Enter key, which runs the same path as clicking OK but only while OK is
        ' enabled, that is, while the box isn't empty.
        If KeyAscii = 13 And OKButton.Enabled = True Then
            OKButton_Click(OKButton, New System.EventArgs())
        End If
        ' A character code of 0 is marked handled so the text box ignores it.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub CatFolderDlgA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' A name given through SetData before the first showing can be confirmed as it is.
        OKButton.Enabled = Len(CategoryName.Text) > 0
        CatFolderDlgA.DefInstance.Text = LoadResString(129)
        OKButton.Text = LoadResString(122)
        CancelButton_Renamed.Text = LoadResString(107)
        Me.Label1.Text = LoadResString(140)
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        If NameCheck(CategoryName.Text) = False Then
            ' The % placeholder in resource 117 is filled with resource 131, which is also used as
            ' the message box title.
            Dim mes1 As String = Replace(LoadResString(117), "%", LoadResString(131))
            ' The dialog stays open for correction.
            MsgBox(mes1, vbOKOnly Or vbExclamation, LoadResString(131))
            Exit Sub
        Else
            CategoryDlgA.DefInstance.OKFlag = True
            CategoryDlgA.DefInstance.CategoryText = CategoryName.Text

            Me.Hide()
        End If
    End Sub

    Public Sub SetData(ByVal Connect As ConnectTahoe, ByVal Server As ServerClass1, ByVal Name_Renamed As String)
        ' OK is cleared first. Setting the text below re-enables it through TextChanged only when
        ' the new text differs from the old one and is non-empty.
        OKButton.Enabled = False
        oObj = Connect
        ServerClass = Server
        CategoryName.Text = Name_Renamed
    End Sub
End Class
