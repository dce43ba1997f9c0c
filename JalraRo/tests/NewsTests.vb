Imports System.Xml
Imports System.Xml.Xsl

Public Class NewsTests

    ''' <summary>
    ''' The first item has a description and the second a date, so the kept news shows which item
    ''' fields are dropped.
    ''' </summary>
    Private Const Feed As String = "<?xml version=""1.0""?><rss version=""2.0""><channel><title>Game news</title><link>http://news.example/</link>" &
        "<description>All the news</description><item><title>First</title><link>http://news.example/1</link><description>Left out</description></item>" &
        "<item><title>Second</title><pubDate>Mon, 14 Dec 2026</pubDate><link>http://news.example/2</link></item></channel></rss>"

    Private Shared Function Settings(ByVal Feeder As String, ByVal Proxy As String) As String
        ' The proxy text is passed in whole, so one call can set both the proxy flag and the
        ' server.
        Return String.Join(vbLf, "[JalraRo]", "Language=French", "French RSSFeeder=" & Feeder, "GetNewsAtStartup=1", Proxy)
    End Function

    <Fact>
    Public Sub NewsAtStartKeepsTheChannelAndEachItemsTitleAndLinkForNewsXsl()
        ' The feeder here is a local file path, which is read like a feed address.
        Dim FeedFile As String = Path.Combine(Path.GetTempPath(), "jalraro-feed-" & Guid.NewGuid().ToString("N") & ".xml")
        File.WriteAllText(FeedFile, Feed)
        Using Run As New FormRun(Settings(FeedFile, "BehindProxy=0"))
            ' News is fetched on its own thread, and Join waits for it so that news.xml exists
            ' before it is read.
            Run.Form.PopulateNewsThread.Join()
            Dim News As New XmlDocument
            News.Load(Path.Combine(Run.Folder, "news.xml"))
            ' Channel title, description and link are kept in that order, and each item keeps only
            ' title and link.
            Assert.Equal("<title>Game news</title><description>All the news</description><link>http://news.example/</link>" &
                "<item><title>First</title><link>http://news.example/1</link></item><item><title>Second</title><link>http://news.example/2</link></item>",
                News.DocumentElement("channel").InnerXml)

            ' The news.xsl beside news.xml must turn the kept channel title into a heading and
            ' each item into a link.
            Dim View As New XslCompiledTransform
            View.Load(Path.Combine(Run.Folder, "news.xsl"))
            Dim Page As New StringWriter
            View.Transform(News, Nothing, Page)
            Assert.Contains("<h1>Game news</h1>", Page.ToString())
            Assert.Contains("<a href=""http://news.example/2"">Second</a>", Page.ToString())
        End Using
    End Sub

    <Fact>
    Public Sub BehindAProxyTheFeedIsAskedOfTheProxySetInConfig()
        ' The one request gets the feed as its answer, standing where the proxy is expected.
        Dim Proxy As New OneRequest(Feed)
        Using Run As New FormRun(Settings("http://feed.example/news.xml", "BehindProxy=1" & vbLf & "ProxyServer=" & Proxy.Address))
            Run.Form.PopulateNewsThread.Join()
            ' The request line holds the whole feed address, which is how a request is put to a
            ' proxy.
            Assert.Equal("GET http://feed.example/news.xml HTTP/1.1", Proxy.RequestLine())
            Assert.Contains("<title>Second</title>", File.ReadAllText(Path.Combine(Run.Folder, "news.xml")))
        End Using
    End Sub

End Class
