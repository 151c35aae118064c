Public Class StartTests

    <Fact>
    Public Sub CommandLineGivesServerAccountAndKeyType()
        Assert.Equal("127.0.0.1", getLoginAccountsServerName(Command()))
        Assert.Equal("1", getLoginAccountsId("127.0.0.1,1,3"))
        Assert.Equal(3, getKeyType("127.0.0.1,1,3"))
        Assert.Equal(0, getKeyType("127.0.0.1"))
        Assert.ThrowsAny(Of InvalidCastException)(Function() getKeyType("SRV,1,x"))
    End Sub

End Class
