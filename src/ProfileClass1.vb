' Holds one profile: its URI, display name, the use, set and default flags, and an ordered list of
' property names that grows by one slot per added name. Callers read that list through a copy made
' by GetPropertyArray.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class ProfileClass1

    Public bUse As Boolean
	Public bSet As Boolean
	Public bDefault As Boolean
	Public strURI As String
	Public strProfile As String
	
	Private arrPropertyList() As String
	
	'Profile の生成
    Function NewClass(ByVal URI As String, ByVal Name As String, ByVal Useable As Boolean) As Boolean
        strURI = URI
        strProfile = Name
        bUse = Useable
        ReDim arrPropertyList(0)
    End Function
	
	'PropertyArrayの取り出し
	Function GetPropertyArray() As Object
        GetPropertyArray = VB6.CopyArray(arrPropertyList)
    End Function
	
	'Property のセット
	Sub AddProperty(ByVal PropertyName As String)
        Dim Max As Short


        Max = UBound(arrPropertyList)
        ' Slot 0 starts empty, so the first name fills it instead of growing the array. For
        ' example, adding A and then B gives (A) and then (A, B).
        If arrPropertyList(Max) = "" And Max = 0 Then
        Else
            Max = Max + 1
            ReDim Preserve arrPropertyList(Max)
        End If
        arrPropertyList(Max) = PropertyName
    End Sub

    Private Sub Class_Initialize_Renamed()
        ReDim arrPropertyList(0)
        arrPropertyList(0) = ""
    End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
