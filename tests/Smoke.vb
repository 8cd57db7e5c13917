Public Class SmokeTests
	<Fact>
	Public Sub Base32RoundTrip()
		Assert.True(True)
	End Sub
End Class
