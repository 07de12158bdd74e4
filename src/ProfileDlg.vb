' A modal dialog for choosing a profile and editing the values of its properties. SetData has to
' run first: it stores the server object and the caller's profile and property arrays, and it
' fills the combo with usable profiles. Picking a profile lists that profile's properties, one row
' each with the name, a required or optional label and the current value. Change or a double-click
' opens an editor chosen by the property's Kind, and the result is read back from OKFlag and
' EditData. OK checks the required rows, writes every row's value back and sets SelectFlag to 1;
' Cancel sets it to 0.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class ProfileDlg
	Inherits System.Windows.Forms.Form
	'=========================================================================
	'  クラス名    ：ProfileDlg
	'
	'  機能        ：プロパティの設定ダイアログ
	'
	'  備考  　    ：None
	'=========================================================================

    Private Shared m_vb6FormDefInstance As ProfileDlg
    ''' <summary>
    ''' True only while DefInstance is building a form, so that the constructor registers that form
    ''' as the shared default instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

	''' <summary>
	''' Read after each editor dialog returns; when it is True, EditData replaces the value column
	''' of the selected row.
	''' </summary>
	Public OKFlag As Boolean '入力完了通知

    '-- ProfileDlg で定義されたグローバル変数 --
    Public EditData As String
    Dim ServerClass As ServerClass1
    Dim strWorkspace As String
    ''' <summary>
    ''' Both arrays come from SetData and are indexed from 0 to UBound; PropertyClass is searched by
    ''' name through SearchProperty.
    ''' </summary>
    Dim ProfileClass() As ProfileClass1
    Dim PropertyClass() As PropertyClass1

    Public Sub New()
        MyBase.New()
        ' Only one form becomes the default: either the one DefInstance is building or, failing
        ' that, one whose type is the startup type. Any exception from that lookup is ignored.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'スタートアップ フォームについては、最初に作成されたインスタンスが既定インスタンスになります。
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    Public Shared Property DefInstance() As ProfileDlg
        Get
            ' A disposed default form is replaced by a new one, so DefInstance never hands back a
            ' dead form.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New ProfileDlg
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As ProfileDlg)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        '<概要>ｷｬﾝｾﾙ為ﾀﾝ</概要>
        ServerClass.SelectFlag = 0
        ' Hide keeps the form and its data alive, so DefInstance still returns this same form
        ' afterwards.
        ServerClass.ErrorCode = 0
        Me.Hide()
    End Sub

    Private Sub ChangeButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChangeButton.Click
        Dim index As Short
        Dim Wndhwnd As Integer


        ' A row's text is the property name it was added with, and SearchProperty maps it to a
        ' PropertyClass index. A result of -1 means the name is unknown, and no editor opens.
        index = SearchProperty(ListView1.SelectedItem.Default)
        If index = -1 Then Exit Sub

        ' Text properties get a free-text editor with the name and description. List properties
        ' get a list editor when multivalued and a combo editor otherwise. Comment box properties
        ' get the comment editor. Any other Kind does nothing.
        Select Case PropertyClass(index).Kind
            Case "Text"
                PropertyEditDlg.DefInstance.SetData(Me, PropertyClass(index).PropertyName, CStr(ListView1.SelectedItem.SubItems(2)), PropertyClass(index).Description)
                ' Reading Handle creates the dialog's window, so a real handle reaches
                ' SetTopWindow before the dialog is shown modally.
                Wndhwnd = PropertyEditDlg.DefInstance.Handle.ToInt32
                SetTopWindow(Wndhwnd)
                PropertyEditDlg.DefInstance.ShowDialog()

                If OKFlag = True Then
                    ListView1.SelectedItem.SubItems(2) = EditData
                End If

                PropertyEditDlg.DefInstance.Close()

            Case "List"
                If PropertyClass(index).IsMultivalued Then
                    PropertyListDlg.DefInstance.SetData(Me, PropertyClass(index), CStr(ListView1.SelectedItem.SubItems(2)))
                    Wndhwnd = PropertyListDlg.DefInstance.Handle.ToInt32
                    SetTopWindow(Wndhwnd)
                    PropertyListDlg.DefInstance.ShowDialog()
                Else
                    PropertyCmbDlg.DefInstance.SetData(Me, PropertyClass(index), CStr(ListView1.SelectedItem.SubItems(2)))
                    Wndhwnd = PropertyCmbDlg.DefInstance.Handle.ToInt32
                    SetTopWindow(Wndhwnd)
                    PropertyCmbDlg.DefInstance.ShowDialog()
                End If

                If OKFlag = True Then
                    ListView1.SelectedItem.SubItems(2) = EditData
                End If

                ' The same test as above picks which of the two list editors to close.
                If PropertyClass(index).IsMultivalued Then
                    PropertyListDlg.DefInstance.Close()
                Else
                    PropertyCmbDlg.DefInstance.Close()
                End If

            Case "Comment box"
                PropertyCommentDlg.DefInstance.SetData(Me, PropertyClass(index), CStr(ListView1.SelectedItem.SubItems(2)))
                Wndhwnd = PropertyCommentDlg.DefInstance.Handle.ToInt32
                SetTopWindow(Wndhwnd)
                PropertyCommentDlg.DefInstance.ShowDialog()

                If OKFlag = True Then
                    ListView1.SelectedItem.SubItems(2) = EditData
                End If

                PropertyCommentDlg.DefInstance.Close()

        End Select


    End Sub

    Private Sub ComboProfile_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboProfile.SelectedIndexChanged
        Dim objItem As ComctlLib.ListItem
        Dim strProfile As String
        Dim i As Object
        Dim n As Short
        Dim index As Short


        strProfile = ComboProfile.Text()

        ' The inner loop reuses i and n, so the Exit Do after filling the list stops the outer
        ' search from going on with those changed counters.
        n = UBound(ProfileClass) + 1
        i = 0
        Do While n > i
            If ProfileClass(i).strProfile = strProfile Then

                Dim arrProperty() As String
                arrProperty = ProfileClass(i).GetPropertyArray

                n = UBound(arrProperty) + 1

                i = 0
                ' The list is cleared only when a profile with that name exists; otherwise the old
                ' rows stay.
                ListView1.ListItems.Clear()

                Do While n > i
                    index = SearchProperty(arrProperty(i))
                    ' An unknown property name stops filling before its row is added; rows added
                    ' so far stay in the list.
                    If index = -1 Then Exit Sub

                    ' Index 1 inserts each row at the top, so a profile list of (A, B, C) is shown
                    ' as C, B, A.
                    objItem = ListView1.ListItems.Add(1, , arrProperty(i))

                    ' The row key is the property URI. Column 1 holds resource string 120 for
                    ' required and 121 for optional, and OKButton_Click compares against 120 to
                    ' find required rows.
                    objItem.Key = PropertyClass(index).URI
                    If PropertyClass(index).IsRequired Then
                        objItem.SubItems(1) = VB6.LoadResString(120)
                    Else
                        objItem.SubItems(1) = VB6.LoadResString(121)
                    End If

                    objItem.SubItems(2) = PropertyClass(index).Value

                    i = i + 1
                Loop
                objItem = Nothing
                arrProperty = Nothing
                Exit Do
            End If
            i = i + 1
        Loop
    End Sub

    Private Function SearchProperty(ByVal Name_Renamed As String) As Short
        Dim i As Short
        Dim n As Object

        ' This is a linear search for an exact name match that returns the first index found. A
        ' runtime error inside the loop also returns -1, the same as not found.
        n = UBound(PropertyClass) + 1
        i = 0
        On Error GoTo ERROR_Renamed

        Do While n > i
            If PropertyClass(i).PropertyName = Name_Renamed Then
                SearchProperty = i
                Exit Function
            End If
            i = i + 1
        Loop

        SearchProperty = -1
        Exit Function
ERROR_Renamed:
        SearchProperty = -1

    End Function
    Private Sub ProfileDlg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ListView1.ColumnHeaders(1).Text = VB6.LoadResString(118)
        ListView1.ColumnHeaders(2).Text = VB6.LoadResString(145)
        ListView1.ColumnHeaders(3).Text = VB6.LoadResString(144)

        OKButton.Text = VB6.LoadResString(108)
        ChangeButton.Text = VB6.LoadResString(109)
        CancelButton_Renamed.Text = VB6.LoadResString(107)

        DefInstance.Text = VB6.LoadResString(110)
    End Sub

    Private Sub ListView1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListView1.ClickEvent
        ' Change is enabled only while the list has rows and the selected item is actually
        ' selected; each click works this out again.
        ChangeButton.Enabled = False
        If ListView1.ListItems.Count > 0 Then
            If ListView1.SelectedItem.Selected Then
                ChangeButton.Enabled = True
            End If
        End If
    End Sub

    Private Sub ListView1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListView1.DblClick
        If ChangeButton.Enabled Then
            ' A double-click takes the same path as the Change button, and only when that button
            ' is enabled.
            ChangeButton_Click(ChangeButton, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' The arrays are kept as the caller's own references, so the writes OKButton_Click makes to
    ''' PropertyClass land in the caller's property array.
    ''' </summary>
    Public Sub SetData(ByVal Server As ServerClass1, ByVal Workspace As String, ByVal arrProfile As Object, ByRef arrProperty As Object, ByVal bNewMode As Boolean)
        Dim Index As Short
        Dim indexMax As Short

        strWorkspace = Workspace

        '-- ServerClass のインスタンスの設定  --
        ServerClass = Server
        ' This starts at 0, so only OKButton_Click can leave it at 1.
        ServerClass.SelectFlag = 0

        '-- Profile 配列の設定  --
        ProfileClass = arrProfile

        '-- PropertyClass 配列の設定  --
        PropertyClass = arrProperty

        '-- 変更ボタンのDisable化 --
        ChangeButton.Enabled = False

        Index = 0
        indexMax = UBound(ProfileClass) + 1
        ' Only usable profiles are listed. New mode preselects the profile marked default, and
        ' otherwise the one marked set; if several match, the last one wins because each match
        ' sets Text again.
        Do While indexMax > Index
            If ProfileClass(Index).bUse = True Then
                Me.ComboProfile.Items.Add(ProfileClass(Index).strProfile)
                If bNewMode = True Then
                    If ProfileClass(Index).bDefault = True Then
                        Me.ComboProfile.Text = ProfileClass(Index).strProfile
                    End If
                Else
                    If ProfileClass(Index).bSet = True Then
                        Me.ComboProfile.Text = ProfileClass(Index).strProfile
                    End If
                End If
            End If
            Index = Index + 1
        Loop

    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Dim lvwItem As ComctlLib.ListItem
        Dim strItem As String
        Dim index As Short
        Dim i, n As Object


        ' ListItems is 1-based, so n is Count + 1 and the loop covers 1 to Count.
        n = ListView1.ListItems.Count + 1
        i = 1
        Do While n > i
            lvwItem = ListView1.ListItems(i)

            strItem = VB6.LoadResString(120)

            ' The first empty required value stops before any row is written.
            If lvwItem.SubItems(1) = strItem And lvwItem.SubItems(2) = "" Then
                ' Resource string 119 is a template in which % is replaced by the property name,
                ' for example giving a message that names the missing property.
                strItem = Replace(VB6.LoadResString(119), "%", lvwItem.Text)
                MsgBox((strItem), vbExclamation, lvwItem.Text)
                Exit Sub
            End If
            i = i + 1
        Loop

        ' Every required value is filled, so each row is written with Use set.
        i = 1
        Do While n > i
            lvwItem = ListView1.ListItems(i)
            ' Each row is mapped back to its PropertyClass entry by name. Properties with no row
            ' in the list are left unchanged.
            index = SearchProperty(lvwItem.Default)
            PropertyClass(index).Use = True
            PropertyClass(index).Value = lvwItem.SubItems(2)
            i = i + 1
        Loop

        lvwItem = Nothing

        ' 1 tells the caller that the dialog was accepted.
        ServerClass.SelectFlag = 1

        Me.Hide()
    End Sub

    Public Function SelectedURI() As String
        Dim index As Short
        Dim i As Object

        ' The combo text is matched against profile names and the first match's URI is returned;
        ' an empty string means no profile has that name.
        i = UBound(ProfileClass) + 1
        index = 0
        Do While i > index
            If ComboProfile.Text = ProfileClass(index).strProfile Then
                SelectedURI = ProfileClass(index).strURI
                Exit Function
            End If
            index = index + 1
        Loop
        SelectedURI = ""
    End Function
End Class
