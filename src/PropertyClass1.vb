' Plain data record for one property: its name, value, description, flags and a list of allowed
' values.
Option Strict Off
Option Explicit On

<System.Runtime.InteropServices.ProgId("PropertyClass1_NET.PropertyClass1")> _
Public Class PropertyClass1
	Public URI As String
	Public PropertyName As String
	Public Value As String
	Public Description As String
	Public IsRequired As Boolean
	Public Kind As String
	Public ReadOnly_Renamed As Boolean
	Public IsRestricted As Boolean
	Public IsMultivalued As Boolean
	''' <summary>
	''' Number of DictionaryValues entries that PropertyCmbDlg reads, starting at index 0.
	''' </summary>
	Public DictionaryCount As Short
	Public DictionaryValues As Object
	Public Use As Boolean
End Class
