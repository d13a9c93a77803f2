Imports BririLio
Imports BririLio.modElrotra

Public Class BririLioStartTests

    <Fact>
    Public Sub RegistrationMakesTheBusinessUserAndGeckoLink()
        Start.Begin()
        Assert.Equal(Start.UserName, pusrCurrent.UserName)
        Assert.True(pintElrotraBusinessID > 0)
        Assert.True(pintGeckoBusinessID > 0)
        Assert.True(pintSessionID > 0)
    End Sub

    <Fact>
    Public Sub RegistrationRefusesATakenUserNameAndAShortPassword()
        Start.Begin()
        Start.Register(Start.UserName, Start.Password, "Second Dojo")
        Assert.Null(pusrCurrent)
        Assert.Contains(Dialogs.Shown, Function(t) t.Contains("already been taken"))
        Start.Register("another", "short", "Second Dojo")
        Assert.Contains(Dialogs.Shown, Function(t) t.Contains("six (6)"))
        pusrCurrent = New SoldadexUserContact(Start.UserName)
    End Sub

End Class
