Public Class SmokeTests
    <Fact>
    Public Sub ServerTypeAnswersWhileTheAgentIsInstalled()
        Db.Reset()
        Assert.True(New renmeLin.clsHiraEFormHerbs().herbsServer())
    End Sub
End Class
