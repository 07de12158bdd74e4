' Progress-style dialog that carries out a server operation from its timer. SetData prepares an
' "open" and SetData2 a "save" with folder, local folder and file name. When Timer1 ticks, the
' stored mode picks ServerClass.ConnectOpen or SaveFile, the result lands in
' ServerClass.TimerResult, and the form hides itself. One of the SetData methods must run before
' the timer fires, since the tick reads ServerClass and the stored mode.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Friend Class ConnectDialog
	Inherits System.Windows.Forms.Form
	
	Private Shared m_vb6FormDefInstance As ConnectDialog
	Private Shared m_InitializingDefInstance As Boolean
	
	Dim ServerClass As ServerClass1
	Dim DialogMode As String
	Dim m_Folder As String
	Dim m_LocalFolder As String
	Dim m_File As String
	
	Public Sub New()
		MyBase.New()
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
	
	Public Shared Property DefInstance() As ConnectDialog
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New ConnectDialog()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Private Sub ConnectDialog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
	End Sub
	
	Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
		' Stopping the timer first makes each enabling run the operation once. A mode other than
		' "open" or "save" just hides the form with TimerResult untouched.
		Timer1.Enabled = False
        If DialogMode = "open" Then
            ServerClass.TimerResult = ServerClass.ConnectOpen
        ElseIf DialogMode = "save" Then
            ServerClass.TimerResult = ServerClass.SaveFile(m_Folder, m_LocalFolder, m_File)
        End If

		Me.Hide()
	End Sub
	
	
	Public Sub SetData(ByVal Server As ServerClass1, ByVal Mode As String)
		ServerClass = Server
		DialogMode = Mode
		' Captions are written on the default instance, not necessarily on Me. A second label line
		' is added only when resource 148 isn't the literal text "NULL".
		ConnectDialog.DefInstance.Text = LoadResString(128)
		ConnectDialog.DefInstance.Label1.Text = LoadResString(101)
		If LoadResString(148) <> "NULL" Then
			ConnectDialog.DefInstance.Label1.Text = ConnectDialog.DefInstance.Label1.Text + vbCrLf & LoadResString(148)
		End If
	End Sub
	
	Public Sub SetData2(ByVal Server As ServerClass1, ByVal Mode As String, ByVal Folder As String, ByVal LocalFolder As String, ByVal File As String)
		ServerClass = Server
		DialogMode = Mode
		' These three values are read only by the save branch of Timer1_Tick.
		m_Folder = Folder
		m_LocalFolder = LocalFolder
		m_File = File
        ConnectDialog.DefInstance.Text = LoadResString(143)
        ConnectDialog.DefInstance.Label1.Text = LoadResString(142)

	End Sub
End Class
