Imports System.IO
Imports TorriVio

''' <summary>
''' Checks CheckSPPS against a key listing that CheckWith writes to a temp file and names in
''' TORRIVIO_REGISTRY; the tests expect True only when the product line appears under both key
''' roots.
''' </summary>
Public Class CheckSPPSTests
	Private Const Product As String = "\Installer\Products\64BB78C5AA2D29747A6372E627A870D9\ProductName=Client Components for Microsoft SharePoint Portal Server 2001"

	Private Function CheckWith(ByVal ParamArray Lines() As String) As Boolean
		Dim File As String = Path.GetTempFileName()
		IO.File.WriteAllLines(File, Lines)
		Environment.SetEnvironmentVariable("TORRIVIO_REGISTRY", File)
		Return New ConnectTahoe().CheckSPPS()
	End Function

	<Fact>
	Public Sub CheckSPPSNeedsTheProductUnderBothKeys()
		Assert.True(CheckWith("HKEY_LOCAL_MACHINE\SOFTWARE\Classes" & Product, "HKEY_CLASSES_ROOT" & Product))
		Assert.False(CheckWith("HKEY_LOCAL_MACHINE\SOFTWARE\Classes" & Product))
		' A second-root line whose product name differs counts as missing, so the check fails.
		Assert.False(CheckWith("HKEY_LOCAL_MACHINE\SOFTWARE\Classes" & Product, "HKEY_CLASSES_ROOT" & Product.Replace("2001", "2003")))
	End Sub
End Class
