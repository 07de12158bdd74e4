' A checked-list dialog for choosing one or more values of a property. SetData loads the
' property's dictionary entries into List1 and checks those matching the stored value; stored
' values not in the dictionary are added as checked items. The user can add entries from Text1
' with the Add button or Enter. OK joins the checked items with commas into the parent's EditData
' and sets its OKFlag, while Cancel clears OKFlag. SetData must run before any button or key
' handler, because they read ParentClass and Property_Renamed, which only SetData assigns.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class PropertyListDlg
	Inherits System.Windows.Forms.Form
	
	Private ParentClass As ProfileDlg
	Private Property_Renamed As PropertyClass1

    ''' <summary>
    ''' Registers this instance as the shared default when DefInstance is creating it, or when this
    ''' form's type declares the assembly entry point. An exception from that check, such as a
    ''' missing entry point, is swallowed.
    ''' </summary>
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
	
	'-------------------------------------------------------------------------------
	'  データの設定
	'-------------------------------------------------------------------------------
	Public Sub SetData(ByVal Parent_Renamed As ProfileDlg, ByVal Class_Renamed As PropertyClass1, ByVal Value As String)
		Dim SelCount As Short
		Dim ValueArray() As Object
		Dim Flag As Boolean
		Dim ArrayCount As Object
		Dim Count As Object
		Dim ItemIndex As Object
		ParentClass = Parent_Renamed
		Text1.Text = ""
        ' Sets the caption on the shared default instance, not necessarily on Me.
        DefInstance.Text = Class_Renamed.PropertyName
		Property_Renamed = Class_Renamed
		' Add starts disabled because Text1 was just cleared; Text1_TextChanged re-enables it once
		' text is typed.
		AddButton.Enabled = False
		List1.Items.Clear()
		' 辞書がある場合辞書を読み込む
		If Class_Renamed.DictionaryCount > 0 Then
			Count = 0
			Do While Class_Renamed.DictionaryCount > Count
                List1.Items.Add(Class_Renamed.DictionaryValues(Count))
                Count = Count + 1
			Loop 
		End If
		' 値がある場合選択する
		If Value <> "" Then
			' UBound + 1 below is the part count when the array starts at zero.
			ValueArray = SetMultiValue(Value)
            ArrayCount = UBound(ValueArray) + 1      ' 登録されている数を記録
            SelCount = List1.Items.Count
            Count = 0
            Do While ArrayCount > Count
                ItemIndex = 0 : Flag = True
                ' The scan stops at the first matching item, so a value listed twice gets only its
                ' first copy checked. For example, with dictionary X, Y and stored parts Y, Z, Y
                ' is checked and Z is appended and checked.
                Do While SelCount > ItemIndex And Flag
                    If VB6.GetItemString(List1, ItemIndex) = ValueArray(Count) Then
                        List1.SetItemChecked(ItemIndex, True)
                        Flag = False
                    End If
                    ItemIndex = ItemIndex + 1
                Loop
                ' Empty parts are neither matched nor appended.
                If Flag And ValueArray(Count) <> "" Then
                    List1.Items.Add(ValueArray(Count))             ' 保存されていて辞書に無いものを表示
                    List1.SetItemChecked(List1.Items.Count - 1, True)
                End If
                Count = Count + 1
            Loop
        End If
    End Sub
	'-------------------------------------------------------------------------------
	'   項目の追加処理
	'-------------------------------------------------------------------------------
	Private Sub AddButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddButton.Click
		' 重複をチェックする
		If CheckExistName(Text1.Text) = False Then
			' 既存ではない
			List1.Items.Add((Text1.Text))
			' The newly appended item is the last one, so Count - 1 is its index.
			List1.SetItemChecked(List1.Items.Count - 1, True)
		Else
			' 既存である。既存である場合、名前の重複をチェックする
			If NameCheck(Text1.Text) = False Then
				Dim Target As String
				Dim Replacement As String
				Target = VB6.LoadResString(117) ' 使用できない名前です。”%”は使用できません。
				Replacement = VB6.LoadResString(118)
                ' Every "%" in resource string 117 is replaced by resource string 118.
                Target = Replace(Target, "%", Replacement)
				MsgBox(Target, MsgBoxStyle.OKOnly, VB6.LoadResString(116))      ' 同じ名前が登録されています
			End If
		End If
        Text1.Text = ""
    End Sub
	'-------------------------------------------------------------------------------
	'  キャンセル
	'-------------------------------------------------------------------------------
    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        ' The form is only hidden, not closed, so it can be shown again.
        ParentClass.OKFlag = False
        Me.Hide()
    End Sub

    Private Sub PropertyListDlg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        AddButton.Text = VB6.LoadResString(112)      '追加(&A)",
        OKButton.Text = VB6.LoadResString(108)      'OK(&A)",
        CancelButton_Renamed.Text = VB6.LoadResString(107)      'ｷｬﾝｾﾙ(&A)",
    End Sub
    '-------------------------------------------------------------------------------
    '  OKボタンが押された
    '-------------------------------------------------------------------------------
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Dim Text As String
        Dim Message As String
        Text = SelectedItem()
        ' A required property with nothing checked keeps the dialog open. Resource string 115 is
        ' shown with "%" replaced by the property name.
        If Text = "" And Property_Renamed.IsRequired = True Then
            ' 必須パラメータ
            Message = Replace((VB6.LoadResString(115)), "%", Property_Renamed.PropertyName)
            MsgBox(Message, MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Property_Renamed.PropertyName)
        Else
            ParentClass.EditData = Text
            ParentClass.OKFlag = True
            Me.Hide()
        End If
    End Sub
    '-------------------------------------------------------------------------------
    '  選択されている項目を抽出
    '-------------------------------------------------------------------------------
    Private Function SelectedItem() As String
        Dim Count As Short
        Dim List1Count As Object
        Dim Text As String

        ' Checked items are joined in list order with commas. For example, A checked, B unchecked
        ' and C checked gives "A,C". Nothing checked gives "".
        List1Count = List1.Items.Count
        Count = 0
        Text = ""
        Do While List1Count > Count
            If List1.GetItemChecked(Count) = True Then
                If Text = "" Then
                    Text = VB6.GetItemString(List1, Count)
                Else
                    Text = Text & "," & VB6.GetItemString(List1, Count)
                End If
            End If
            Count = Count + 1
        Loop
        SelectedItem = Text
    End Function

    Private Sub Text1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.TextChanged
        If Len(Text1.Text) > 0 Then
            AddButton.Enabled = True
        Else
            AddButton.Enabled = False
        End If
    End Sub

    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' For a read-only property, KeyAscii is zeroed, so every typed character is marked handled
        ' and Text1 cannot be edited by typing.
        If Property_Renamed.ReadOnly_Renamed Then
            KeyAscii = 0
            ' 読み込み専用の場合
        Else
            ' Enter (13) with non-empty text adds the text as a checked item unless it already
            ' exists, and clears the box either way. No warning is shown, unlike the Add button.
            If KeyAscii = 13 And Text1.Text <> "" Then
                If CheckExistName(Text1.Text) = False Then
                    ' 既存ではない
                    List1.Items.Add((Text1.Text))
                    List1.SetItemChecked((List1.Items.Count - 1), True)
                End If
                Text1.Text = ""
            End If
        End If

        ' Setting Handled stops the TextBox from processing the key.
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' Returns True when any item in List1 equals the name exactly, stopping at the first match.
    ''' </summary>
    Private Function CheckExistName(ByVal Name_Renamed As String) As Boolean
        Dim ItemCount As Object
        Dim ItemIndex As Short

        ItemCount = List1.Items.Count
        ItemIndex = 0
        Do While ItemCount > ItemIndex
            If VB6.GetItemString(List1, ItemIndex) = Name_Renamed Then
                CheckExistName = True
                Exit Function
            End If
            ItemIndex = ItemIndex + 1
        Loop
        CheckExistName = False
    End Function

#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As PropertyListDlg
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As PropertyListDlg
        Get
            ' Creates a fresh form when none exists or the last one was disposed. The flag is
            ' raised so that the constructor stores the new form as the default.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New PropertyListDlg
                m_InitializingDefInstance = False
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal value As PropertyListDlg)
            m_vb6FormDefInstance = value
        End Set
    End Property
#End Region
End Class
