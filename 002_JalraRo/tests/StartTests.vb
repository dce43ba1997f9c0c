Public Class StartTests

    <Fact>
    Public Sub StartShowsTheNewsPanelWithNoLoadError()
        Using Run As New FormRun()
            Assert.False(Run.Form.Preparation)
            Assert.Same(Run.Form.Panel_News, Run.Form.Controls(0))
            Assert.DoesNotContain("Form1.Load", Run.Log())
        End Using
    End Sub

    <Fact>
    Public Sub FirstRunWritesTheDefaultsAndClosingSavesThemAgain()
        Dim Run As New FormRun()
        Dim Ini As String() = Run.IniLines()
        Assert.Equal("[JalraRo]", Ini(0))
        For Each Line As String In {"Language=French", "English RSSFeeder=http://www.gamenews.example/RSS/en/news.xml",
                                     "French RSSFeeder=http://www.gamenews.example/RSS/fr/news.xml", "GetNewsInterval=1800000",
                                     "BehindProxy=0", "ProxyServer=", "ProxyUser=", "ProxyPass=", "ProxyDomain="}
            Assert.Contains(Line, Ini)
        Next
        Run.Dispose()
        Assert.Contains("HideUninstalledGames=0", Run.IniLines())
    End Sub

End Class
