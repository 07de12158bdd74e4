Imports TorriVio

''' <summary>
''' Checks that ConnectOpen refuses a host name containing a colon and records NameIsIllegal as the
''' last error.
''' </summary>
Public Class ConnectTests
	<Fact>
	Public Sub ConnectOpenRefusesAHostNameWithAColon()
		Dim Connect As New ConnectTahoe()
		Connect.ShowDialog = False
		Assert.False(Connect.ConnectOpen("bad:host", "alice", "", "pw"))
		Assert.Equal(CInt(TahoeErrorCode.NameIsIllegal), Connect.GetLastError())
	End Sub
End Class
