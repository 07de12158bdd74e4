' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which is not
' to be had here: only the members that TorriVio calls.
Imports System.Reflection
Imports System.Resources
Imports System.Runtime.CompilerServices

Namespace VB6
	Public Module Support
		''' <summary>
		''' Reads string ID from the string table that the calling assembly ships as the embedded
		''' resource StringTable.resources, keyed by the ID's decimal text.
		''' </summary>
		<MethodImpl(MethodImplOptions.NoInlining)> _
		Public Function LoadResString(ByVal ID As Integer) As String
			Dim Caller As [Assembly] = [Assembly].GetCallingAssembly()
			Dim Value As String = New ResourceManager("StringTable", Caller).GetString(CStr(ID))
			If Value Is Nothing Then
				Err.Raise(326, , "Resource with identifier '" & ID & "' not found")
			End If
			LoadResString = Value
		End Function

		''' <summary>A copy of the array, so that the caller's array is not shared.</summary>
		Public Function CopyArray(ByVal Source As Object) As Object
			CopyArray = CType(Source, Array).Clone()
		End Function

		''' <summary>The text of the list box's item at Index.</summary>
		Public Function GetItemString(ByVal LB As System.Windows.Forms.ListBox, ByVal Index As Integer) As String
			GetItemString = LB.GetItemText(LB.Items(Index))
		End Function
	End Module
End Namespace
