''' <summary>
''' Tests how mods are found, read and shown. Form tests open the main form through FormRun with an
''' INI text and a games folder, and record what is launched, requested or opened. The other tests
''' build a games folder with MakeFiles, make a Game from an executable path and a title, call
''' PopulateModlist and read MyMods. Listing must come before MyMods is read. The tests read the
''' first mod at index 1, so that list is numbered from 1. MakeFiles also points
''' Logs.LogCurrentDirectory at its folder, which makes that setting state shared by every test that
''' calls it.
''' </summary>
Public Class ModTests

    <Fact>
    Public Sub ModsAreListedShownLaunchedReportedAndTheirSiteOpened()
        ' Startup news is turned off, so the form opens with only the game and mod set up below.
        Using Run As New FormRun("[JalraRo]" & vbLf & "Language=English" & vbLf & "GetNewsAtStartup=0" & vbLf)
            Dim Game As String = Run.MakeGame("UT2004/System", "UT2004.exe")
            Directory.CreateDirectory(Path.Combine(Run.Folder, "games", "UT2004", "DeathBall"))
            ' The mod's folder sits beside System, and its ini quotes the title; the quotes are
            ' gone in the shown title.
            File.WriteAllText(Path.Combine(Run.Folder, "games", "UT2004", "DeathBall", "UT2k4Mod.ini"),
                              "[Mod]" & vbLf & "ModTitle=""Death Ball""" & vbLf & "ModDesc=A ball game" & vbLf & "ModURL=http://deathball.example/mod")
            ' A section named by the title with a Path key makes the game known, but the form only
            ' sees it once PopulateParameters rereads the INI.
            File.AppendAllText(Path.Combine(Run.Folder, "JalraRo.ini"), "[Unreal Tournament 2004]" & vbLf & "Path=" & Game)
            Run.Form.obj.PopulateParameters()
            ' The empty answer body is enough, since only the request line is checked.
            Dim Stats As New OneRequest("")
            ' The [GAME] and [MOD] placeholders are filled on launch; the request line checked
            ' further down shows what each becomes.
            Run.Form.StatsURL = Stats.Address & "/AddStat.php?game=[GAME]&mod=[MOD]"
            FormRun.Click(Run.Form.lblModlist)
            Run.SelectGame("Unreal Tournament 2004")

            ' With a single mod, its title and description are shown without a click on the list,
            ' while the list itself holds folder names.
            Run.Form.Button3.PerformClick()
            Assert.Equal({"DeathBall"}, Run.Form.ListBox2.Items.Cast(Of String)())
            Assert.Equal("Death Ball", Run.Form.lbl_ModName.Text)
            Assert.Equal("A ball game", Run.Form.lbl_ModDescription.Text)

            FormRun.Click(Run.Form.lbl_LaunchMod)
            ' Launched gives the executable's folder followed by -mod= and the mod's folder name.
            Assert.Equal(Path.Combine(Run.Folder, "games", "UT2004", "System") & " -mod=DeathBall", Run.Launched())
            ' [GAME] becomes the game title with each space as %20, and [MOD] becomes the title
            ' from the mod's ini, not its folder name.
            Assert.Equal("GET /AddStat.php?game=Unreal%20Tournament%202004&mod=Death%20Ball HTTP/1.1", Stats.RequestLine())
            ' Opened takes the addresses it should see and an action, and gives back the addresses
            ' that action opened.
            Assert.Equal({"http://deathball.example/mod"}, Run.Opened({"http://deathball.example/mod"}, Sub() FormRun.Click(Run.Form.lbl_VisitModWebsite)))
        End Using
    End Sub

    <Fact>
    Public Sub TheFirstGameWithoutModsShowsItsEmptyModsPanel()
        Using Run As New FormRun("[JalraRo]" & vbLf & "Language=English" & vbLf & "GetNewsAtStartup=0" & vbLf)
            Dim Game As String = Run.MakeGame("BF1942", "BF1942.exe")
            ' The only folder under Mods has the game's own base name, and the test expects it to
            ' count as no mod.
            Directory.CreateDirectory(Path.Combine(Run.Folder, "games", "BF1942", "Mods", "bf1942"))
            File.AppendAllText(Path.Combine(Run.Folder, "JalraRo.ini"), "[Battlefield 1942]" & vbLf & "Path=" & Game)
            Run.Form.obj.PopulateParameters()
            FormRun.Click(Run.Form.lblModlist)
            ' The game's row must be first in ListView1 before it is selected.
            Assert.Same(Run.Form.ListView1.Items(0), Run.Row("Battlefield 1942"))
            Run.SelectGame("Battlefield 1942")

            Run.Form.Button3.PerformClick()
            Dim Panels As Control.ControlCollection = Run.Form.Panel_Modlist.Controls
            ' A lower child index is drawn in front, so the mods panel must cover the game panel.
            Assert.True(Panels.GetChildIndex(Run.Form.Panel_ModsProperties) < Panels.GetChildIndex(Run.Form.Panel_GamesProperties))
            ' An empty log means listing no mods raised no error.
            Assert.Equal("", Run.Log())
        End Using
    End Sub

    ''' <summary>Files is "path|content" pairs split by ";", under a games folder; "\n" is a new line.</summary>
    <Theory>
    <InlineData("Unreal Tournament 2004", "UT2004/System/UT2004.exe", "UT2004/DeathBall/UT2k4Mod.ini|[Mod]\nModTitle=""Death Ball""\nModDesc=A ball game\nModURL=http://deathball.example;UT2004/Textures/a.utx|", "DeathBall", "Death Ball", "A ball game", "http://deathball.example")>
    <InlineData("Battlefield 1942", "BF1942/BF1942.exe", "BF1942/Mods/bf1942/Init.con|game.setCustomGameName BF1942;BF1942/Mods/DesertCombat/Init.con|game.SetCustomGameName ""Desert Combat""\n\ngame.setCustomGameUrl ""http://dc.example""\n\ngame.setCustomGameInfo ""Modern war""", "DesertCombat", "Desert Combat", "Modern war", "http://dc.example")>
    <InlineData("Battlefield 2", "BF2/BF2.exe", "BF2/Mods/bf2/Mod.desc|<mod><title>BF2</title></mod>;BF2/Mods/PoE/Mod.desc|<mod><title>Point of Existence</title><desc>Near future</desc><url>http://poe.example</url></mod>", "PoE", "Point of Existence", "Near future", "http://poe.example")>
    <InlineData("Serious Sam : 2nd Encounter", "SeriousSam/Bin/SeriousSam.exe", "SeriousSam/Mods/Parkour/a.gro|;SeriousSam/Mods/Parkour.des|Parkour\n\nParkour Sam;SeriousSam/Mods/Other/a.gro|", "Parkour", "Parkour Sam", "", "")>
    <InlineData("Half-Life²", "Steam/Steam.exe", "Steam/SteamApps/SourceMods/Insurgency/gameinfo.txt|""GameInfo""\n{\n\n\tgame\t""Insurgency""\n\n\tdeveloper\t""Insurgency Team""\n}", "Insurgency", "Insurgency", "Insurgency Team", "")>
    <InlineData("Far Cry", "FarCry/Bin32/FarCry.exe", "FarCry/Mods/Matrix/moddesc.txt|_Title_ = ""Matrix""\n_Author_=Neo\n_Version_=1.0\n\n_Website_=http://matrix.example\n\n_Description_=Red pill\nor blue pill", "Matrix", "Matrix", "Red pill or blue pill", "http://matrix.example")>
    <InlineData("Quake 3", "Quake3/quake3.exe", "Quake3/baseq3/pak0.pk3|;Quake3/maps/readme.txt|;Quake3/osp/zz.pk3|;Quake3/osp/description.txt|^1OSP ^7Tourney", "osp", "OSP Tourney", "", "")>
    <InlineData("Quake 4", "Quake4/Quake4.exe", "Quake4/q4base/pak0.pk4|;Quake4/q4ctf/ctf.pk4|;Quake4/q4ctf/description.txt|\nQ4 CTF", "q4ctf", "Q4 CTF", "", "")>
    <InlineData("Doom 3", "Doom3/Doom3.exe", "Doom3/base/pak0.pk4|;Doom3/d3ctf/ctf.pk4|;Doom3/d3ctf/description.txt|Doom CTF", "d3ctf", "Doom CTF", "", "")>
    <InlineData("Enemy Territory", "ET/ET.exe", "ET/etmain/pak0.pk3|;ET/etpro/etpro.pk3|;ET/etpro/description.txt|^4ET^7Pro", "etpro", "ETPro", "", "")>
    <InlineData("Half-Life", "Steam/SteamApps/player/half-life/hl.exe", "Steam/SteamApps/player/half-life/base/liblist.gam|game ""Base"";Steam/SteamApps/player/half-life/cstrike/liblist.gam|game ""Counter-Strike""\nurl_info ""http://cs.example""", "cstrike", "Counter-Strike", "", "http://cs.example")>
    <InlineData("CnC Generals : Zero Hour", "ZH/generals.exe", "ZH/AudioZH.big|;ZH/Shockwave.big|;ZH/readme.txt|", "Shockwave", "", "", "")>
    <InlineData("CnC Generals", "Generals/generals.exe", "Generals/Audio.big|;Generals/Rise.big|", "Rise", "", "", "")>
    Public Sub EachTitleListsItsModsByItsOwnRuleAndReadsItsDescriptionFormat(ByVal Title As String, ByVal Executable As String, ByVal Files As String,
                                                                            ByVal Mods As String, ByVal ModTitle As String, ByVal Description As String, ByVal Website As String)
        Dim Games As String = MakeFiles(Files)
        ' The executable's slashes become backslashes, so every row gives a full path under the
        ' games folder.
        Dim Listed As New Game(Games & "\" & Executable.Replace("/", "\"), Title)
        Listed.PopulateModlist()
        ' Each row expects one mod, so base folders, folders without the title's required file and
        ' Audio .big files are left out. Color codes are dropped as well, for example ^1OSP
        ' ^7Tourney gives OSP Tourney.
        Assert.Equal(Mods, String.Join(",", Listed.MyMods().Cast(Of Modification).Select(Function(M) M.GetName())))
        Dim First As Modification = CType(Listed.MyMods()(1), Modification)
        ' Description and website can be Nothing when the format has no such field, so both are
        ' compared as empty strings.
        Assert.Equal({ModTitle, Description, Website}, {First.GetTitle(), If(First.GetDescription(), ""), If(First.GetWebsite(), "")})
        ' Logging points into the games folder, so no Logs folder means reading every format
        ' logged no error.
        Assert.False(Directory.Exists(Path.Combine(Games, "Logs")))
    End Sub

    <Fact>
    Public Sub ListingAgainReplacesTheFirstListing()
        Dim Games As String = MakeFiles("Quake3/osp/a.pk3|;Quake3/cpma/b.pk3|")
        Dim Listed As New Game(Games & "\Quake3\quake3.exe", "Quake 3")
        Listed.PopulateModlist()
        ' The second listing must not add to the first; two mods rather than four are expected,
        ' and they are sorted since order is not checked.
        Listed.PopulateModlist()
        Assert.Equal({"cpma", "osp"}, Listed.MyMods().Cast(Of Modification).Select(Function(M) M.GetName()).OrderBy(Function(N) N))
    End Sub

    <Fact>
    Public Sub AModWithoutItsDescriptionFileHasNoTitleAndTheErrorIsLogged()
        Dim Games As String = MakeFiles("Quake3/osp/a.pk3|")
        Dim Listed As New Game(Games & "\Quake3\quake3.exe", "Quake 3")
        Listed.PopulateModlist()
        ' Appending an empty string makes a Nothing title compare as empty.
        Assert.Equal("", CType(Listed.MyMods()(1), Modification).GetTitle() & "")
        ' The log file is the one Logs wrote under the games folder that MakeFiles set.
        Assert.Contains("Mod.new", File.ReadAllText(Directory.GetFiles(Path.Combine(Games, "Logs"))(0)))
    End Sub

    ''' <summary>A games folder holding Files, where errors are logged too.</summary>
    Private Shared Function MakeFiles(ByVal Files As String) As String
        ' A new GUID per call gives each test its own folder, so no listing sees another test's
        ' files.
        Dim Games As String = Path.Combine(Path.GetTempPath(), "jalraro-games-" & Guid.NewGuid().ToString("N"))
        For Each Entry As String In Files.Split(";"c)
            ' Every entry needs a "|", even with no content, because Parts(1) is read; nothing
            ' after the bar writes an empty file.
            Dim Parts As String() = Entry.Split("|"c)
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(Games, Parts(0))))
            ' The literal \n and \t in test data become a line feed and a tab before writing.
            File.WriteAllText(Path.Combine(Games, Parts(0)), Parts(1).Replace("\n", vbLf).Replace("\t", vbTab))
        Next
        ' This setting is shared by every caller and keeps the last folder set.
        Logs.LogCurrentDirectory = Games
        Return Games
    End Function

End Class
