Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "bf1942.exe", "Battlefield 1942", "http://www.ea.com/official/battlefield/1942/us/home.jsp", "BF 1942"}, 14, System.Drawing.Color.Brown, System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte)), Nothing)
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "bfvietnam.exe", "Battlefield Vietnam", "", ""}, 15)
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "bf2.exe", "Battlefield 2", "http://www.ea.com/official/battlefield/battlefield2/us/home.jsp", "BF 2"}, 16)
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "generals.exe", "CnC Generals", "http://www.ea.com/official/cc/generals/us/zerohour_feature.jsp?state=9", "CnC : Gen"}, 17)
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "generals.exe", "CnC Generals : Zero Hour", "http://www.ea.com/official/cc/generals/us/zerohour_feature.jsp?state=9", "CnC : Gen ( ZH )"}, 18)
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "doom3.exe", "Doom 3", "http://www.doom3.com/", ""}, 19)
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "FarCry.exe", "Far Cry", "http://www.farcry-thegame.com", ""}, 20)
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "hl.exe", "Half-Life", "http://storefront.steampowered.com/v2/index.php?area=game&AppId=70&", "HL"}, 21)
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "steam.exe", "Half-Life²", "http://half-life2.com/", "HL²"}, 22)
        Dim ListViewItem20 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "quake3.exe", "Quake 3", "http://www.idsoftware.com/games/quake/quake3-arena/", ""}, 23)
        Dim ListViewItem21 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "Quake4.exe", "Quake 4", "http://www.quake4game.com/", ""}, 24)
        Dim ListViewItem22 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "SeriousSam.exe", "Serious Sam : 2nd Encounter", "http://www.croteam.com/", "SS SE"}, 25)
        Dim ListViewItem23 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "UT2004.exe", "Unreal Tournament 2004", "http://unrealtournament.com/", "UT 2004"}, 26)
        Dim ListViewItem24 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "ET.exe", "Enemy Territory", "http://www.activision.com/games/wolfenstein/", "Wolf ET"}, 27)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.Panel_News = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.AxWebBrowser1 = New AxSHDocVw.AxWebBrowser
        Me.Panel_Modlist = New System.Windows.Forms.Panel
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel_GamesProperties = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbl_news = New System.Windows.Forms.Label
        Me.lbl_warning = New System.Windows.Forms.Label
        Me.lbl_searchgamenews = New System.Windows.Forms.Label
        Me.lbl_cantfindgame = New System.Windows.Forms.Label
        Me.txtGamePathName = New System.Windows.Forms.TextBox
        Me.lbl_gamepath = New System.Windows.Forms.Label
        Me.btn_browse = New System.Windows.Forms.Button
        Me.Panel_ModsProperties = New System.Windows.Forms.Panel
        Me.lbl_ParentGameName = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.lbl_GameWebsite = New System.Windows.Forms.Label
        Me.lbl_LaunchGame = New System.Windows.Forms.Label
        Me.pic_ParentGame = New System.Windows.Forms.PictureBox
        Me.lbl_LaunchMod = New System.Windows.Forms.Label
        Me.lbl_VisitModWebsite = New System.Windows.Forms.Label
        Me.lbl_ModDescription = New System.Windows.Forms.Label
        Me.lbl_ModName = New System.Windows.Forms.Label
        Me.lblNews = New System.Windows.Forms.Label
        Me.ImageListMenu = New System.Windows.Forms.ImageList(Me.components)
        Me.lblModlist = New System.Windows.Forms.Label
        Me.lblConfig = New System.Windows.Forms.Label
        Me.lblAbout = New System.Windows.Forms.Label
        Me.Panel_Config = New System.Windows.Forms.Panel
        Me.grp_news = New System.Windows.Forms.GroupBox
        Me.ChkHideUninstalledGames = New System.Windows.Forms.CheckBox
        Me.btn_saveconfig = New System.Windows.Forms.Button
        Me.lst_getnewsfrequency = New System.Windows.Forms.ComboBox
        Me.lbl_getnewsperiod = New System.Windows.Forms.Label
        Me.lbl_RefreshTime = New System.Windows.Forms.Label
        Me.txtProxyDomain = New System.Windows.Forms.TextBox
        Me.lbl_proxydomain = New System.Windows.Forms.Label
        Me.lbl_proxypass = New System.Windows.Forms.Label
        Me.lbl_proxylogin = New System.Windows.Forms.Label
        Me.lbl_ProxyServer = New System.Windows.Forms.Label
        Me.txtProxyPass = New System.Windows.Forms.TextBox
        Me.txtProxyLogin = New System.Windows.Forms.TextBox
        Me.txtProxyServer = New System.Windows.Forms.TextBox
        Me.ChkGetNewsAtStartUp = New System.Windows.Forms.CheckBox
        Me.ChkProxy = New System.Windows.Forms.CheckBox
        Me.grp_language = New System.Windows.Forms.GroupBox
        Me.btn_SetEnglish = New System.Windows.Forms.Button
        Me.btn_SetFrench = New System.Windows.Forms.Button
        Me.Panel_About = New System.Windows.Forms.Panel
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.lbl_PMwebsites = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lbl_Version = New System.Windows.Forms.Label
        Me.lbl_designer = New System.Windows.Forms.Label
        Me.lbl_Author = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.lbl_InfoThanks = New System.Windows.Forms.Label
        Me.lbl_InfoResponsible = New System.Windows.Forms.Label
        Me.lbl_InfoGalveno = New System.Windows.Forms.Label
        Me.lbl_InfoFenvazo = New System.Windows.Forms.Label
        Me.lbl_InfoJalraro = New System.Windows.Forms.Label
        Me.lbl_VLine = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerNews = New System.Windows.Forms.Timer(Me.components)
        Me.FormMover1 = New branotia.Windows.Forms.FormMover
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel_News.SuspendLayout()
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Modlist.SuspendLayout()
        Me.Panel_GamesProperties.SuspendLayout()
        Me.Panel_ModsProperties.SuspendLayout()
        Me.Panel_Config.SuspendLayout()
        Me.grp_news.SuspendLayout()
        Me.grp_language.SuspendLayout()
        Me.Panel_About.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox2
        '
        Me.ListBox2.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.ListBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox2.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.ListBox2.ItemHeight = 16
        Me.ListBox2.Location = New System.Drawing.Point(137, 46)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(104, 274)
        Me.ListBox2.TabIndex = 6
        '
        'Panel_News
        '
        Me.Panel_News.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.Panel_News.Controls.Add(Me.Panel3)
        Me.Panel_News.Controls.Add(Me.Panel4)
        Me.Panel_News.Controls.Add(Me.Panel2)
        Me.Panel_News.Controls.Add(Me.Panel1)
        Me.Panel_News.Controls.Add(Me.AxWebBrowser1)
        Me.Panel_News.Location = New System.Drawing.Point(64, 184)
        Me.Panel_News.Name = "Panel_News"
        Me.Panel_News.Size = New System.Drawing.Size(504, 360)
        Me.Panel_News.TabIndex = 11
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.Panel3.Location = New System.Drawing.Point(56, 2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(412, 10)
        Me.Panel3.TabIndex = 16
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.Panel4.Location = New System.Drawing.Point(56, 2)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(10, 374)
        Me.Panel4.TabIndex = 15
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.Panel2.Location = New System.Drawing.Point(18, 368)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(428, 15)
        Me.Panel2.TabIndex = 13
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.Panel1.Location = New System.Drawing.Point(448, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(24, 368)
        Me.Panel1.TabIndex = 12
        '
        'AxWebBrowser1
        '
        Me.AxWebBrowser1.ContainingControl = Me
        Me.AxWebBrowser1.Enabled = True
        Me.AxWebBrowser1.Location = New System.Drawing.Point(64, 8)
        Me.AxWebBrowser1.OcxState = CType(resources.GetObject("AxWebBrowser1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWebBrowser1.Size = New System.Drawing.Size(389, 360)
        Me.AxWebBrowser1.TabIndex = 17
        '
        'Panel_Modlist
        '
        Me.Panel_Modlist.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.Panel_Modlist.Controls.Add(Me.Button3)
        Me.Panel_Modlist.Controls.Add(Me.Label4)
        Me.Panel_Modlist.Controls.Add(Me.Label2)
        Me.Panel_Modlist.Controls.Add(Me.Label1)
        Me.Panel_Modlist.Controls.Add(Me.Label10)
        Me.Panel_Modlist.Controls.Add(Me.Label12)
        Me.Panel_Modlist.Controls.Add(Me.ListView1)
        Me.Panel_Modlist.Controls.Add(Me.Panel_GamesProperties)
        Me.Panel_Modlist.Controls.Add(Me.Panel_ModsProperties)
        Me.Panel_Modlist.Controls.Add(Me.ListBox2)
        Me.Panel_Modlist.Location = New System.Drawing.Point(64, 184)
        Me.Panel_Modlist.Name = "Panel_Modlist"
        Me.Panel_Modlist.Size = New System.Drawing.Size(504, 360)
        Me.Panel_Modlist.TabIndex = 12
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(253, Byte), CType(140, Byte), CType(71, Byte))
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(59, 330)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(64, 24)
        Me.Button3.TabIndex = 17
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.Location = New System.Drawing.Point(16, 328)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 32)
        Me.Label4.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
        Me.Label2.Location = New System.Drawing.Point(16, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 32)
        Me.Label2.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 11)
        Me.Label1.TabIndex = 32
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(0, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(18, 299)
        Me.Label10.TabIndex = 31
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 318)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 17)
        Me.Label12.TabIndex = 30
        '
        'ListView1
        '
        Me.ListView1.Alignment = System.Windows.Forms.ListViewAlignment.Default
        Me.ListView1.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView1.Font = New System.Drawing.Font("Franklin Gothic Book", 14.25!, System.Drawing.FontStyle.Strikeout, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.ForeColor = System.Drawing.Color.Brown
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        ListViewItem11.Tag = "0"
        ListViewItem12.Tag = "0"
        ListViewItem13.Tag = "0"
        ListViewItem14.Tag = "0"
        ListViewItem15.Tag = "0"
        ListViewItem16.Tag = "0"
        ListViewItem17.Tag = "0"
        ListViewItem18.Tag = "0"
        ListViewItem19.Tag = "0"
        ListViewItem20.Tag = "0"
        ListViewItem21.Tag = "0"
        ListViewItem22.Tag = "0"
        ListViewItem23.Tag = "0"
        ListViewItem24.Tag = "0"
        Me.ListView1.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem11, ListViewItem12, ListViewItem13, ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17, ListViewItem18, ListViewItem19, ListViewItem20, ListViewItem21, ListViewItem22, ListViewItem23, ListViewItem24})
        Me.ListView1.LabelWrap = False
        Me.ListView1.Location = New System.Drawing.Point(0, 40)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ListView1.Size = New System.Drawing.Size(120, 295)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView1.TabIndex = 29
        Me.ListView1.View = System.Windows.Forms.View.SmallIcon
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(100, 100)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel_GamesProperties
        '
        Me.Panel_GamesProperties.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.Panel_GamesProperties.Controls.Add(Me.Label3)
        Me.Panel_GamesProperties.Controls.Add(Me.lbl_news)
        Me.Panel_GamesProperties.Controls.Add(Me.lbl_warning)
        Me.Panel_GamesProperties.Controls.Add(Me.lbl_searchgamenews)
        Me.Panel_GamesProperties.Controls.Add(Me.lbl_cantfindgame)
        Me.Panel_GamesProperties.Controls.Add(Me.txtGamePathName)
        Me.Panel_GamesProperties.Controls.Add(Me.lbl_gamepath)
        Me.Panel_GamesProperties.Controls.Add(Me.btn_browse)
        Me.Panel_GamesProperties.Location = New System.Drawing.Point(133, 160)
        Me.Panel_GamesProperties.Name = "Panel_GamesProperties"
        Me.Panel_GamesProperties.Size = New System.Drawing.Size(371, 200)
        Me.Panel_GamesProperties.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.Location = New System.Drawing.Point(16, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 48)
        Me.Label3.TabIndex = 28
        '
        'lbl_news
        '
        Me.lbl_news.Image = CType(resources.GetObject("lbl_news.Image"), System.Drawing.Image)
        Me.lbl_news.Location = New System.Drawing.Point(16, 136)
        Me.lbl_news.Name = "lbl_news"
        Me.lbl_news.Size = New System.Drawing.Size(48, 40)
        Me.lbl_news.TabIndex = 27
        '
        'lbl_warning
        '
        Me.lbl_warning.Image = CType(resources.GetObject("lbl_warning.Image"), System.Drawing.Image)
        Me.lbl_warning.Location = New System.Drawing.Point(17, 84)
        Me.lbl_warning.Name = "lbl_warning"
        Me.lbl_warning.Size = New System.Drawing.Size(48, 48)
        Me.lbl_warning.TabIndex = 26
        '
        'lbl_searchgamenews
        '
        Me.lbl_searchgamenews.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.lbl_searchgamenews.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_searchgamenews.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_searchgamenews.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.lbl_searchgamenews.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_searchgamenews.Location = New System.Drawing.Point(71, 141)
        Me.lbl_searchgamenews.Name = "lbl_searchgamenews"
        Me.lbl_searchgamenews.Size = New System.Drawing.Size(298, 32)
        Me.lbl_searchgamenews.TabIndex = 25
        Me.lbl_searchgamenews.Text = "Rechercher des news de ce jeu sur GalveNo."
        Me.lbl_searchgamenews.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_cantfindgame
        '
        Me.lbl_cantfindgame.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.lbl_cantfindgame.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_cantfindgame.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.lbl_cantfindgame.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_cantfindgame.Location = New System.Drawing.Point(69, 88)
        Me.lbl_cantfindgame.Name = "lbl_cantfindgame"
        Me.lbl_cantfindgame.Size = New System.Drawing.Size(299, 40)
        Me.lbl_cantfindgame.TabIndex = 24
        Me.lbl_cantfindgame.Text = "Ce Jeu n'a pas été trouvé. Indiquez le chemin d'installation ci-dessus."
        Me.lbl_cantfindgame.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGamePathName
        '
        Me.txtGamePathName.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.txtGamePathName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGamePathName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGamePathName.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.txtGamePathName.Location = New System.Drawing.Point(72, 48)
        Me.txtGamePathName.Name = "txtGamePathName"
        Me.txtGamePathName.Size = New System.Drawing.Size(240, 21)
        Me.txtGamePathName.TabIndex = 21
        Me.txtGamePathName.Text = ""
        '
        'lbl_gamepath
        '
        Me.lbl_gamepath.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.lbl_gamepath.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_gamepath.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.lbl_gamepath.Location = New System.Drawing.Point(64, 21)
        Me.lbl_gamepath.Name = "lbl_gamepath"
        Me.lbl_gamepath.Size = New System.Drawing.Size(216, 16)
        Me.lbl_gamepath.TabIndex = 20
        Me.lbl_gamepath.Text = "Chemin d'installation"
        Me.lbl_gamepath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_browse
        '
        Me.btn_browse.BackColor = System.Drawing.Color.FromArgb(CType(253, Byte), CType(140, Byte), CType(71, Byte))
        Me.btn_browse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_browse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_browse.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.btn_browse.Location = New System.Drawing.Point(314, 48)
        Me.btn_browse.Name = "btn_browse"
        Me.btn_browse.Size = New System.Drawing.Size(23, 21)
        Me.btn_browse.TabIndex = 22
        Me.btn_browse.Text = "..."
        '
        'Panel_ModsProperties
        '
        Me.Panel_ModsProperties.Controls.Add(Me.lbl_ParentGameName)
        Me.Panel_ModsProperties.Controls.Add(Me.PictureBox5)
        Me.Panel_ModsProperties.Controls.Add(Me.lbl_GameWebsite)
        Me.Panel_ModsProperties.Controls.Add(Me.lbl_LaunchGame)
        Me.Panel_ModsProperties.Controls.Add(Me.pic_ParentGame)
        Me.Panel_ModsProperties.Controls.Add(Me.lbl_LaunchMod)
        Me.Panel_ModsProperties.Controls.Add(Me.lbl_VisitModWebsite)
        Me.Panel_ModsProperties.Controls.Add(Me.lbl_ModDescription)
        Me.Panel_ModsProperties.Controls.Add(Me.lbl_ModName)
        Me.Panel_ModsProperties.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.Panel_ModsProperties.Location = New System.Drawing.Point(133, 8)
        Me.Panel_ModsProperties.Name = "Panel_ModsProperties"
        Me.Panel_ModsProperties.Size = New System.Drawing.Size(371, 352)
        Me.Panel_ModsProperties.TabIndex = 16
        '
        'lbl_ParentGameName
        '
        Me.lbl_ParentGameName.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ParentGameName.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.lbl_ParentGameName.Location = New System.Drawing.Point(120, 8)
        Me.lbl_ParentGameName.Name = "lbl_ParentGameName"
        Me.lbl_ParentGameName.Size = New System.Drawing.Size(248, 45)
        Me.lbl_ParentGameName.TabIndex = 16
        Me.lbl_ParentGameName.Text = "Nom du jeu"
        Me.lbl_ParentGameName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImage = CType(resources.GetObject("PictureBox5.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(-2, 144)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(368, 4)
        Me.PictureBox5.TabIndex = 19
        Me.PictureBox5.TabStop = False
        '
        'lbl_GameWebsite
        '
        Me.lbl_GameWebsite.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_GameWebsite.Image = CType(resources.GetObject("lbl_GameWebsite.Image"), System.Drawing.Image)
        Me.lbl_GameWebsite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_GameWebsite.Location = New System.Drawing.Point(184, 64)
        Me.lbl_GameWebsite.Name = "lbl_GameWebsite"
        Me.lbl_GameWebsite.Size = New System.Drawing.Size(56, 48)
        Me.lbl_GameWebsite.TabIndex = 18
        '
        'lbl_LaunchGame
        '
        Me.lbl_LaunchGame.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_LaunchGame.Image = CType(resources.GetObject("lbl_LaunchGame.Image"), System.Drawing.Image)
        Me.lbl_LaunchGame.Location = New System.Drawing.Point(128, 64)
        Me.lbl_LaunchGame.Name = "lbl_LaunchGame"
        Me.lbl_LaunchGame.Size = New System.Drawing.Size(56, 48)
        Me.lbl_LaunchGame.TabIndex = 17
        '
        'pic_ParentGame
        '
        Me.pic_ParentGame.Location = New System.Drawing.Point(16, 8)
        Me.pic_ParentGame.Name = "pic_ParentGame"
        Me.pic_ParentGame.Size = New System.Drawing.Size(100, 100)
        Me.pic_ParentGame.TabIndex = 15
        Me.pic_ParentGame.TabStop = False
        '
        'lbl_LaunchMod
        '
        Me.lbl_LaunchMod.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_LaunchMod.Image = CType(resources.GetObject("lbl_LaunchMod.Image"), System.Drawing.Image)
        Me.lbl_LaunchMod.Location = New System.Drawing.Point(19, 280)
        Me.lbl_LaunchMod.Name = "lbl_LaunchMod"
        Me.lbl_LaunchMod.Size = New System.Drawing.Size(56, 48)
        Me.lbl_LaunchMod.TabIndex = 13
        '
        'lbl_VisitModWebsite
        '
        Me.lbl_VisitModWebsite.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_VisitModWebsite.Image = CType(resources.GetObject("lbl_VisitModWebsite.Image"), System.Drawing.Image)
        Me.lbl_VisitModWebsite.Location = New System.Drawing.Point(75, 280)
        Me.lbl_VisitModWebsite.Name = "lbl_VisitModWebsite"
        Me.lbl_VisitModWebsite.Size = New System.Drawing.Size(56, 48)
        Me.lbl_VisitModWebsite.TabIndex = 14
        '
        'lbl_ModDescription
        '
        Me.lbl_ModDescription.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ModDescription.Location = New System.Drawing.Point(16, 192)
        Me.lbl_ModDescription.Name = "lbl_ModDescription"
        Me.lbl_ModDescription.Size = New System.Drawing.Size(344, 80)
        Me.lbl_ModDescription.TabIndex = 1
        Me.lbl_ModDescription.Text = "Description du mod"
        '
        'lbl_ModName
        '
        Me.lbl_ModName.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ModName.Location = New System.Drawing.Point(16, 160)
        Me.lbl_ModName.Name = "lbl_ModName"
        Me.lbl_ModName.Size = New System.Drawing.Size(344, 24)
        Me.lbl_ModName.TabIndex = 0
        Me.lbl_ModName.Text = "Nom du mod"
        '
        'lblNews
        '
        Me.lblNews.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.lblNews.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNews.Font = New System.Drawing.Font("Bradley Hand ITC", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNews.ForeColor = System.Drawing.Color.Black
        Me.lblNews.ImageIndex = 0
        Me.lblNews.ImageList = Me.ImageListMenu
        Me.lblNews.Location = New System.Drawing.Point(84, 136)
        Me.lblNews.Name = "lblNews"
        Me.lblNews.Size = New System.Drawing.Size(124, 33)
        Me.lblNews.TabIndex = 13
        '
        'ImageListMenu
        '
        Me.ImageListMenu.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListMenu.ImageSize = New System.Drawing.Size(111, 33)
        Me.ImageListMenu.ImageStream = CType(resources.GetObject("ImageListMenu.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListMenu.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblModlist
        '
        Me.lblModlist.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.lblModlist.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblModlist.Font = New System.Drawing.Font("Bradley Hand ITC", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModlist.ImageIndex = 1
        Me.lblModlist.ImageList = Me.ImageListMenu
        Me.lblModlist.Location = New System.Drawing.Point(200, 136)
        Me.lblModlist.Name = "lblModlist"
        Me.lblModlist.Size = New System.Drawing.Size(124, 33)
        Me.lblModlist.TabIndex = 14
        '
        'lblConfig
        '
        Me.lblConfig.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.lblConfig.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblConfig.Font = New System.Drawing.Font("Bradley Hand ITC", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfig.ImageIndex = 2
        Me.lblConfig.ImageList = Me.ImageListMenu
        Me.lblConfig.Location = New System.Drawing.Point(318, 136)
        Me.lblConfig.Name = "lblConfig"
        Me.lblConfig.Size = New System.Drawing.Size(122, 33)
        Me.lblConfig.TabIndex = 15
        '
        'lblAbout
        '
        Me.lblAbout.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.lblAbout.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAbout.Font = New System.Drawing.Font("Bradley Hand ITC", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAbout.ImageIndex = 3
        Me.lblAbout.ImageList = Me.ImageListMenu
        Me.lblAbout.Location = New System.Drawing.Point(432, 136)
        Me.lblAbout.Name = "lblAbout"
        Me.lblAbout.Size = New System.Drawing.Size(120, 33)
        Me.lblAbout.TabIndex = 16
        '
        'Panel_Config
        '
        Me.Panel_Config.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.Panel_Config.Controls.Add(Me.grp_news)
        Me.Panel_Config.Controls.Add(Me.grp_language)
        Me.Panel_Config.Location = New System.Drawing.Point(64, 184)
        Me.Panel_Config.Name = "Panel_Config"
        Me.Panel_Config.Size = New System.Drawing.Size(504, 360)
        Me.Panel_Config.TabIndex = 17
        '
        'grp_news
        '
        Me.grp_news.Controls.Add(Me.ChkHideUninstalledGames)
        Me.grp_news.Controls.Add(Me.btn_saveconfig)
        Me.grp_news.Controls.Add(Me.lst_getnewsfrequency)
        Me.grp_news.Controls.Add(Me.lbl_getnewsperiod)
        Me.grp_news.Controls.Add(Me.lbl_RefreshTime)
        Me.grp_news.Controls.Add(Me.txtProxyDomain)
        Me.grp_news.Controls.Add(Me.lbl_proxydomain)
        Me.grp_news.Controls.Add(Me.lbl_proxypass)
        Me.grp_news.Controls.Add(Me.lbl_proxylogin)
        Me.grp_news.Controls.Add(Me.lbl_ProxyServer)
        Me.grp_news.Controls.Add(Me.txtProxyPass)
        Me.grp_news.Controls.Add(Me.txtProxyLogin)
        Me.grp_news.Controls.Add(Me.txtProxyServer)
        Me.grp_news.Controls.Add(Me.ChkGetNewsAtStartUp)
        Me.grp_news.Controls.Add(Me.ChkProxy)
        Me.grp_news.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grp_news.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.grp_news.Location = New System.Drawing.Point(62, 91)
        Me.grp_news.Name = "grp_news"
        Me.grp_news.Size = New System.Drawing.Size(376, 269)
        Me.grp_news.TabIndex = 11
        Me.grp_news.TabStop = False
        Me.grp_news.Text = "Téléchargement des news"
        '
        'ChkHideUninstalledGames
        '
        Me.ChkHideUninstalledGames.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkHideUninstalledGames.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkHideUninstalledGames.Location = New System.Drawing.Point(24, 20)
        Me.ChkHideUninstalledGames.Name = "ChkHideUninstalledGames"
        Me.ChkHideUninstalledGames.Size = New System.Drawing.Size(304, 16)
        Me.ChkHideUninstalledGames.TabIndex = 21
        Me.ChkHideUninstalledGames.Text = "Cacher les jeux non installés"
        '
        'btn_saveconfig
        '
        Me.btn_saveconfig.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_saveconfig.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_saveconfig.Location = New System.Drawing.Point(240, 237)
        Me.btn_saveconfig.Name = "btn_saveconfig"
        Me.btn_saveconfig.Size = New System.Drawing.Size(84, 24)
        Me.btn_saveconfig.TabIndex = 20
        Me.btn_saveconfig.Text = "Sauvegarder"
        '
        'lst_getnewsfrequency
        '
        Me.lst_getnewsfrequency.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_getnewsfrequency.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.lst_getnewsfrequency.Location = New System.Drawing.Point(157, 84)
        Me.lst_getnewsfrequency.Name = "lst_getnewsfrequency"
        Me.lst_getnewsfrequency.Size = New System.Drawing.Size(104, 21)
        Me.lst_getnewsfrequency.TabIndex = 19
        Me.lst_getnewsfrequency.Text = "ComboBox1"
        '
        'lbl_getnewsperiod
        '
        Me.lbl_getnewsperiod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_getnewsperiod.Location = New System.Drawing.Point(53, 87)
        Me.lbl_getnewsperiod.Name = "lbl_getnewsperiod"
        Me.lbl_getnewsperiod.Size = New System.Drawing.Size(80, 16)
        Me.lbl_getnewsperiod.TabIndex = 18
        Me.lbl_getnewsperiod.Text = "Toutes les"
        '
        'lbl_RefreshTime
        '
        Me.lbl_RefreshTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_RefreshTime.Location = New System.Drawing.Point(42, 66)
        Me.lbl_RefreshTime.Name = "lbl_RefreshTime"
        Me.lbl_RefreshTime.Size = New System.Drawing.Size(205, 20)
        Me.lbl_RefreshTime.TabIndex = 17
        Me.lbl_RefreshTime.Text = "Fréquence d'actualisation des news"
        '
        'txtProxyDomain
        '
        Me.txtProxyDomain.Enabled = False
        Me.txtProxyDomain.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProxyDomain.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.txtProxyDomain.Location = New System.Drawing.Point(156, 210)
        Me.txtProxyDomain.Name = "txtProxyDomain"
        Me.txtProxyDomain.Size = New System.Drawing.Size(168, 21)
        Me.txtProxyDomain.TabIndex = 16
        Me.txtProxyDomain.Text = ""
        '
        'lbl_proxydomain
        '
        Me.lbl_proxydomain.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.lbl_proxydomain.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_proxydomain.Location = New System.Drawing.Point(53, 210)
        Me.lbl_proxydomain.Name = "lbl_proxydomain"
        Me.lbl_proxydomain.Size = New System.Drawing.Size(104, 24)
        Me.lbl_proxydomain.TabIndex = 15
        Me.lbl_proxydomain.Text = "Domaine : "
        '
        'lbl_proxypass
        '
        Me.lbl_proxypass.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.lbl_proxypass.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_proxypass.Location = New System.Drawing.Point(53, 186)
        Me.lbl_proxypass.Name = "lbl_proxypass"
        Me.lbl_proxypass.Size = New System.Drawing.Size(104, 24)
        Me.lbl_proxypass.TabIndex = 14
        Me.lbl_proxypass.Text = "Mot de passe : "
        '
        'lbl_proxylogin
        '
        Me.lbl_proxylogin.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.lbl_proxylogin.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_proxylogin.Location = New System.Drawing.Point(53, 162)
        Me.lbl_proxylogin.Name = "lbl_proxylogin"
        Me.lbl_proxylogin.Size = New System.Drawing.Size(104, 24)
        Me.lbl_proxylogin.TabIndex = 13
        Me.lbl_proxylogin.Text = "Login : "
        '
        'lbl_ProxyServer
        '
        Me.lbl_ProxyServer.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.lbl_ProxyServer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ProxyServer.Location = New System.Drawing.Point(53, 138)
        Me.lbl_ProxyServer.Name = "lbl_ProxyServer"
        Me.lbl_ProxyServer.Size = New System.Drawing.Size(104, 24)
        Me.lbl_ProxyServer.TabIndex = 12
        Me.lbl_ProxyServer.Text = "Serveur proxy :"
        '
        'txtProxyPass
        '
        Me.txtProxyPass.Enabled = False
        Me.txtProxyPass.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProxyPass.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.txtProxyPass.Location = New System.Drawing.Point(156, 186)
        Me.txtProxyPass.Name = "txtProxyPass"
        Me.txtProxyPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtProxyPass.Size = New System.Drawing.Size(168, 21)
        Me.txtProxyPass.TabIndex = 11
        Me.txtProxyPass.Text = ""
        '
        'txtProxyLogin
        '
        Me.txtProxyLogin.Enabled = False
        Me.txtProxyLogin.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProxyLogin.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.txtProxyLogin.Location = New System.Drawing.Point(156, 162)
        Me.txtProxyLogin.Name = "txtProxyLogin"
        Me.txtProxyLogin.Size = New System.Drawing.Size(168, 21)
        Me.txtProxyLogin.TabIndex = 10
        Me.txtProxyLogin.Text = ""
        '
        'txtProxyServer
        '
        Me.txtProxyServer.Enabled = False
        Me.txtProxyServer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProxyServer.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.txtProxyServer.Location = New System.Drawing.Point(156, 138)
        Me.txtProxyServer.Name = "txtProxyServer"
        Me.txtProxyServer.Size = New System.Drawing.Size(168, 21)
        Me.txtProxyServer.TabIndex = 9
        Me.txtProxyServer.Text = ""
        '
        'ChkGetNewsAtStartUp
        '
        Me.ChkGetNewsAtStartUp.Checked = True
        Me.ChkGetNewsAtStartUp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkGetNewsAtStartUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkGetNewsAtStartUp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkGetNewsAtStartUp.Location = New System.Drawing.Point(24, 42)
        Me.ChkGetNewsAtStartUp.Name = "ChkGetNewsAtStartUp"
        Me.ChkGetNewsAtStartUp.Size = New System.Drawing.Size(304, 16)
        Me.ChkGetNewsAtStartUp.TabIndex = 0
        Me.ChkGetNewsAtStartUp.Text = "Récupérer les news au démarrage de JalraRo"
        '
        'ChkProxy
        '
        Me.ChkProxy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkProxy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkProxy.Location = New System.Drawing.Point(24, 111)
        Me.ChkProxy.Name = "ChkProxy"
        Me.ChkProxy.Size = New System.Drawing.Size(312, 23)
        Me.ChkProxy.TabIndex = 8
        Me.ChkProxy.Text = "Passer par un serveur Proxy pour télécharger des news"
        '
        'grp_language
        '
        Me.grp_language.Controls.Add(Me.btn_SetEnglish)
        Me.grp_language.Controls.Add(Me.btn_SetFrench)
        Me.grp_language.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grp_language.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp_language.ForeColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(56, Byte), CType(15, Byte))
        Me.grp_language.Location = New System.Drawing.Point(62, 5)
        Me.grp_language.Name = "grp_language"
        Me.grp_language.Size = New System.Drawing.Size(376, 78)
        Me.grp_language.TabIndex = 10
        Me.grp_language.TabStop = False
        Me.grp_language.Text = "Langue du logiciel : "
        '
        'btn_SetEnglish
        '
        Me.btn_SetEnglish.BackgroundImage = CType(resources.GetObject("btn_SetEnglish.BackgroundImage"), System.Drawing.Image)
        Me.btn_SetEnglish.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_SetEnglish.Location = New System.Drawing.Point(198, 19)
        Me.btn_SetEnglish.Name = "btn_SetEnglish"
        Me.btn_SetEnglish.Size = New System.Drawing.Size(100, 50)
        Me.btn_SetEnglish.TabIndex = 1
        '
        'btn_SetFrench
        '
        Me.btn_SetFrench.BackgroundImage = CType(resources.GetObject("btn_SetFrench.BackgroundImage"), System.Drawing.Image)
        Me.btn_SetFrench.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_SetFrench.Location = New System.Drawing.Point(88, 19)
        Me.btn_SetFrench.Name = "btn_SetFrench"
        Me.btn_SetFrench.Size = New System.Drawing.Size(100, 50)
        Me.btn_SetFrench.TabIndex = 0
        '
        'Panel_About
        '
        Me.Panel_About.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.Panel_About.Controls.Add(Me.PictureBox6)
        Me.Panel_About.Controls.Add(Me.Label11)
        Me.Panel_About.Controls.Add(Me.lbl_PMwebsites)
        Me.Panel_About.Controls.Add(Me.Label8)
        Me.Panel_About.Controls.Add(Me.Label7)
        Me.Panel_About.Controls.Add(Me.lbl_Version)
        Me.Panel_About.Controls.Add(Me.lbl_designer)
        Me.Panel_About.Controls.Add(Me.lbl_Author)
        Me.Panel_About.Controls.Add(Me.PictureBox4)
        Me.Panel_About.Controls.Add(Me.PictureBox3)
        Me.Panel_About.Controls.Add(Me.lbl_InfoThanks)
        Me.Panel_About.Controls.Add(Me.lbl_InfoResponsible)
        Me.Panel_About.Controls.Add(Me.lbl_InfoGalveno)
        Me.Panel_About.Controls.Add(Me.lbl_InfoFenvazo)
        Me.Panel_About.Controls.Add(Me.lbl_InfoJalraro)
        Me.Panel_About.Controls.Add(Me.lbl_VLine)
        Me.Panel_About.Location = New System.Drawing.Point(64, 184)
        Me.Panel_About.Name = "Panel_About"
        Me.Panel_About.Size = New System.Drawing.Size(504, 360)
        Me.Panel_About.TabIndex = 18
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.PictureBox6.BackgroundImage = CType(resources.GetObject("PictureBox6.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox6.Location = New System.Drawing.Point(8, 224)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(96, 27)
        Me.PictureBox6.TabIndex = 40
        Me.PictureBox6.TabStop = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(158, Byte), CType(84, Byte), CType(22, Byte))
        Me.Label11.Location = New System.Drawing.Point(136, 344)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(224, 16)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "Copyright FenvaZo 2006 - 2007"
        '
        'lbl_PMwebsites
        '
        Me.lbl_PMwebsites.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PMwebsites.ForeColor = System.Drawing.Color.FromArgb(CType(158, Byte), CType(84, Byte), CType(22, Byte))
        Me.lbl_PMwebsites.Location = New System.Drawing.Point(0, 144)
        Me.lbl_PMwebsites.Name = "lbl_PMwebsites"
        Me.lbl_PMwebsites.Size = New System.Drawing.Size(104, 24)
        Me.lbl_PMwebsites.TabIndex = 38
        Me.lbl_PMwebsites.Text = "Sites Web : "
        '
        'Label8
        '
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(158, Byte), CType(84, Byte), CType(22, Byte))
        Me.Label8.Image = CType(resources.GetObject("Label8.Image"), System.Drawing.Image)
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Location = New System.Drawing.Point(20, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(80, 56)
        Me.Label8.TabIndex = 37
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(158, Byte), CType(84, Byte), CType(22, Byte))
        Me.Label7.Location = New System.Drawing.Point(1, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 24)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "Contact : "
        '
        'lbl_Version
        '
        Me.lbl_Version.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Version.ForeColor = System.Drawing.Color.FromArgb(CType(158, Byte), CType(84, Byte), CType(22, Byte))
        Me.lbl_Version.Location = New System.Drawing.Point(4, 305)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(96, 16)
        Me.lbl_Version.TabIndex = 35
        Me.lbl_Version.Text = "Version : XXXX"
        '
        'lbl_designer
        '
        Me.lbl_designer.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_designer.ForeColor = System.Drawing.Color.FromArgb(CType(158, Byte), CType(84, Byte), CType(22, Byte))
        Me.lbl_designer.Location = New System.Drawing.Point(4, 288)
        Me.lbl_designer.Name = "lbl_designer"
        Me.lbl_designer.Size = New System.Drawing.Size(104, 16)
        Me.lbl_designer.TabIndex = 34
        Me.lbl_designer.Text = "Design : Lumenor"
        '
        'lbl_Author
        '
        Me.lbl_Author.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Author.ForeColor = System.Drawing.Color.FromArgb(CType(158, Byte), CType(84, Byte), CType(22, Byte))
        Me.lbl_Author.Location = New System.Drawing.Point(4, 272)
        Me.lbl_Author.Name = "lbl_Author"
        Me.lbl_Author.Size = New System.Drawing.Size(122, 16)
        Me.lbl_Author.TabIndex = 33
        Me.lbl_Author.Text = "Auteur : Skyfarer"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.PictureBox4.BackgroundImage = CType(resources.GetObject("PictureBox4.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox4.Location = New System.Drawing.Point(8, 192)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(96, 24)
        Me.PictureBox4.TabIndex = 32
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox3.Location = New System.Drawing.Point(8, 168)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(96, 24)
        Me.PictureBox3.TabIndex = 31
        Me.PictureBox3.TabStop = False
        '
        'lbl_InfoThanks
        '
        Me.lbl_InfoThanks.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_InfoThanks.ForeColor = System.Drawing.Color.FromArgb(CType(158, Byte), CType(84, Byte), CType(22, Byte))
        Me.lbl_InfoThanks.Location = New System.Drawing.Point(152, 272)
        Me.lbl_InfoThanks.Name = "lbl_InfoThanks"
        Me.lbl_InfoThanks.Size = New System.Drawing.Size(343, 72)
        Me.lbl_InfoThanks.TabIndex = 29
        '
        'lbl_InfoResponsible
        '
        Me.lbl_InfoResponsible.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_InfoResponsible.ForeColor = System.Drawing.Color.FromArgb(CType(158, Byte), CType(84, Byte), CType(22, Byte))
        Me.lbl_InfoResponsible.Location = New System.Drawing.Point(152, 200)
        Me.lbl_InfoResponsible.Name = "lbl_InfoResponsible"
        Me.lbl_InfoResponsible.Size = New System.Drawing.Size(343, 72)
        Me.lbl_InfoResponsible.TabIndex = 28
        '
        'lbl_InfoGalveno
        '
        Me.lbl_InfoGalveno.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_InfoGalveno.ForeColor = System.Drawing.Color.FromArgb(CType(158, Byte), CType(84, Byte), CType(22, Byte))
        Me.lbl_InfoGalveno.Location = New System.Drawing.Point(152, 128)
        Me.lbl_InfoGalveno.Name = "lbl_InfoGalveno"
        Me.lbl_InfoGalveno.Size = New System.Drawing.Size(343, 72)
        Me.lbl_InfoGalveno.TabIndex = 27
        '
        'lbl_InfoFenvazo
        '
        Me.lbl_InfoFenvazo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_InfoFenvazo.ForeColor = System.Drawing.Color.FromArgb(CType(158, Byte), CType(84, Byte), CType(22, Byte))
        Me.lbl_InfoFenvazo.Location = New System.Drawing.Point(152, 72)
        Me.lbl_InfoFenvazo.Name = "lbl_InfoFenvazo"
        Me.lbl_InfoFenvazo.Size = New System.Drawing.Size(343, 57)
        Me.lbl_InfoFenvazo.TabIndex = 26
        '
        'lbl_InfoJalraro
        '
        Me.lbl_InfoJalraro.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_InfoJalraro.ForeColor = System.Drawing.Color.FromArgb(CType(158, Byte), CType(84, Byte), CType(22, Byte))
        Me.lbl_InfoJalraro.Location = New System.Drawing.Point(152, 16)
        Me.lbl_InfoJalraro.Name = "lbl_InfoJalraro"
        Me.lbl_InfoJalraro.Size = New System.Drawing.Size(343, 56)
        Me.lbl_InfoJalraro.TabIndex = 25
        '
        'lbl_VLine
        '
        Me.lbl_VLine.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(131, Byte), CType(54, Byte))
        Me.lbl_VLine.Image = CType(resources.GetObject("lbl_VLine.Image"), System.Drawing.Image)
        Me.lbl_VLine.Location = New System.Drawing.Point(125, 12)
        Me.lbl_VLine.Name = "lbl_VLine"
        Me.lbl_VLine.Size = New System.Drawing.Size(8, 352)
        Me.lbl_VLine.TabIndex = 24
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'TimerNews
        '
        Me.TimerNews.Enabled = True
        Me.TimerNews.Interval = 1800000
        '
        'FormMover1
        '
        Me.FormMover1.Control = Me
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Location = New System.Drawing.Point(600, 16)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox2.TabIndex = 20
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Location = New System.Drawing.Point(574, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(22, 24)
        Me.PictureBox1.TabIndex = 21
        Me.PictureBox1.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(640, 600)
        Me.Controls.Add(Me.Panel_Modlist)
        Me.Controls.Add(Me.Panel_About)
        Me.Controls.Add(Me.Panel_Config)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Panel_News)
        Me.Controls.Add(Me.lblAbout)
        Me.Controls.Add(Me.lblConfig)
        Me.Controls.Add(Me.lblModlist)
        Me.Controls.Add(Me.lblNews)
        Me.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "JalraRo : Your Mod Launcher"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(0, Byte), CType(255, Byte), CType(234, Byte))
        Me.Panel_News.ResumeLayout(False)
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Modlist.ResumeLayout(False)
        Me.Panel_GamesProperties.ResumeLayout(False)
        Me.Panel_ModsProperties.ResumeLayout(False)
        Me.Panel_Config.ResumeLayout(False)
        Me.grp_news.ResumeLayout(False)
        Me.grp_language.ResumeLayout(False)
        Me.Panel_About.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
