' A dialog asks for a folder name and reports the outcome through FolderDlgA.DefInstance's OKFlag
' and FolderText, not through its own fields. A caller passes the connection, server and starting
' name to SetData, then shows the form. OK accepts the name only if NameCheck passes. Both OK and
' Cancel hide the form rather than close it, so DefInstance keeps returning the same undisposed
' form.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility.VB6
Friend Class DocFolderDlgA
	Inherits System.Windows.Forms.Form
    Private oObj As ConnectTahoe
    Private ServerClass As ServerClass1

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        ' Cancel reports failure and also blanks FolderText, so no earlier name is left for the
        ' caller to read.
        FolderDlgA.DefInstance.OKFlag = False
        FolderDlgA.DefInstance.FolderText = ""
        Me.Hide()
    End Sub


    Private Sub FolderName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FolderName.TextChanged
        If Len(FolderName.Text) > 0 Then
            OKButton.Enabled = True
        Else
            OKButton.Enabled = False
        End If
    End Sub

    Private Sub FolderName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles FolderName.KeyPress
        Dim c As Short = Asc(eventArgs.KeyChar)

        ' Enter submits only while OK is enabled, that is, while the name is non-empty.
        If c = 13 And OKButton.Enabled Then
            'エンターキーにてＯＫボタンを実行
            OKButton_Click(OKButton, New System.EventArgs())
        End If
        ' A NUL character is marked handled, so the text box never receives it.
        If c = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub DocFolderDlgA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' A name given through SetData before the first showing can be confirmed as it is.
        OKButton.Enabled = Len(FolderName.Text) > 0

        DefInstance.Text = LoadResString(125)             'ﾌｫﾙﾀﾞ作成
        OKButton.Text = LoadResString(122)          '登録
        CancelButton_Renamed.Text = LoadResString(107)      '取消
        FolderLabel1.Text = LoadResString(141)
    End Sub

    ''' <summary>
    ''' Closing the window counts as not confirmed, though FolderText is left as it was.
    ''' </summary>
    Private Sub DocFolderDlgA_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        FolderDlgA.DefInstance.OKFlag = False
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Dim Msg As String

        ' A name that NameCheck rejects brings up the message, and the dialog stays open for
        ' correction.
        If Not NameCheck(FolderName.Text) Then
            '文書またはフォルダに\/:*?<>｜が含まれています。書庫名に%を使用することはできません。

            Msg = Replace(LoadResString(117), "%", LoadResString(127))
            MsgBox(Msg, vbOKOnly Or vbExclamation, LoadResString(126))
            Exit Sub
        End If

        FolderDlgA.DefInstance.OKFlag = True
        FolderDlgA.DefInstance.FolderText = FolderName.Text
        Me.Hide()
    End Sub

	Private Shared m_vb6FormDefInstance As DocFolderDlgA
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As DocFolderDlgA
		Get
			' A disposed form cannot be shown again, so a fresh one is built in its place.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New DocFolderDlgA()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As DocFolderDlgA)
			m_vb6FormDefInstance = Value
		End Set
	End Property

    ''' <summary>
    ''' The connection and server are only stored here; nothing in this form reads them afterwards.
    ''' </summary>
    Public Sub SetData(ByVal Connect As ConnectTahoe, ByVal Server As ServerClass1, ByVal Name_Renamed As String)
        oObj = Connect
        ServerClass = Server

        FolderName.Text = Name_Renamed
    End Sub

End Class
