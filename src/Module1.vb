' Shared helpers and module-level state: splitting comma-separated strings into arrays, counting
' array elements without raising errors, rejecting names with forbidden characters, checking the
' registry for an installed client product, and making a window topmost. Main records the start
' time and GetDebugID hands out increasing numbers from a counter kept in the module. The
' structures at the end are plain value types with no behaviour of their own.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Module Module1
	' 処理名 : SetMultiValue
	' 機能   : 複数行表示デリミタにより、配列化し、値挿入
	' 引数   : ByVal Target As String                       '対象文字列
	' 戻り値 : なし
	Public Function SetMultiValue(ByVal Target As String) As Object
		Dim i As Short
		Dim P As Short
		Dim Hairetu() As Object
		
		' An empty string or a lone comma yields a one-element array holding an empty string, so
		' the result always has at least element 0.
		If Target = "" Or Target = "," Then
			ReDim Preserve Hairetu(0)
			Hairetu(0) = ""
			SetMultiValue = VB6.CopyArray(Hairetu)
			Exit Function
		End If
		
		i = 0
		' Each pass stores the text before the next comma and keeps the rest; when no comma
		' remains, the remainder becomes the last element. Example: "a,b," stores "a", then "b",
		' then the empty remainder, so a trailing comma adds an empty last item.
		P = InStr(Target, ",")
		If P = 0 Then
			ReDim Preserve Hairetu(0)
			Hairetu(0) = Target
		End If
		
		Do While P
			ReDim Preserve Hairetu(i)
			Hairetu(i) = Left(Target, P - 1)
			i = i + 1
			Target = Right(Target, Len(Target) - P)
			P = InStr(Target, ",")
			If P = 0 Then
				ReDim Preserve Hairetu(i)
				Hairetu(i) = Target
			End If
		Loop 
		' The array is returned as a copy boxed in an Object.
		SetMultiValue = VB6.CopyArray(Hairetu)
	End Function
	
	' 処理名 : GetFieldValueSize
	' 機能   : フィールドの有効配列数を取得
	' 引数   : なし
	' 戻り値 : 配列数（Short）
	Public Function GetFieldValueSize(ByVal Dict As Object, ByVal URI As String) As Short
		' Dict is late bound, so any error, such as a missing field or a value that is not an
		' array, makes the count 0. UBound + 1 equals the element count only for arrays starting
		' at index 0.
		On Error GoTo ErrorFuncEnd
		GetFieldValueSize = UBound(Dict.Fields(URI).Value) + 1
		Exit Function
ErrorFuncEnd: 
		GetFieldValueSize = 0
		Exit Function
	End Function
	
	Public Function GetVariantValueSize(ByVal Temp As Object) As Short
		' Same rule for a value passed directly: 0 when UBound fails on Temp, otherwise its upper
		' bound plus one.
		On Error GoTo ErrorFuncEnd
		GetVariantValueSize = UBound(Temp) + 1
		Exit Function
ErrorFuncEnd: 
		GetVariantValueSize = 0
		Exit Function
	End Function
	
	' 処理名 : NameCheck
	' 機能   : 使用できない記号
	'          * : ? " \ | < >
	' 引数   : なし
	' 戻り値 : True:受理  False:不適格
	Public Function NameCheck(ByVal Name As String) As Boolean
		' Starts as accepted and turns False on an empty name or on the first forbidden character
		' found; a nonzero InStr position counts as True. The forward slash is not tested, so
		' "a/b" passes.
		NameCheck = True
		If Name = "" Then
			NameCheck = False
			Exit Function
		End If
		
		If InStr(Name, ":") Then
			NameCheck = False
			Exit Function
		End If
		If InStr(Name, "*") Then
			NameCheck = False
			Exit Function
		End If
		If InStr(Name, "?") Then
			NameCheck = False
			Exit Function
		End If
		If InStr(Name, """") Then
			NameCheck = False
			Exit Function
		End If
		If InStr(Name, "\") Then
			NameCheck = False
			Exit Function
		End If
		If InStr(Name, "|") Then
			NameCheck = False
			Exit Function
		End If
		If InStr(Name, "<") Then
			NameCheck = False
			Exit Function
		End If
		If InStr(Name, ">") Then
			NameCheck = False
			Exit Function
		End If
		
	End Function
	
	' 処理名 : PathCheck
	' 機能   : パス名使用可否　※　'/'を使用
	' 引数   : なし
	' 戻り値 : True:受理  False:不適格
	Public Function PathCheck(ByVal Name As String) As Boolean
		' Runs the same tests as NameCheck. A slash is accepted, so "ws/folder" passes while
		' "ws\folder" fails.
		PathCheck = True
		If Name = "" Then
			PathCheck = False
			Exit Function
		End If

		If InStr(Name, ":") Then
			PathCheck = False
			Exit Function
		End If
		If InStr(Name, "*") Then
			PathCheck = False
			Exit Function
		End If
		If InStr(Name, "?") Then
			PathCheck = False
			Exit Function
		End If
		If InStr(Name, """") Then
			PathCheck = False
			Exit Function
		End If
		If InStr(Name, "\") Then
			PathCheck = False
			Exit Function
		End If
		If InStr(Name, "|") Then
			PathCheck = False
			Exit Function
		End If
		If InStr(Name, "<") Then
			PathCheck = False
			Exit Function
		End If
		If InStr(Name, ">") Then
			PathCheck = False
			Exit Function
		End If
		
	End Function
	
	Public gdatServerStarted As Date
	''' <summary>
	''' gdatServerStarted holds the default Date until Main has run.
	''' </summary>
	Public Sub Main()
		' グローカル変数の初期化
		gdatServerStarted = Now
	End Sub
	
	' The check only reads the keys, and all access rights are refused to a standard user.
	Private Const KEY_READ As Integer = &H20019
	Public Declare Function RegOpenKeyEx Lib "advapi32.dll"  Alias "RegOpenKeyExA"(ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
	''' <summary>
	''' Two overloads of one API. The Integer lpData form, called with 0, only reports the data size
	''' in lpcbData; the String form then fills a preallocated buffer.
	''' </summary>
	Public Declare Function RegQueryValueEx Lib "advapi32.dll"  Alias "RegQueryValueExA"(ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As Integer, ByRef lpcbData As Integer) As Integer
	Public Declare Function RegQueryValueEx Lib "advapi32.dll"  Alias "RegQueryValueExA"(ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As String, ByRef lpcbData As Integer) As Integer
	Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
	Private DebugID As Integer
	
	''' <summary>
	''' Returns 1, 2, 3 and so on for the life of the process, since DebugID lives in the module and
	''' is never reset.
	''' </summary>
	Public Function GetDebugID() As Integer
		DebugID = DebugID + 1
		GetDebugID = DebugID
	End Function
	
	''' <summary>
	''' Returns True only when the same product key opens under both
	''' HKEY_LOCAL_MACHINE\SOFTWARE\Classes and HKEY_CLASSES_ROOT and each ProductName value begins
	''' with namae. Any failure to open, query or match gives False.
	''' </summary>
	Public Function CheckSPPS() As Boolean
		Dim nRtn As Integer
		Dim hKey As Integer
		Dim nSize As Integer
		Dim lngType As Integer
		Dim namae As Object
		Dim txt As String
		Dim sa As Object
		
		namae = "Client Components for Microsoft SharePoint Portal Server 2001"
		' sa is the length of the expected name. Only that prefix of the buffer is compared, so
		' trailing characters such as the terminating null do not matter.
		sa = Len(namae)
		CheckSPPS = True
		nRtn = RegOpenKeyEx(&H80000002, "SOFTWARE\Classes\Installer\Products\64BB78C5AA2D29747A6372E627A870D9", 0, KEY_READ, hKey)
		If nRtn Then
			CheckSPPS = False
		Else 
			' The first call learns the value's size in bytes. The buffer is then filled with that
			' many spaces so the second call can write into it.
			nRtn = RegQueryValueEx(hKey, "ProductName", 0, lngType, 0, nSize)
			If nRtn = 0 Then
				txt = Space(nSize)
				nRtn = RegQueryValueEx(hKey, "ProductName", 0, lngType, txt, nSize)
				If Left(txt, sa) <> namae Then
					CheckSPPS = False
				Else 
					' The second open reuses hKey, overwriting the first handle.
					nRtn = RegOpenKeyEx(&H80000000, "Installer\Products\64BB78C5AA2D29747A6372E627A870D9", 0, KEY_READ, hKey)
					If nRtn Then
						CheckSPPS = False
					Else 
						nRtn = RegQueryValueEx(hKey, "ProductName", 0, lngType, 0, nSize)
						If nRtn = 0 Then
							txt = Space(nSize)
							nRtn = RegQueryValueEx(hKey, "ProductName", 0, lngType, txt, nSize)
							If Left(txt, sa) <> namae Then
								CheckSPPS = False
							End If
						Else 
							CheckSPPS = False
						End If
					End If
				End If
			Else 
				CheckSPPS = False
			End If
		End If
		
	End Function
	
	' 処理名 : SetTopWindow
	' 機能   : 渡されたhWndのwindowをTOPMOSTに設定する
	' 引数   : hWnd - 設定するフォームのhWnd
	Public Sub SetTopWindow(ByRef DialogWnd As Integer)
		' 最前面属性へ設定
		Call SetWindowPos(DialogWnd, -1, 0, 0, 0, 0, 3)
	End Sub

    ''' <summary>
    ''' Each structure below is a value type, so assigning one or passing it ByVal copies all its
    ''' fields.
    ''' </summary>
    Public Structure PropertyInfo
        Dim PropertyName As String 'プロパティ名
        Dim Description As String    '属性説明
        Dim IsRequired As Boolean      '必須性
        Dim Kind As String           '属性種別
        Dim ListData As String        'リスト可能属性データ
        Dim IsRestricted As Boolean   '複数かどうか
        Dim IsMulti As Boolean   '複数データ 未使用
        Dim URI As String   'コンテンツの保存先プロファイルURI
    End Structure

    Public Structure CategoryInfo
        Dim CategoryName As String    'カテゴリ名
        Dim Description As String     '属性説明
        Dim ReadOnly_Renamed As Boolean       '書き込み属性
        Dim HasChild As Boolean       '子属性区分

    End Structure

    Public Structure DataInfo
        Dim PropertyName As String    'プロパティ名
        Dim IsMulti As Boolean        '複数データ
        Dim PropertyValue As String   '属性値
    End Structure

    Public Structure FileInfo
        Dim FileName As String        'ファイル名
        Dim FilePath As String        'ファイル名
        Dim ReadOnly_Renamed As Boolean       '書き込み属性
        Dim IsStatus As Short    'ステータス
        Dim Content As String         '内容
        Dim Index As Short
        Dim HasProperty As Short
    End Structure

    Public Structure FolderInfo
        Dim FolderName As String      'フォルダ名
        Dim FolderPath As String      'フォルダパス
        Dim FolderKind As String    'フォルダの種類(WrokSpace,Categroy,Document,Portal
        Dim ParentName As String        '親フォルダ名
        Dim HasChild As Boolean       '子属性区分
    End Structure

    Public Structure WorkInfo
        Dim WorkName As String        'ワーク項目
        Dim Description As String     '属性説明
        Dim URL As String             'URL
        Dim Content As String         'コンテンツ
    End Structure

    Public Structure DocFolderInfo
        Dim FolderName As String
        Dim IsVersion As Boolean
        Dim ReadOnly_Renamed As Boolean
        Dim URL As String
    End Structure

    Public Structure ProfileInfo
        Dim ProfileName As String
        Dim URI As String
    End Structure

	Public Structure HistoryInfo
		Dim URL As String
		Dim VersionID As String
		Dim Comment As String
		Dim Stamp As String
		Dim Domain As String
		Dim User As String
	End Structure
	
	Public Structure ProfileListInfo
		Dim URI As String
		Dim ProfileName As String
	End Structure
	Public strLang As String
End Module
