''' <summary>
''' Each test runs Form1 through FormRun in a fresh temporary folder, seeded with an ini built from
''' Settings. The test drives the form with reflected clicks, answers its file dialog, records game
''' launches and opened addresses with shell scripts, and captures stats requests with OneRequest.
''' Tests must run one at a time, because FormRun changes Environment.CurrentDirectory for the whole
''' process; the assembly attribute in FormRun.vb disables parallel runs. Every game path is built
''' by FormRun.MakeGame, and it exists only after the folder is created.
''' </summary>
Public Class GameTests

    ''' <summary>
    ''' Sets the language to French, which the web-link test sees as the /fr ending of a news
    ''' search. GetNewsAtStartup=0 is the value saved when the startup news box is unchecked.
    ''' </summary>
    Private Const Settings As String = "[JalraRo]" & vbLf & "Language=French" & vbLf & "GetNewsAtStartup=0" & vbLf

    <Fact>
    Public Sub EachMenuLabelBringsItsPanelToTheFront()
        Using Run As New FormRun(Settings)
            For Each Menu As KeyValuePair(Of Label, Panel) In {
                    New KeyValuePair(Of Label, Panel)(Run.Form.lblModlist, Run.Form.Panel_Modlist),
                    New KeyValuePair(Of Label, Panel)(Run.Form.lblConfig, Run.Form.Panel_Config),
                    New KeyValuePair(Of Label, Panel)(Run.Form.lblAbout, Run.Form.Panel_About),
                    New KeyValuePair(Of Label, Panel)(Run.Form.lblNews, Run.Form.Panel_News)}
                FormRun.Click(Menu.Key)
                ' Windows Forms keeps the front-most child at index 0 of Controls, so Assert.Same
                ' checks that the label brought its own panel forward.
                Assert.Same(Menu.Value, Run.Form.Controls(0))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub InstalledGamesAreColouredAndUninstalledOnesGreyAndCanBeHidden()
        Using Run As New FormRun(Settings & "[Quake 3]" & vbLf & "Path=C:\Games\Quake3\quake3.exe")
            ' The list is filled when the mod list label is clicked, and Row finds a game by the
            ' name in its third column (SubItems(2)).
            FormRun.Click(Run.Form.lblModlist)
            Assert.Equal(9, Run.Row("Quake 3").ImageIndex)
            Assert.Equal(1, CInt(Run.Row("Quake 3").Tag))
            Assert.Equal(19, Run.Row("Doom 3").ImageIndex)

            Run.Form.ChkHideUninstalledGames.Checked = True
            ' Only games with a Path in the ini stay; here that is only Quake 3.
            Assert.Equal({"Quake 3"}, Run.Form.ListView1.Items.Cast(Of ListViewItem).Select(Function(I) I.SubItems(2).Text))
            Run.Form.ChkHideUninstalledGames.Checked = False
            ' Unchecking rebuilds all 14 rows, and the installed image index of Quake 3 must
            ' survive the rebuild.
            Assert.Equal(14, Run.Form.ListView1.Items.Count)
            Assert.Equal(9, Run.Row("Quake 3").ImageIndex)
        End Using
    End Sub

    <Fact>
    Public Sub HidingBeforeTheModListWasOpenedLeavesTheInstalledGames()
        Using Run As New FormRun(Settings & "[Quake 3]" & vbLf & "Path=C:\Games\Quake3\quake3.exe")
            ' Checking the box before the list exists must still apply when the first click fills
            ' it.
            Run.Form.ChkHideUninstalledGames.Checked = True
            FormRun.Click(Run.Form.lblModlist)
            Assert.Equal({"Quake 3"}, Run.Form.ListView1.Items.Cast(Of ListViewItem).Select(Function(I) I.SubItems(2).Text))
        End Using
    End Sub

    <Fact>
    Public Sub SelectingAGameShowsItsPathOrTheWarningAndPreviousAndNextMoveTheSelection()
        Using Run As New FormRun(Settings & "[Quake 3]" & vbLf & "Path=C:\Games\Quake3\quake3.exe")
            FormRun.Click(Run.Form.lblModlist)
            Run.SelectGame("Quake 3")
            ' The shown path is the ini value, verbatim with its backslashes; a game without a
            ' Path shows an empty box and the warning label.
            Assert.Equal("C:\Games\Quake3\quake3.exe", Run.Form.txtGamePathName.Text)
            Assert.False(Run.Form.lbl_cantfindgame.Visible)
            Run.SelectGame("Doom 3")
            Assert.Equal("", Run.Form.txtGamePathName.Text)
            Assert.True(Run.Form.lbl_cantfindgame.Visible)

            Dim Doom As Integer = Run.Row("Doom 3").Index
            ' Label4 moves the selection one row down and Label2 one row back up, and the parent
            ' game name follows the selection.
            FormRun.Click(Run.Form.Label4)
            Assert.Equal(Doom + 1, Run.Form.ListView1.SelectedItems(0).Index)
            FormRun.Click(Run.Form.Label2)
            Assert.Equal(Doom, Run.Form.ListView1.SelectedItems(0).Index)
            Assert.Equal("Doom 3", Run.Form.lbl_ParentGameName.Text)
        End Using
    End Sub

    <Fact>
    Public Sub BrowsingRefusesAnotherExecutableAndSavesTheExpectedOne()
        Using Run As New FormRun(Settings)
            Dim Quake As String = Run.MakeGame("Quake3", "quake3.exe")
            Dim Other As String = Run.MakeGame("Other", "other.exe")
            FormRun.Click(Run.Form.lblModlist)
            Run.SelectGame("Quake 3")

            ' Other's script is not quake3.exe, so Browse sees a message box and returns True, and
            ' nothing is written for Quake 3.
            Assert.True(Run.Browse(Other))
            Assert.DoesNotContain("[Quake 3]", Run.IniLines())

            Assert.False(Run.Browse(Quake))
            ' After an accepted browse, the row takes the same image index as an installed game,
            ' and the path is stored on the line right after the section header.
            Assert.Equal(Quake, Run.Form.txtGamePathName.Text)
            Assert.Equal(9, Run.Row("Quake 3").ImageIndex)
            Dim Ini As String() = Run.IniLines()
            Assert.Equal("Path=" & Quake, Ini(Array.IndexOf(Ini, "[Quake 3]") + 1))
        End Using
    End Sub

    <Fact>
    Public Sub LaunchingAGameRunsItInItsFolderThenReportsIt()
        Using Run As New FormRun(Settings)
            ' The ini is appended after the form was built, because MakeGame needs Run.Folder.
            ' PopulateParameters then makes the form read it again.
            File.AppendAllText(Path.Combine(Run.Folder, "JalraRo.ini"), "[Quake 3]" & vbLf & "Path=" & Run.MakeGame("Quake3", "quake3.exe"))
            Run.Form.obj.PopulateParameters()
            Dim Stats As New OneRequest("")
            ' With game=[GAME]&mod=[MOD], the expected line below shows the space in "Quake 3"
            ' sent as %20 and the mod sent as 0.
            Run.Form.StatsURL = Stats.Address & "/AddStat.php?game=[GAME]&mod=[MOD]"
            FormRun.Click(Run.Form.lblModlist)
            Run.SelectGame("Quake 3")

            FormRun.Click(Run.Form.lbl_LaunchGame)
            ' The script prints pwd -P, so the backslash link that MakeGame made is resolved to
            ' the real games/Quake3 folder.
            Assert.Equal(Path.Combine(Run.Folder, "games", "Quake3"), Run.Launched())
            ' RequestLine waits up to ten seconds and gives Nothing if the request never came,
            ' which fails this Equal.
            Assert.Equal("GET /AddStat.php?game=Quake%203&mod=0 HTTP/1.1", Stats.RequestLine())
        End Using
    End Sub

    <Fact>
    Public Sub TheNextArrowFocusesTheGameThatLaunchStarts()
        Using Run As New FormRun(Settings)
            File.AppendAllText(Path.Combine(Run.Folder, "JalraRo.ini"), "[Quake 3]" & vbLf & "Path=" & Run.MakeGame("Quake3", "quake3.exe") & vbLf &
                               "[Quake 4]" & vbLf & "Path=" & Run.MakeGame("Quake4", "Quake4.exe"))
            Run.Form.obj.PopulateParameters()
            FormRun.Click(Run.Form.lblModlist)
            Run.SelectGame("Quake 3")

            ' Launch must start the game the arrow moved to, Quake 4, and not the one that
            ' SelectGame focused.
            FormRun.Click(Run.Form.Label4)
            FormRun.Click(Run.Form.lbl_LaunchGame)
            Assert.Equal(Path.Combine(Run.Folder, "games", "Quake4"), Run.Launched())
        End Using
    End Sub

    <Fact>
    Public Sub FiveLaunchesInARowEachReachTheStatsAddress()
        Using Run As New FormRun(Settings)
            File.AppendAllText(Path.Combine(Run.Folder, "JalraRo.ini"), "[Quake 3]" & vbLf & "Path=" & Run.MakeGame("Quake3", "quake3.exe"))
            Run.Form.obj.PopulateParameters()
            ' The server answers exactly five requests, and RequestLine stays Nothing unless all
            ' five arrive. Only the last line is kept, and its HTTP version is left open.
            Dim Stats As New OneRequest("counted", 5)
            Run.Form.StatsURL = Stats.Address & "/AddStat.php?game=[GAME]&mod=[MOD]"
            FormRun.Click(Run.Form.lblModlist)
            Run.SelectGame("Quake 3")

            For Launch As Integer = 1 To 5
                FormRun.Click(Run.Form.lbl_LaunchGame)
            Next
            Assert.StartsWith("GET /AddStat.php?game=Quake%203&mod=0 HTTP/", Stats.RequestLine())
        End Using
    End Sub

    <Fact>
    Public Sub WebLinksOpenTheGameAndTeamPages()
        ' Opened puts a recording script at each of these relative paths. Both lists are sorted,
        ' because the recorders run as separate processes and may append in any order.
        Dim Pages As String() = {"http://www.ea.com/official/battlefield/1942/us/home.jsp", "http://www.gamenews.example/news/UT 2004/fr",
                                 "http://www.gamenews.example/news/Quake 3/en", "mailto:support@modportal.example", "http://www.teamsite.example",
                                 "http://www.modportal.example/?lang=2", "http://jalraro.gamenews.example/?lang=2"}
        Using Run As New FormRun(Settings)
            FormRun.Click(Run.Form.lblModlist)
            Assert.Equal(Pages.OrderBy(Function(Page) Page), Run.Opened(Pages,
                Sub()
                    Run.SelectGame("Battlefield 1942")
                    FormRun.Click(Run.Form.lbl_GameWebsite)
                    Run.SelectGame("Unreal Tournament 2004")
                    FormRun.Click(Run.Form.lbl_searchgamenews)
                    ' Switches the language, so the second search ends in /en instead of /fr.
                    Run.Form.btn_SetEnglish.PerformClick()
                    Run.SelectGame("Quake 3")
                    FormRun.Click(Run.Form.lbl_searchgamenews)
                    ' These four clicks must together open the mail address and the three
                    ' remaining site addresses.
                    FormRun.Click(Run.Form.Label8)
                    FormRun.Click(Run.Form.PictureBox3)
                    FormRun.Click(Run.Form.PictureBox4)
                    FormRun.Click(Run.Form.PictureBox6)
                End Sub).OrderBy(Function(Page) Page))
        End Using
    End Sub

    <Fact>
    Public Sub ConfigProxyFieldsFollowTheBoxAndSaveIsReadBackAtTheNextStart()
        Dim Folder As String
        ' Starts without an ini, so the save below has to create every line checked.
        Using Run As New FormRun()
            Folder = Run.Folder
            Run.Form.ChkProxy.Checked = True
            Assert.True(Run.Form.txtProxyServer.Enabled)
            Run.Form.txtProxyServer.Text = "http://127.0.0.1:3128"
            Run.Form.txtProxyLogin.Text = "player"
            Run.Form.lst_getnewsfrequency.SelectedIndex = 2
            Run.Form.ChkGetNewsAtStartUp.Checked = False
            Run.Form.ChkHideUninstalledGames.Checked = True
            Run.Form.btn_saveconfig.PerformClick()
            ' -1 is VB's True stored as an integer, and list index 2 is saved as 600000 ms.
            For Each Line As String In {"GetNewsInterval=600000", "GetNewsAtStartup=0", "BehindProxy=-1", "ProxyServer=http://127.0.0.1:3128",
                                        "ProxyUser=player", "HideUninstalledGames=-1"}
                Assert.Contains(Line, Run.IniLines())
            Next
            Run.Form.ChkProxy.Checked = False
            Assert.False(Run.Form.txtProxyLogin.Enabled)
        End Using

        ' Dispose does not reset Environment.CurrentDirectory, so this new form reads the ini just
        ' saved in Run's folder.
        Using Again As New Form1
            Again.Show()
            Assert.True(Again.ChkProxy.Checked)
            Assert.Equal("http://127.0.0.1:3128", Again.txtProxyServer.Text)
            Assert.Equal(2, Again.lst_getnewsfrequency.SelectedIndex)
            ' The saved interval must reach TimerNews itself, not only the list box.
            Assert.Equal(600000, Again.TimerNews.Interval)
            Assert.False(Again.ChkGetNewsAtStartUp.Checked)
            Assert.True(Again.ChkHideUninstalledGames.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub ExitSavesTheSettings()
        Using Run As New FormRun(Settings)
            Run.Form.ChkHideUninstalledGames.Checked = True
            ' Clicking PictureBox2 disposes the form and still writes the ini. 1800000 is what is
            ' saved when the frequency list was never changed.
            FormRun.Click(Run.Form.PictureBox2)
            Assert.True(Run.Form.IsDisposed)
            Assert.Contains("HideUninstalledGames=-1", Run.IniLines())
            Assert.Contains("GetNewsInterval=1800000", Run.IniLines())
        End Using
    End Sub

    <Fact>
    Public Sub AnErrorInAHandlerIsLoggedInTheDaysLog()
        Using Run As New FormRun(Settings)
            ' Clicked before the mod list is opened, so no game is selected and the handler fails.
            ' The log file name is today's date as CStr prints it with the slashes removed, and
            ' the entry holds the handler name between tabs.
            FormRun.Click(Run.Form.lbl_searchgamenews)
            Dim Log As String = Path.Combine(Run.Folder, "Logs", "JalraRo_" & Replace(CStr(Today), "/", "") & ".log")
            Assert.Contains(vbTab & "Form1.lbl_searchgamenews_Click" & vbTab, File.ReadAllText(Log))
        End Using
    End Sub

End Class
